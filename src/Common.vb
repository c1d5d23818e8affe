Imports Microsoft.Win32

' The members that the whole program shares, and its start.
Module Common

    Public registered As Boolean
    Public Init As Boolean
    Public frmHandle As IntPtr

    ' The whole result list, kept for the extension-group filter: table "Listview", columns 0 to 5
    ' the item's text and subitems, column 6 the extension without the dot, in upper case.
    Public DataListView As DataSet

    Public Sub Main()
        Application.Run(CreateMainForm())
    End Sub

    ' The main form, joined to Outlook, as the program starts it.
    Public Function CreateMainForm() As AttachmentExplorer
        Application.EnableVisualStyles()
        Init = True
        Dim frm As New AttachmentExplorer
        frm.app = CreateObject("Outlook.Application")
        frmHandle = frm.Handle
        Init = False
        Return frm
    End Function

    ' The registration code of an e-mail address.
    Public Function EncryptString(ByVal text As String) As String
        Using sha As New Security.Cryptography.SHA256Managed
            Return BitConverter.ToString(sha.ComputeHash(System.Text.Encoding.UTF8.GetBytes(text))).Replace("-", "")
        End Using
    End Function

    Public Function ConnectedToInternet() As Boolean
        Return Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()
    End Function

    Public Function GetExtension(ByVal fileName As String) As String
        Return IO.Path.GetExtension(fileName)
    End Function

    Public Function GetFileName(ByVal name As String) As String
        Return IO.Path.GetFileNameWithoutExtension(name)
    End Function

    Public Function RemoveWhiteSpace(ByVal s As String) As String
        Return Text.RegularExpressions.Regex.Replace(s, "\s", "")
    End Function

    ' The Levenshtein distance: how many insertions, deletions and substitutions turn s into t.
    Public Function LD(ByVal s As String, ByVal t As String) As Integer
        Dim d(s.Length, t.Length) As Integer
        For i As Integer = 0 To s.Length
            d(i, 0) = i
        Next
        For j As Integer = 0 To t.Length
            d(0, j) = j
        Next
        For i As Integer = 1 To s.Length
            For j As Integer = 1 To t.Length
                d(i, j) = Math.Min(Math.Min(d(i - 1, j), d(i, j - 1)) + 1, d(i - 1, j - 1) + If(s(i - 1) = t(j - 1), 0, 1))
            Next
        Next
        Return d(s.Length, t.Length)
    End Function

    ' what: "file type" gives the description registered for the file's extension, "program path"
    ' the program that opens it; "" when nothing is registered.
    Public Function GetAssociatedProgram(ByVal fileName As String, ByVal what As String) As String
        Const ROOT As String = "HKEY_CLASSES_ROOT\"
        Dim fileClass As String = If(Registry.GetValue(ROOT & GetExtension(fileName), "", ""), "")
        If fileClass = "" Then Return ""
        If what = "file type" Then Return If(Registry.GetValue(ROOT & fileClass, "", ""), "")
        Dim command As String = If(Registry.GetValue(ROOT & fileClass & "\shell\open\command", "", ""), "")
        If command.StartsWith("""") Then Return command.Split(""""c)(1)
        Return command.Split(" "c)(0)
    End Function

    Public Sub SaveListView(ByVal lvw As ListView)
        DataListView = New DataSet
        Dim table As DataTable = DataListView.Tables.Add("Listview")
        For i As Integer = 0 To 6
            table.Columns.Add()
        Next
        For Each item As ListViewItem In lvw.Items
            table.Rows.Add(item.Text, item.SubItems(1).Text, item.SubItems(2).Text, item.SubItems(3).Text, item.SubItems(4).Text, item.SubItems(5).Text, Mid(GetExtension(item.Text), 2).ToUpper)
        Next
    End Sub

End Module
