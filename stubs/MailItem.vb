' A plain stand-in for Outlook's mail items, read from .eml files with MimeKit (see Application.vb).
Imports MimeKit

Public Class MailItem
    Private ReadOnly m_Store As Store
    Private ReadOnly m_Message As MimeMessage
    Friend ReadOnly FilePath As String

    Public Sub New(ByVal store As Store, ByVal filePath As String)
        m_Store = store
        Me.FilePath = filePath
        m_Message = MimeMessage.Load(filePath)
        ' Only the To mailboxes become recipients here, while Outlook's Recipients also holds the
        ' Cc and Bcc recipients.
        Recipients = New Items(Of Recipient)(m_Message.To.Mailboxes.Select(Function(m) New Recipient(m.Name, m.Address)))
        ' An attached mail, which MimeKit gives as a MessagePart rather than a MimePart, is left
        ' out here, while Outlook lists an attached item among the attachments.
        Attachments = New Items(Of Attachment)(m_Message.Attachments.OfType(Of MimePart)().Select(Function(p, i) New Attachment(p, i + 1)))
    End Sub

    ' The hexadecimal UTF-8 bytes of the file's path in the store: no "-" and no ",".
    Public ReadOnly Property EntryID As String
        Get
            Dim bytes As Byte() = System.Text.Encoding.UTF8.GetBytes(FilePath.Substring(m_Store.StoreID.Length + 1))
            Return BitConverter.ToString(bytes).Replace("-", "")
        End Get
    End Property

    Public ReadOnly Property Subject As String
        Get
            Return m_Message.Subject
        End Get
    End Property

    Public ReadOnly Property SentOn As Date
        Get
            Return m_Message.Date.LocalDateTime
        End Get
    End Property

    Private ReadOnly Property Sender As MailboxAddress
        Get
            Return m_Message.From.Mailboxes.First()
        End Get
    End Property

    Public ReadOnly Property SenderName As String
        Get
            Return If(Sender.Name = "", Sender.Address, Sender.Name)
        End Get
    End Property

    Public ReadOnly Property SenderEmailAddress As String
        Get
            Return Sender.Address
        End Get
    End Property

    ' An Exchange address is a path such as /O=EXAMPLE/CN=ERIN.
    Public ReadOnly Property SenderEmailType As String
        Get
            Return If(Sender.Address.StartsWith("/"), "EX", "SMTP")
        End Get
    End Property

    Public ReadOnly Property Recipients As Items(Of Recipient)
    Public ReadOnly Property Attachments As Items(Of Attachment)

    Public ReadOnly Property Parent As Object
        Get
            Return New Folder(m_Store, Path.GetDirectoryName(FilePath))
        End Get
    End Property

    Public ReadOnly Property GetInspector As Inspector
        Get
            Return New Inspector(String.Format("From: {0}{5}To: {1}{5}Date: {2}{5}Subject: {3}{5}{5}{4}",
                m_Message.From, m_Message.To, SentOn, Subject, m_Message.TextBody, Environment.NewLine))
        End Get
    End Property
End Class

Public Class Recipient
    Public ReadOnly Property Name As String
    Public ReadOnly Property Address As String

    Public Sub New(ByVal name As String, ByVal address As String)
        Me.Name = name
        Me.Address = address
    End Sub
End Class

Public Class Attachment
    Private ReadOnly m_Part As MimePart
    Public ReadOnly Property Index As Integer

    Public Sub New(ByVal part As MimePart, ByVal index As Integer)
        m_Part = part
        Me.Index = index
    End Sub

    Public ReadOnly Property FileName As String
        Get
            Return m_Part.FileName
        End Get
    End Property

    Public ReadOnly Property Size As Integer
        Get
            Using content As New MemoryStream
                m_Part.Content.DecodeTo(content)
                Return CInt(content.Length)
            End Using
        End Get
    End Property

    Public Sub SaveAsFile(ByVal path As String)
        Using file As FileStream = System.IO.File.Create(path)
            m_Part.Content.DecodeTo(file)
        End Using
    End Sub
End Class

Public Class Inspector
    Private ReadOnly m_Text As String

    Public Sub New(ByVal text As String)
        m_Text = text
    End Sub

    ' Shows the mail in a plain window that does not block.
    Public Sub Display()
        Dim window As New Form With {.Text = "Mail", .Width = 500, .Height = 400}
        window.Controls.Add(New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill, .Text = m_Text})
        window.Show()
    End Sub
End Class
