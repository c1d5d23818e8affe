' A plain stand-in for Outlook (Microsoft.Office.Interop.Outlook), not Outlook itself: the store is a
' directory named by the environment variable OUTLOOK_STORE, its subdirectories are the folders and
' the .eml files in them are the mails. Only the members that Attachment Explorer calls are here.

<System.Runtime.InteropServices.ProgId("Outlook.Application")>
Public Class Application
    Public ReadOnly Property Session As New [NameSpace]
End Class

Public Class [NameSpace]
    Public ReadOnly Property DefaultStore As New Store(Environment.GetEnvironmentVariable("OUTLOOK_STORE"))

    Public Function GetItemFromID(ByVal entryID As String, ByVal storeID As String) As MailItem
        Dim bytes(entryID.Length \ 2 - 1) As Byte
        For i As Integer = 0 To bytes.Length - 1
            bytes(i) = Convert.ToByte(entryID.Substring(2 * i, 2), 16)
        Next
        Return New MailItem(New Store(storeID), Path.Combine(storeID, Text.Encoding.UTF8.GetString(bytes)))
    End Function

    ' A modal list of the store's folders; Nothing when the user cancels.
    Public Function PickFolder() As Folder
        Dim folders As New List(Of Folder)
        AddTree(folders, DefaultStore.GetRootFolder())
        Using dialog As New Form With {.Text = "Select Folder", .Width = 360, .Height = 300}
            Dim list As New ListBox With {.Dock = DockStyle.Fill, .DataSource = folders, .DisplayMember = "FolderPath"}
            Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}
            Dim cancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Bottom}
            dialog.Controls.AddRange(New Control() {list, ok, cancel})
            dialog.AcceptButton = ok
            dialog.CancelButton = cancel
            If dialog.ShowDialog() <> DialogResult.OK Then Return Nothing
            Return CType(list.SelectedItem, Folder)
        End Using
    End Function

    Private Shared Sub AddTree(ByVal folders As List(Of Folder), ByVal folder As Folder)
        folders.Add(folder)
        For Each subFolder As Folder In folder.Folders
            AddTree(folders, subFolder)
        Next
    End Sub
End Class

Public Class Store
    Public ReadOnly Property StoreID As String

    Public Sub New(ByVal directory As String)
        StoreID = Path.GetFullPath(directory)
    End Sub

    Public Function GetRootFolder() As Folder
        Return New Folder(Me, StoreID)
    End Function
End Class

Public Class Folder
    Private ReadOnly m_Store As Store
    Friend ReadOnly Directory As String

    Public Sub New(ByVal store As Store, ByVal directory As String)
        m_Store = store
        Me.Directory = directory
    End Sub

    Public ReadOnly Property StoreID As String
        Get
            Return m_Store.StoreID
        End Get
    End Property

    ' Outlook's form: \\<store name>\Inbox\Projects
    Public ReadOnly Property FolderPath As String
        Get
            Return "\\" & Path.GetFileName(StoreID) & Directory.Substring(StoreID.Length).Replace(Path.DirectorySeparatorChar, "\"c)
        End Get
    End Property

    Public ReadOnly Property Folders As Folders
        Get
            Return New Folders(From d In IO.Directory.GetDirectories(Directory) Order By d Select New Folder(m_Store, d))
        End Get
    End Property

    ' Only the filter on PR_HAS_ATTACH = 1 is understood; any other filter keeps every mail.
    Public Function GetTable(ByVal filter As String) As Table
        Dim mails = From f In IO.Directory.GetFiles(Directory, "*.eml") Order By f Select New MailItem(m_Store, f)
        If filter.Contains("0x0E1B000B"" = 1") Then mails = mails.Where(Function(m) m.Attachments.Count > 0)
        Return New Table(mails.ToList())
    End Function
End Class

Public Class Folders
    Inherits Items(Of Folder)

    Public Sub New(ByVal folders As IEnumerable(Of Folder))
        MyBase.New(folders)
    End Sub
End Class

' Outlook's collections: Count, a 1-based Item that takes the index as a number or a string, For Each.
Public Class Items(Of T)
    Implements IEnumerable
    Private ReadOnly m_Items As List(Of T)

    Public Sub New(ByVal items As IEnumerable(Of T))
        m_Items = items.ToList()
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return m_Items.Count
        End Get
    End Property

    ''' <summary>
    ''' The index goes through CInt, so a folder name passed as a string throws here, unlike
    ''' Outlook, whose Item also finds a member of the collection by its name.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal index As Object) As T
        Get
            Return m_Items(CInt(index) - 1)
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return m_Items.GetEnumerator()
    End Function
End Class

Public Class Table
    Private ReadOnly m_Mails As List(Of MailItem)
    Private m_Next As Integer
    Public ReadOnly Property Columns As New Columns

    Public Sub New(ByVal mails As List(Of MailItem))
        m_Mails = mails
    End Sub

    Public ReadOnly Property EndOfTable As Boolean
        Get
            Return m_Next >= m_Mails.Count
        End Get
    End Property

    Public Function GetNextRow() As Row
        m_Next += 1
        Return New Row(m_Mails(m_Next - 1), Columns.Names)
    End Function
End Class

Public Class Columns
    Friend ReadOnly Names As New List(Of String)

    Public Sub RemoveAll()
        Names.Clear()
    End Sub

    Public Sub Add(ByVal name As String)
        Names.Add(name)
    End Sub
End Class

Public Class Row
    Private ReadOnly m_Values As New Dictionary(Of String, Object)

    Public Sub New(ByVal mail As MailItem, ByVal columns As List(Of String))
        For Each name As String In columns
            Select Case name
                Case "EntryID" : m_Values(name) = mail.EntryID
                Case "Subject" : m_Values(name) = mail.Subject
                ' CreationTime here is the .eml file's creation time on disk, not the time the
                ' item was created in Outlook.
                Case "CreationTime" : m_Values(name) = File.GetCreationTime(mail.FilePath)
                ' Every mail gives "IPM.Note" in this stub, while Outlook gives each item's own
                ' message class.
                Case "MessageClass" : m_Values(name) = "IPM.Note"
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Only a column name is taken here; Outlook's Row.Item also takes a 1-based column index.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal name As String) As Object
        Get
            Return m_Values(name)
        End Get
    End Property
End Class
