Imports Outlook = Microsoft.Office.Interop.Outlook
Imports System.Drawing.Color
Imports System.IO
Imports System.Drawing.Drawing2D


''' <summary>
''' Windows form that searches the default Outlook store for mail with attachments and lists each
''' distinct file name once, showing its type, sender, size, latest sent date and how many messages
''' carry it. Setup resets the shared state, counts matching folders with LoadFolderCount to size
''' the progress bar, then walks the same folders with LoadFolderList, which hands each folder to
''' LoadAttachmentsToListView. That method feeds rows to ListViewAddRow and fills the type, sender
''' and date group tables that SetGroups later applies. FileHash links each listed name to the
''' 'EntryID-index' pairs of its messages, so selecting a row fills the lower list with every copy,
''' and the open, save and mail actions fetch the attachment again through the Outlook session. The
''' folder walkers and the table loop poll StopSearch, which the Stop button sets, and
''' Application.DoEvents calls keep the form responsive during a search.
''' </summary>
Public Class AttachmentExplorer

    ''' <summary>
    ''' Outlook application whose Session resolves folders, the folder picker and entry ids; Setup
    ''' and every open, save and mail action dereference it.
    ''' </summary>
    Public app As Outlook.Application
    ''' <summary>
    ''' Header that currently carries the '&gt; ' or '&lt; ' sort marker; both list views'
    ''' column-click handlers share it, so clicking in one list strips the marker from the other
    ''' list's header.
    ''' </summary>
    Private m_SortingColumn As ColumnHeader

    ''' <summary>
    ''' Polled by the folder walkers and the table loop; Refresh and a folder filter change clear
    ''' it, and the Stop button sets it.
    ''' </summary>
    Dim StopSearch As Boolean = False
    Dim iFolder As Long = 0  'number of folders searched so far
    ''' <summary>
    ''' LoadFolderCount fills this before LoadFolderList runs, so it can serve as the progress bar's
    ''' Maximum and as the total in the 'n/total' status text.
    ''' </summary>
    Dim jFolder As Long  'total folder count to search

    'Create 3 groups for File Type, From and Sent Date
    Dim groupTables(3) As Hashtable

    'Create 1 hash table to hold all file information
    'the format of record is <file_name,<entryid1>-<attach_index1>,<entryid2>-<attach_index2>...>
    Dim FileHash As Hashtable


#Region "Color Gradient"
    ' Draw gradiant color on the drawing area
    Private Sub DrawGradient(ByVal color1 As Color, ByVal color2 As Color, ByVal mode As LinearGradientMode, ByVal m As Control)
        Dim rf2 As New RectangleF(0, 0, m.Width, m.Height)
        Dim br As New LinearGradientBrush(rf2, color1, color2, mode)
        Dim g As Graphics
        ' Drawing through CreateGraphics is not retained; the list view's next repaint draws over
        ' it.
        g = FileListView.CreateGraphics()
        g.FillRectangle(br, New RectangleF(0, 0, Me.Width, Me.Height))
        g.Dispose()
    End Sub
#End Region

    ''' <summary>
    ''' Maps each extension-group name from settings to its extension list text; setupExtGroup
    ''' rebuilds it and the extension filter combo handlers read it.
    ''' </summary>
    Dim extGroup As Hashtable
    Const PROPTAG As String = "http://schemas.microsoft.com/mapi/proptag/"
    Const PR_SUBJECT As String = "0x0037001E"
    Const PR_SEARCH_ATTACHMENTS As String = "0x0EA5001E"
    ''' <summary>
    ''' Boolean property tag; LoadAttachmentsToListView restricts each folder table to rows where it
    ''' equals 1.
    ''' </summary>
    Const PR_HAS_ATTACH As String = "0x0E1B000B"

    Public Sub New()
        InitializeComponent()
        txtSearch.TextBox.MinimumSize = New Size(120, 0) ' Mono sizes an empty box to its text, 0 px
        ' The stored email is trimmed, encrypted and compared with the stored code; on a mismatch
        ' both settings are blanked, so later checks start from an unregistered state.
        If EncryptString(Trim(My.Settings.Email)) = My.Settings.RegCode Then
            registered = True
        Else
            My.Settings.Email = ""
            My.Settings.RegCode = ""
            registered = False
        End If
        ' Restores the last folder filter text; Refresh passes this text straight to Setup.
        ToolStripComboFolderFilter.Text = My.Settings.DefaultFolderFilter
        ' Manual positioning makes the saved Location take effect; the default start position
        ' would place the form itself.
        Me.StartPosition = FormStartPosition.Manual
        Me.Location = My.Settings.FormLocation
        ' Loads the extension groups now so the filter combo is ready before the first search.
        setupExtGroup()
        ' Either condition hides the second pane; it stays visible only when the form is
        ' unregistered and online.
        If registered Or Not ConnectedToInternet() Then
            SplitContainer2.Panel2Collapsed = True
        End If
    End Sub

#Region "Handle View and Group By "
    ' Set the view to show.
    Private Sub SetView(ByVal View As View)
        ' See which item should be checked.
        Dim check_item As ToolStripMenuItem = Nothing
        ' Debug.Fail reports only in debug builds, so in a release build an unexpected value
        ' quietly becomes Details.
        Select Case View
            Case View.Details
                check_item = DetailToolStripMenuItem
            Case View.LargeIcon
                check_item = LargeIconToolStripMenuItem
            Case View.List
                check_item = ListToolStripMenuItem
            Case View.SmallIcon
                check_item = SmallIconToolStripMenuItem
            Case View.Tile
                check_item = TileToolStripMenuItem
            Case Else
                Debug.Fail("Unexpected View")
                View = View.Details
                check_item = DetailToolStripMenuItem
        End Select

        ' Check the selected item.
        For Each item As ToolStripMenuItem In _
            ToolStripBtnViewStyle.DropDownItems
            ' Exactly one drop-down entry ends up checked, which keeps the menu in step with the
            ' view.
            If item Is check_item Then
                item.Checked = True
            Else
                item.Checked = False
            End If
        Next item

        ' Display the selected view.
        FileListView.View = View
    End Sub

    Private Sub ListToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListToolStripMenuItem.Click
        SetView(System.Windows.Forms.View.List)
    End Sub

    Private Sub DetailsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DetailToolStripMenuItem.Click
        SetView(System.Windows.Forms.View.Details)
    End Sub

    Private Sub LargeIconsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LargeIconToolStripMenuItem.Click
        SetView(System.Windows.Forms.View.LargeIcon)
    End Sub

    Private Sub SmallIconsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SmallIconToolStripMenuItem.Click
        SetView(System.Windows.Forms.View.SmallIcon)
    End Sub

    Private Sub TileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TileToolStripMenuItem.Click
        SetView(System.Windows.Forms.View.Tile)
    End Sub

    ' Group by date
    Private Sub GroupDateStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupDateStripMenuItem.Click
        ' Index 2 is the sent-date table; the four Checked flags are set by hand so only the
        ' active choice shows a tick.
        SetGroups(2)
        GroupDateStripMenuItem.Checked = True
        GroupFromStripMenuItem.Checked = False
        GroupTypeToolStripMenuItem.Checked = False
        GroupNoToolStripMenuItem.Checked = False
    End Sub

    ' Group by sender
    Private Sub GroupFromStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupFromStripMenuItem.Click
        ' Index 1 is the sender table, keyed by display name or address as chosen in
        ' LoadAttachmentsToListView.
        SetGroups(1)
        GroupDateStripMenuItem.Checked = False
        GroupFromStripMenuItem.Checked = True
        GroupTypeToolStripMenuItem.Checked = False
        GroupNoToolStripMenuItem.Checked = False
    End Sub

    ' Group by extension/file type
    Private Sub GroupTypeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupTypeToolStripMenuItem.Click
        ' Index 0 is the file type table.
        SetGroups(0)
        GroupDateStripMenuItem.Checked = False
        GroupFromStripMenuItem.Checked = False
        GroupTypeToolStripMenuItem.Checked = True
        GroupNoToolStripMenuItem.Checked = False
    End Sub

    ' No group
    Private Sub GroupNoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupNoToolStripMenuItem.Click
        ' SetGroups treats 100 as "no grouping": it clears the groups and builds none.
        SetGroups(100)
        GroupDateStripMenuItem.Checked = False
        GroupFromStripMenuItem.Checked = False
        GroupTypeToolStripMenuItem.Checked = False
        GroupNoToolStripMenuItem.Checked = True
    End Sub
#End Region

#Region "Search attachments"
    ''' <summary>
    ''' The stop flag and the Stop button are cleared first; a stop left over from the last search
    ''' would otherwise end the new walk at once.
    ''' </summary>
    Private Sub ToolStripBtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripBtnRefresh.Click
        StopSearch = False
        ToolStripBtnStop.Checked = False
        ' Populate the ListView with all files.
        Call Setup(ToolStripComboFolderFilter.Text)
    End Sub

    Private Sub ToolStripBtnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripBtnStop.Click
        ' A click requests cancellation only while the button reads 'Stop'; any other caption
        ' clears the flag.
        If ToolStripBtnStop.Text = "Stop" Then
            StopSearch = True
            ToolStripBtnStop.Checked = True
        Else
            StopSearch = False
            ToolStripBtnStop.Checked = False
        End If
    End Sub

    Public Sub EnumerateFoldersInStores()

    End Sub

#End Region

#Region "Fill listview"
    ''' <summary>
    ''' Fits the columns to their content, then refits columns 3 to 5 (size, date and count in
    ''' ListViewAddRow's layout) to their headers; with no rows there is no content to measure, so
    ''' the headers set every width.
    ''' </summary>
    Private Sub SetFileListViewColWidth()
        If FileListView.Items.Count >= 1 Then
            FileListView.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
            FileListView.Columns(3).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
            FileListView.Columns(4).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
            FileListView.Columns(5).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
        Else
            FileListView.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)

        End If

    End Sub

    ''' <summary>
    ''' Details must hold five values in this order: file type, sender, size, sent date and
    ''' 'EntryID-index'. The first four become subitems 1 to 4, and a count of '1' becomes subitem
    ''' 5. The last value is kept only in FileHash. The row's key and text are both the file name,
    ''' which is also its FileHash key, so later lookups by item Text reach the same entry.
    ''' </summary>
    Private Sub ListViewAddRow(ByVal lvw As ListView, ByVal file_name As String, ByVal item_title As String, ByVal image_index As Integer, ByVal ParamArray Details() As String)
        Dim item As ListViewItem
        Dim alist As ListViewItem()
        Dim i As Integer
        ' With fuzzy matching on, the new name is compared with each name already seen, after
        ' GetFileName, RemoveWhiteSpace and lowercasing. The first key whose LD result is within
        ' FuzzyMatchLD and whose extension is equal replaces the new name and title, so the
        ' attachment merges into that existing row.
        If My.Settings.FuzzFileMatch Then
            Dim myenum As IDictionaryEnumerator = FileHash.GetEnumerator
            Do While (myenum.MoveNext)
                If LD(RemoveWhiteSpace(GetFileName(myenum.Key)).ToLower, RemoveWhiteSpace(GetFileName(file_name)).ToLower) <= My.Settings.FuzzyMatchLD And GetExtension(myenum.Key.ToString.ToLower) = GetExtension(file_name.ToLower) Then
                    file_name = myenum.Key
                    item_title = myenum.Key
                    Exit Do
                End If
            Loop


        End If
        ' Find compares item keys without regard to case, as FileHash's comparer set in Setup
        ' does, so names that differ only in case share one row.
        alist = lvw.Items.Find(file_name, True)
        ' Any failure in here, such as a date text CDate cannot parse, is swallowed and leaves the
        ' row as it was.
        Try

            If alist.Length = 0 Then
                item = lvw.Items.Add(file_name, item_title, image_index)
                ' Stopping at the upper bound minus one leaves out Details(4), the 'EntryID-index'
                ' text, which is not shown as a column.
                For i = Details.GetLowerBound(0) To Details.GetUpperBound(0) - 1
                    item.SubItems.Add(Details(i))
                Next
                item.SubItems.Add("1")

                'Add a new hash item in the hash table
                FileHash.Add(file_name, Details(4))
            Else
                'Date
                If CDate(Details(3)) > CDate(alist(0).SubItems(4).Text) Then
                    ' A later sent date replaces subitems 1 to 4 with this message's values, so
                    ' the row shows its most recent copy; Details(i) goes to subitem i+1 because
                    ' subitem 0 is the name.
                    For i = Details.GetLowerBound(0) To Details.GetUpperBound(0) - 1
                        alist(0).SubItems(i + 1).Text = Details(i)
                    Next
                End If
                'Add count
                If InStr(FileHash(file_name), Details(4)) <= 0 Then
                    ' The count rises only when this 'EntryID-index' is not yet in the hash value.
                    ' Example: a row showing '1' with hash value 'A-1' becomes '2' with 'A-1,B-2'
                    ' when message B carries the same file as attachment 2.
                    alist(0).SubItems(5).Text = 1 + CInt(alist(0).SubItems(5).Text)
                    FileHash(file_name) = FileHash(file_name) & "," & Details(4)

                End If


            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Counting pass: walks the tree with the same filter rules as LoadFolderList but only
    ''' increments jFolder, so the total is known before the searching pass starts.
    ''' </summary>
    Private Sub LoadFolderCount(ByVal oFolder As Outlook.Folder, ByVal folderFilter As String)
        'Recursive function to load folders
        ' Enumerate folder inside inbox

        On Error Resume Next
        Dim SubFolder As Outlook.Folder
        Dim oFolders As Outlook.Folders = oFolder.Folders
        ' Count And Not StopSearch is a bitwise And: Not False is -1 and leaves Count unchanged,
        ' while Not True is 0, so the loop runs only when there are subfolders and no stop was
        ' requested.
        If (oFolders.Count And Not StopSearch) Then
            For Each SubFolder In oFolders
                ' Snapshot of jFolder taken before the rule is tested, so the descend test can
                ' tell whether this subfolder was counted.
                Dim counted As Long = jFolder
                ' The trimmed filter text picks one of the named rules; any other text is treated
                ' as a path fragment that can match anywhere inside a subfolder's path.
                Select Case (Trim(folderFilter))
                    Case "Inbox Only"
                        If SubFolder.FolderPath.EndsWith("Inbox") Then
                            jFolder = jFolder + 1
                            Application.DoEvents()
                        End If
                    Case "Exclude Deleted Items"
                        If Not SubFolder.FolderPath.EndsWith("Deleted Items") Then
                            jFolder = jFolder + 1
                            Application.DoEvents()
                        End If
                    Case "Exclude Sent Items"
                        If Not SubFolder.FolderPath.EndsWith("Sent Items") Then
                            jFolder = jFolder + 1
                            Application.DoEvents()
                        End If
                    Case "Exclude Deleted & Sent Items"
                        If Not (SubFolder.FolderPath.EndsWith("Deleted Items") Or SubFolder.FolderPath.EndsWith("Sent Items")) Then
                            jFolder = jFolder + 1
                            Application.DoEvents()
                        End If
                    Case "All Folders"
                        jFolder = jFolder + 1
                        Application.DoEvents()
                    Case Else
                        If InStr(SubFolder.FolderPath, folderFilter) > 0 Then
                            jFolder = jFolder + 1
                            Application.DoEvents()
                        End If
                End Select
                ' Descend where LoadFolderList does: into a folder it searches, or toward a browsed folder
                If jFolder > counted Or InStr(folderFilter, SubFolder.FolderPath & "\") = 1 Then LoadFolderCount(SubFolder, folderFilter)
            Next
        End If
        ' These resets run at the end of every recursive call, not only the outermost one.
        Me.Cursor = Cursors.Default
        ToolStripProgressBar1.Value = 0
        ToolStripStatusLabel1.Text = "OK"
    End Sub

    ''' <summary>
    ''' Searching pass: each subfolder that passes the filter raises iFolder, updates the status
    ''' text, has its attachments loaded and is then descended. The progress bar takes iFolder only
    ''' after that descent, so the parent's value already includes all of its descendants.
    ''' </summary>
    Private Sub LoadFolderList(ByVal oFolder As Outlook.Folder, ByVal folderFilter As String)
        'Recursive function to load folders
        ' Enumerate folder inside inbox

        On Error Resume Next
        Dim SubFolder As Outlook.Folder
        Dim oFolders As Outlook.Folders = oFolder.Folders
        ' Same bit test as in LoadFolderCount.
        If (oFolders.Count And Not StopSearch) Then
            For Each SubFolder In oFolders
                Select Case (Trim(folderFilter))
                    Case "Inbox Only"
                        ' Matches paths ending in 'Inbox' and descends only into those matches, so
                        ' an Inbox nested below a folder that does not match is never reached.
                        If SubFolder.FolderPath.EndsWith("Inbox") Then
                            iFolder = iFolder + 1
                            Application.DoEvents()

                            ToolStripStatusLabel1.Text = "Searching attachment in " & SubFolder.FolderPath & "  - " & iFolder & "/" & jFolder
                            ' Access only the inbox folder
                            LoadAttachmentsToListView(SubFolder)
                            LoadFolderList(SubFolder, folderFilter)
                            ToolStripProgressBar1.Value = iFolder
                        End If
                    Case "Exclude Deleted Items"
                        ' A rejected Deleted Items folder is skipped together with its subfolders,
                        ' because descent happens only inside the matching branch.
                        If Not SubFolder.FolderPath.EndsWith("Deleted Items") Then
                            iFolder = iFolder + 1
                            Application.DoEvents()
                            ToolStripStatusLabel1.Text = "Searching attachment in " & SubFolder.FolderPath & "  - " & iFolder & "/" & jFolder

                            LoadAttachmentsToListView(SubFolder)
                            LoadFolderList(SubFolder, folderFilter)
                            ToolStripProgressBar1.Value = iFolder
                        End If
                    Case "Exclude Sent Items"
                        If Not SubFolder.FolderPath.EndsWith("Sent Items") Then
                            iFolder = iFolder + 1
                            Application.DoEvents()
                            ToolStripStatusLabel1.Text = "Searching attachment in " & SubFolder.FolderPath & "  - " & iFolder & "/" & jFolder

                            LoadAttachmentsToListView(SubFolder)
                            LoadFolderList(SubFolder, folderFilter)
                            ToolStripProgressBar1.Value = iFolder
                        End If
                    Case "Exclude Deleted & Sent Items"
                        If Not (SubFolder.FolderPath.EndsWith("Deleted Items") Or SubFolder.FolderPath.EndsWith("Sent Items")) Then
                            iFolder = iFolder + 1
                            Application.DoEvents()
                            ToolStripStatusLabel1.Text = "Searching attachment in " & SubFolder.FolderPath & "  - " & iFolder & "/" & jFolder

                            LoadAttachmentsToListView(SubFolder)
                            LoadFolderList(SubFolder, folderFilter)
                            ToolStripProgressBar1.Value = iFolder
                        End If
                    Case "All Folders"
                        ' Counts and searches every folder reachable from the store root.
                        iFolder = iFolder + 1
                        Application.DoEvents()
                        ToolStripStatusLabel1.Text = "Searching attachment in " & SubFolder.FolderPath & "  - " & iFolder & "/" & jFolder

                        LoadAttachmentsToListView(SubFolder)
                        LoadFolderList(SubFolder, folderFilter)
                        ToolStripProgressBar1.Value = iFolder
                    Case Else
                        ' The filter matches anywhere in the subfolder path, so a browsed filter
                        ' '\\Store\Inbox\Work' matches both '\\Store\Inbox\Work' and
                        ' '\\Store\Inbox\Work\Old'.
                        If InStr(SubFolder.FolderPath, folderFilter) > 0 Then
                            iFolder = iFolder + 1
                            Application.DoEvents()
                            ToolStripStatusLabel1.Text = "Searching attachment in " & SubFolder.FolderPath & "  - " & iFolder & "/" & jFolder

                            LoadAttachmentsToListView(SubFolder)
                            LoadFolderList(SubFolder, folderFilter)
                            ToolStripProgressBar1.Value = iFolder
                        ElseIf InStr(folderFilter, SubFolder.FolderPath & "\") = 1 Then
                            LoadFolderList(SubFolder, folderFilter)
                        End If
                End Select

            Next

        End If
        Me.Cursor = Cursors.Default
        ToolStripProgressBar1.Value = 0
        ToolStripStatusLabel1.Text = "OK"
    End Sub



    Private Sub LoadAttachmentsToListView(ByVal folder As Outlook.Folder)

        Try
            ' DASL filter that quotes the full property reference, so the table returns only rows
            ' where that property equals 1.
            Dim filter As String = "@SQL=""" & PROPTAG & PR_HAS_ATTACH & """ = 1"
            Dim item As Outlook.MailItem
            Dim j As Long
            Dim t As Outlook.Table
            Dim r As Outlook.Row

            If Not folder Is Nothing Then
                t = folder.GetTable(filter)
                ' Replacing the default columns with these four keeps each fetched row small; only
                ' EntryID and MessageClass are read below.
                t.Columns.RemoveAll()

                ' Specify the columns in this case EntryID, subject, sent
                t.Columns.Add("EntryID")
                t.Columns.Add("Subject")
                t.Columns.Add("CreationTime")
                t.Columns.Add("MessageClass")

                Application.DoEvents()

                ' Repainting is suspended while rows are added; the Finally block pairs this with
                ' EndUpdate even when an exception ends the loop.
                FileListView.BeginUpdate()
                Me.Cursor = Cursors.WaitCursor

                ' Loop through the rows in the table.
                Do Until t.EndOfTable Or StopSearch
                    r = t.GetNextRow
                    Application.DoEvents()
                    ' The equality test keeps only rows whose class is exactly 'IPM.Note'; any
                    ' other class, including longer ones that begin with it, is skipped, and the
                    ' MailItem assignment below depends on this.
                    If r("MessageClass") = "IPM.Note" Then
                        ' The folder's store id lets the session resolve the entry id in that
                        ' folder's own store.
                        item = app.Session.GetItemFromID(r("EntryID"), folder.StoreID)
                        If item.Attachments.Count > 0 Then
                            Dim sentDate As String
                            Dim file_type As String
                            ' Outlook attachment collections start at 1, hence the loop from 1 to
                            ' Count.
                            For j = 1 To item.Attachments.Count
                                ' If search text box is empty then add all files
                                ' otherwise skip the ones do not have search text in the file name
                                If txtSearch.Text <> "" Then
                                    ' Case-insensitive substring test: search text 'rep' keeps
                                    ' 'Report.pdf' and drops 'Invoice.pdf'; Setup trims the box
                                    ' first, so a box holding only spaces counts as empty.
                                    If InStr(item.Attachments.Item(j).FileName.ToLower, txtSearch.Text.ToLower) = 0 Then Continue For
                                End If

                                file_type = GetAssociatedProgram(item.Attachments.Item(j).FileName, "file type")
                                ' The date key is year/month/day text, so all messages from one
                                ' day share one group; SetGroups formats subitem 4 the same way to
                                ' look the key up.
                                sentDate = Format(item.SentOn, "yyyy/MM/dd")

                                ' With no associated type name, the type falls back to the
                                ' extension followed by ' File'.
                                If file_type = "" Then file_type = GetExtension(item.Attachments.Item(j).FileName) & " File"
                                'Icon Extract associated icon for an item
                                If imgListSmall.Images.Item(GetExtension(item.Attachments.Item(j).FileName)) Is Nothing Then

                                    Try
                                        Dim associatedIcon As Drawing.Icon = Drawing.Icon.ExtractAssociatedIcon(GetAssociatedProgram(item.Attachments.Item(j).FileName, "program path"))
                                        imgListSmall.Images.Add(GetExtension(item.Attachments.Item(j).FileName), associatedIcon)
                                        imgListLarge.Images.Add(GetExtension(item.Attachments.Item(j).FileName), associatedIcon)
                                        ' Senders of type 'EX' are shown and grouped by display
                                        ' name, all others by address, so the row and
                                        ' groupTables(1) use the same sender key.
                                        If item.SenderEmailType = "EX" Then
                                            ListViewAddRow(FileListView, item.Attachments.Item(j).FileName, item.Attachments.Item(j).FileName, imgListSmall.Images.IndexOfKey(GetExtension(item.Attachments.Item(j).FileName)), file_type, item.SenderName, item.Attachments.Item(j).Size, item.SentOn, item.EntryID & "-" & item.Attachments(j).Index)
                                        Else
                                            ListViewAddRow(FileListView, item.Attachments.Item(j).FileName, item.Attachments.Item(j).FileName, imgListSmall.Images.IndexOfKey(GetExtension(item.Attachments.Item(j).FileName)), file_type, item.SenderEmailAddress, item.Attachments.Item(j).Size, item.SentOn, item.EntryID & "-" & item.Attachments(j).Index)
                                        End If

                                    Catch ex As Exception
                                        ' If no icon can be extracted, the row is still added with
                                        ' index 0, the default icon; the extension stays
                                        ' unregistered, so the next attachment of that kind tries
                                        ' again.
                                        If item.SenderEmailType = "EX" Then
                                            ListViewAddRow(FileListView, item.Attachments.Item(j).FileName, item.Attachments.Item(j).FileName, 0, file_type, item.SenderName, item.Attachments.Item(j).Size, item.SentOn, item.EntryID & "-" & item.Attachments(j).Index)
                                        Else
                                            ListViewAddRow(FileListView, item.Attachments.Item(j).FileName, item.Attachments.Item(j).FileName, 0, file_type, item.SenderEmailAddress, item.Attachments.Item(j).Size, item.SentOn, item.EntryID & "-" & item.Attachments(j).Index)
                                        End If
                                    End Try
                                Else
                                    If item.SenderEmailType = "EX" Then
                                        ListViewAddRow(FileListView, item.Attachments.Item(j).FileName, item.Attachments.Item(j).FileName, imgListSmall.Images.IndexOfKey(GetExtension(item.Attachments.Item(j).FileName)), file_type, item.SenderName, item.Attachments.Item(j).Size, item.SentOn, item.EntryID & "-" & item.Attachments(j).Index)
                                    Else
                                        ListViewAddRow(FileListView, item.Attachments.Item(j).FileName, item.Attachments.Item(j).FileName, imgListSmall.Images.IndexOfKey(GetExtension(item.Attachments.Item(j).FileName)), file_type, item.SenderEmailAddress, item.Attachments.Item(j).Size, item.SentOn, item.EntryID & "-" & item.Attachments(j).Index)
                                    End If

                                End If

                                'Add Group

                                'FileType Type Group
                                If Not groupTables(0).Contains(file_type) Then
                                    ' Each table keeps one ListViewGroup per distinct key;
                                    ' SetGroups assigns rows by looking up their subitem text in
                                    ' the same table, so these keys must equal the text a row
                                    ' shows.
                                    groupTables(0).Add(file_type, New ListViewGroup(file_type, HorizontalAlignment.Left))
                                End If


                                If item.SenderEmailType = "EX" Then
                                    If Not groupTables(1).Contains(item.SenderName) Then
                                        groupTables(1).Add(item.SenderName, New ListViewGroup(item.SenderName, HorizontalAlignment.Left))
                                    End If
                                Else
                                    ' From Group
                                    If Not groupTables(1).Contains(item.SenderEmailAddress) Then
                                        groupTables(1).Add(item.SenderEmailAddress, New ListViewGroup(item.SenderEmailAddress, HorizontalAlignment.Left))
                                    End If
                                End If


                                ' Sent Date Group
                                If Not groupTables(2).Contains(sentDate) Then
                                    groupTables(2).Add(sentDate, New ListViewGroup(sentDate, HorizontalAlignment.Left))
                                End If

                            Next
                        End If
                    End If

                Loop

            End If

        Catch ex As Exception
        Finally
            ' Runs after an error or a stop as well, so neither leaves list updates suspended.
            FileListView.EndUpdate()
            FileListView.Refresh()
        End Try
    End Sub


    ''' <summary>
    ''' Rebuilds the extension groups from the XML text stored in settings: in table 0, the first
    ''' column names the group and the second holds its extension list, which becomes the extGroup
    ''' value for that combo entry.
    ''' </summary>
    Public Sub setupExtGroup()
        Try
            ToolStripComboExtFilter.Items.Clear()
            ToolStripComboExtFilter.Text = "Extension Group"
            ' 'Extension Group' is a placeholder entry; choosing it restores the unfiltered list
            ' in the combo's change handler.
            ToolStripComboExtFilter.Items.Add("Extension Group")

            Dim i As Integer
            If Not (extGroup Is Nothing) Then
                extGroup.Clear()
            End If
            extGroup = New Hashtable

            Dim str As New StringReader(My.Settings.ExtGroup)
            DataSet1.ReadXml(str)
            For i = 0 To DataSet1.Tables(0).Rows.Count - 1

                extGroup.Add(DataSet1.Tables(0).Rows(i).Item(0).ToString, DataSet1.Tables(0).Rows(i).Item(1).ToString)
                ToolStripComboExtFilter.Items.Add(DataSet1.Tables(0).Rows(i).Item(0).ToString)
            Next
            ' Clearing the rows keeps the next ReadXml from adding to the rows read now, which
            ' would hand extGroup.Add duplicate names.
            DataSet1.Clear()
            If ToolStripComboExtFilter.Items.Count = 1 Then 'only "Extension Group"
                ToolStripComboExtFilter.Enabled = False
            Else
                ToolStripComboExtFilter.Enabled = True
            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Full rescan, where order matters: the group tables, FileHash, the snapshot and the image
    ''' lists must be fresh before LoadFolderList adds rows, and the counting pass must finish
    ''' before the progress bar's Maximum is set.
    ''' </summary>
    Public Sub Setup(ByVal folderFilter As String)
        Try
            Dim associatedIcon As Icon
            FileListView.Visible = True
            ' Hides the per-file detail pane until a row is selected.
            SplitContainer1.Panel2Collapsed = True
            FileListView.Items.Clear()
            SetView(System.Windows.Forms.View.Details)

            iFolder = 0
            jFolder = 0
            txtSearch.Text = Trim(txtSearch.Text) 'to avoid errors in a string if user inputs a blank space
            ' New tables for each search, so groups from an earlier search do not come back in
            ' SetGroups.
            groupTables(0) = New Hashtable
            groupTables(1) = New Hashtable
            groupTables(2) = New Hashtable

            If Not (FileHash Is Nothing) Then
                FileHash.Clear()

            End If
            FileHash = New Hashtable(StringComparer.InvariantCultureIgnoreCase) 'as the list finds its keys
            ' Drops the snapshot the extension filter restores from; the next filter choice takes
            ' a fresh one from the new results.
            DataListView = Nothing

            setupExtGroup()
            Try
                imgListSmall.Images.Clear()
                imgListLarge.Images.Clear()
                'Retrieve shell32.dll to start with DLL icon, the default icon
                associatedIcon = Drawing.Icon.ExtractAssociatedIcon(Environment.GetFolderPath(Environment.SpecialFolder.System) + "\shell32.dll")
                ' The default icon is added with key '0' and sits at index 0 in both lists, the
                ' index rows fall back to when their extension has no icon.
                imgListSmall.Images.Add(0, associatedIcon)
                imgListLarge.Images.Add(0, associatedIcon)

            Catch ex As Exception

            End Try
            'load subfolder list


            Try
                'disable sort
                FileListView.Sorting = SortOrder.None
                Me.Cursor = Cursors.WaitCursor

                ' Counting pass first: jFolder must be final before it becomes Maximum, because
                ' LoadFolderList raises Value up to the same total.
                LoadFolderCount(app.Session.DefaultStore.GetRootFolder, folderFilter)
                ToolStripProgressBar1.Maximum = jFolder


                ' Both passes start at the default store's root, so folders in other stores are
                ' not searched.
                LoadFolderList(app.Session.DefaultStore.GetRootFolder, folderFilter)
                ' Sort the new item and display the results.
                'enable sort
                FileListView.Sorting = SortOrder.Ascending
                SetFileListViewColWidth()
            Catch ex As Exception
            End Try

            Me.Cursor = Cursors.Default
            ToolStripProgressBar1.Value = 0
            ' The summary reports jFolder, the number of matching folders, and the number of
            ' distinct file rows.
            ToolStripStatusLabel1.Text = "Ready - " & jFolder & " Folder(s), " & FileListView.Items.Count & " Match(es)"
        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Saves the form position and the lower list's view mode; the constructor reads FormLocation
    ''' back on the next start.
    ''' </summary>
    Private Sub AttachExplorer_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        frmHandle = 0
        My.Settings.FormLocation = Me.Location
        My.Settings.HashView = HashListView.View
        My.Settings.Save()
    End Sub


#End Region

#Region "Groups"
    ''' <summary>
    ''' Maps a group table to the column it groups on: table 0 to the type (subitem 1), table 1 to
    ''' the sender (subitem 2) and table 2 to the sent date (subitem 4).
    ''' </summary>
    Private Sub SetGroups(ByVal groupIndex As Integer)
        ' Get the subitem index to group by.

        Dim subitem_index As Integer
        If groupIndex = 0 Then
            subitem_index = 1
        ElseIf groupIndex = 1 Then
            subitem_index = 2
        ElseIf groupIndex = 2 Then
            subitem_index = 4
        End If

        ' Remove existing groups.
        FileListView.Groups.Clear()

        If groupIndex = 100 OrElse groupTables(groupIndex) Is Nothing Then  'No Groups, or no search yet
            Exit Sub
        End If

        ' The array is sized from the table's count; an empty table gives a zero-length array and
        ' no groups.
        Dim groups(groupTables(groupIndex).Count - 1) As ListViewGroup
        groupTables(groupIndex).Values.CopyTo(groups, 0)

        ' Groups are ordered according to the list's current Sorting value.
        System.Array.Sort(groups, New ListViewGroupSorter(FileListView.Sorting))

        ' Display the groups.
        FileListView.Groups.AddRange(groups)

        ' Assign items to groups.
        FileListView.BeginUpdate() ' Mono's layout throws when it runs after each item
        For Each item As ListViewItem In FileListView.Items
            Dim subitem_text As String = item.SubItems(subitem_index).Text
            If groupIndex = 2 Then  'Change date to date only format
                ' Subitem 4 holds the full SentOn text, so it is reformatted to the 'yyyy/MM/dd'
                ' key that LoadAttachmentsToListView stored.
                subitem_text = Format(CDate(subitem_text), "yyyy/MM/dd")
            End If
            ' A Hashtable returns Nothing for a missing key, which leaves that row outside every
            ' group instead of throwing.
            item.Group = groupTables(groupIndex).Item(subitem_text)
        Next item
        FileListView.EndUpdate()

        ' Display the subitem values.
        FileListView.Refresh()

    End Sub
#End Region

#Region "HashList View"

    Private Sub HashViewDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HashViewDetail.Click
        HashListView.View = View.Details
    End Sub

    Private Sub HashViewIcon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HashViewIcon.Click
        HashListView.View = View.LargeIcon
    End Sub


    ''' <summary>
    ''' The selected lower-list row's key is 'EntryID-index', split on the hyphen: element 0 is the
    ''' entry id and element 1 is the attachment index.
    ''' </summary>
    Private Sub HashViewOpenFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HashViewOpenFile.Click
        Dim result() As String
        Dim item As Outlook.MailItem
        Try

            If HashListView.SelectedItems.Count = 0 Then Exit Sub
            result = Split(HashListView.SelectedItems.Item(0).Name, "-")

            ' Resolved in the default store, the only store the search walks.
            item = app.Session.GetItemFromID(result(0), app.Session.DefaultStore.StoreID)
            If Not item Is Nothing And Not item.Attachments.Item(result(1)) Is Nothing Then
                If GetExtension(item.Attachments.Item(result(1)).FileName) = "" Then  ' Text file always displays as ""
                    ' Temp path, then a random name, then the original name, e.g.
                    ' '<temp>\x1y2.z3wReport.txt'; copies of attachments with the same name stay
                    ' apart, and the file still ends with the attachment's own name.
                    Dim filename As String = System.IO.Path.GetTempPath & System.IO.Path.GetRandomFileName & System.IO.Path.GetFileName(item.Attachments(result(1)).FileName)
                    item.Attachments(result(1)).SaveAsFile(filename)
                    ' A file with no extension has no default program to pick from its name, so it
                    ' opens in Notepad.
                    Shell("notepad """ & filename & """", vbNormalFocus)
                Else    'Open other files using default program
                    Dim newfilename As String = System.IO.Path.GetTempPath & System.IO.Path.GetRandomFileName & System.IO.Path.GetFileName(item.Attachments(result(1)).FileName)
                    item.Attachments(result(1)).SaveAsFile(newfilename)
                    ' Process.Start opens the saved copy with the program associated with its
                    ' extension.
                    Diagnostics.Process.Start(newfilename)
                End If
            End If
        Catch ex As Exception


        End Try
    End Sub

    ''' <summary>
    ''' Opens the message that owns the selected attachment in an Outlook inspector window.
    ''' </summary>
    Private Sub HashViewOpenMail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HashViewOpenMail.Click
        Dim result() As String
        Dim item As Outlook.MailItem
        Try

            If HashListView.SelectedItems.Count = 0 Then Exit Sub
            result = Split(HashListView.SelectedItems.Item(0).Name, "-")

            item = app.Session.GetItemFromID(result(0), app.Session.DefaultStore.StoreID)
            If Not item Is Nothing Then
                item.GetInspector.Display()
            End If
        Catch ex As Exception


        End Try
    End Sub

    ''' <summary>
    ''' Suggests the attachment's own name and a filter for its extension only, then saves straight
    ''' from Outlook to the chosen path; errors here are shown in a message box rather than
    ''' swallowed.
    ''' </summary>
    Private Sub HashViewSaveFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HashViewSaveFile.Click
        Dim result() As String
        Dim item As Outlook.MailItem
        Try
            If HashListView.SelectedItems.Count = 0 Then Exit Sub
            result = Split(HashListView.SelectedItems.Item(0).Name, "-")

            item = app.Session.GetItemFromID(result(0), app.Session.DefaultStore.StoreID)
            If Not item Is Nothing And Not item.Attachments.Item(result(1)) Is Nothing Then
                SaveFileDialog1.FileName = item.Attachments(result(1)).FileName
                ' Mid after the first dot removes a leading dot if GetExtension returns one:
                ' '.pdf' gives InStr 1 and yields 'pdf', and 'pdf' gives InStr 0 and also yields
                ' 'pdf'.
                SaveFileDialog1.DefaultExt = Mid(GetExtension(item.Attachments(result(1)).FileName), InStr(GetExtension(item.Attachments(result(1)).FileName), ".") + 1)
                ' For a PDF attachment the filter reads '<type name> files (*.pdf)|*.pdf', so the
                ' dialog lists only that extension.
                SaveFileDialog1.Filter = GetAssociatedProgram(item.Attachments(result(1)).FileName, "file type") & " files (*." & Mid(GetExtension(item.Attachments(result(1)).FileName), InStr(GetExtension(item.Attachments(result(1)).FileName), ".") + 1) & ")|*." & Mid(GetExtension(item.Attachments(result(1)).FileName), InStr(GetExtension(item.Attachments(result(1)).FileName), ".") + 1)
                If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    item.Attachments.Item(result(1)).SaveAsFile(SaveFileDialog1.FileName)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try
    End Sub

    ' Sort the items by the clicked column's value.
    ' Sort the column.
    Private Sub HashListView_ColumnClick(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles HashListView.ColumnClick
        ' Locate the clicked column.
        Dim clicked_column As ColumnHeader = sender.Columns(e.Column)

        ' Determine the sort order.
        Dim new_sorting_order As SortOrder
        ' The header text doubles as the sort state: '> ' marks ascending and '< ' descending, so
        ' repeated clicks on one column go ascending, descending, ascending.
        If m_SortingColumn Is Nothing Then
            ' New column. Sort ascending.
            new_sorting_order = SortOrder.Ascending
        Else
            ' See if this is the same column.
            If clicked_column.Equals(m_SortingColumn) Then

                ' Same column. Switch the sort order.
                If m_SortingColumn.Text.StartsWith("> ") Then
                    new_sorting_order = SortOrder.Descending
                Else
                    new_sorting_order = SortOrder.Ascending
                End If
            Else
                ' New column. Sort ascending.
                new_sorting_order = SortOrder.Ascending
            End If
            ' Remove the old sort indicator.
            m_SortingColumn.Text = _
                m_SortingColumn.Text.Substring(2)
        End If

        ' Display the new sort order.
        m_SortingColumn = clicked_column

        ' The new marker is added after the old one is stripped, so a header carries one marker at
        ' a time.
        If new_sorting_order = SortOrder.Ascending Then
            m_SortingColumn.Text = _
                "> " & m_SortingColumn.Text
        Else
            m_SortingColumn.Text = _
                "< " & m_SortingColumn.Text
        End If

        ' Create a comparer.
        sender.ListViewItemSorter = New ListViewComparer( _
            e.Column, new_sorting_order)

        ' Sort.
        sender.Sort()
    End Sub


    ''' <summary>
    ''' Double-clicking a lower-list row opens its message, as the Open Mail action does.
    ''' </summary>
    Private Sub HashListView_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles HashListView.MouseDoubleClick
        Dim result() As String
        Dim item As Outlook.MailItem
        Try
            If CType(sender, ListView).SelectedItems.Count = 0 Then Exit Sub
            result = Split(CType(sender, ListView).SelectedItems.Item(0).Name, "-")

            item = app.Session.GetItemFromID(result(0), app.Session.DefaultStore.StoreID)
            If Not item Is Nothing Then
                item.GetInspector.Display()
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Option"
    ''' <summary>
    ''' The Options dialog is modal; this handler waits until it closes.
    ''' </summary>
    Private Sub ToolStripBtnOption_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripBtnOption.Click
        Dim frm As New Options
        frm.ShowDialog()
    End Sub

#End Region


    ''' <summary>
    ''' The tooltip shows the hovered group's extension list; the placeholder has no entry, so the
    ''' lookup returns Nothing.
    ''' </summary>
    Private Sub ToolStripComboExtFilter_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripComboExtFilter.MouseHover
        Try
            ToolStripComboExtFilter.ToolTipText = extGroup.Item(ToolStripComboExtFilter.Text)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Filters the upper list by extension group using DataListView, a snapshot of the full
    ''' results. The placeholder entry restores the snapshot; any other group rebuilds the list from
    ''' the snapshot rows whose column 6 occurs in that group's uppercase extension list.
    ''' </summary>
    Private Sub ToolStripComboExtFilter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripComboExtFilter.SelectedIndexChanged

        Dim item As String = ToolStripComboExtFilter.SelectedItem.ToString
        Dim extFilter As String
        Dim newItem As ListViewItem
        Dim row As DataRow
        Dim n As Long
        Try
            If item = "Extension Group" And Not (DataListView Is Nothing) Then
                ' Equal counts mean the full list is already showing, so nothing is rebuilt.
                If FileListView.Items.Count = DataListView.Tables("Listview").Rows.Count Then
                    Exit Sub
                End If
                FileListView.Items.Clear()
                For Each row In DataListView.Tables("Listview").Rows
                    ' Snapshot columns 0 to 5 map back to the name, the four detail subitems and
                    ' the count, matching ListViewAddRow's layout.
                    newItem = FileListView.Items.Add(row(0), row(0), imgListSmall.Images.IndexOfKey(GetExtension(row(0))))
                    newItem.SubItems.Add(row(1))
                    newItem.SubItems.Add(row(2))
                    newItem.SubItems.Add(row(3))
                    newItem.SubItems.Add(row(4))
                    newItem.SubItems.Add(row(5))
                Next

                Exit Sub
            End If

            extFilter = extGroup(item).ToString.ToUpper

            ' The snapshot is taken once per search, from the unfiltered list, so later group
            ' choices still filter the full results.
            If DataListView Is Nothing And FileListView.Items.Count > 0 Then
                SaveListView(FileListView)
            End If

            FileListView.Items.Clear()
            For n = 0 To DataListView.Tables("Listview").Rows.Count - 1

                ' The empty test matters because InStr finds an empty string at position 1;
                ' without it, rows with no column 6 value would match every group.
                If DataListView.Tables("Listview").Rows(n).Item(6).ToString <> "" And InStr(extFilter, DataListView.Tables("Listview").Rows(n).Item(6).ToString) > 0 Then


                    newItem = FileListView.Items.Add(DataListView.Tables("Listview").Rows(n).Item(0).ToString, DataListView.Tables("Listview").Rows(n).Item(0).ToString, imgListSmall.Images.IndexOfKey(GetExtension(DataListView.Tables("Listview").Rows(n).Item(0).ToString)))
                    newItem.SubItems.Add(DataListView.Tables("Listview").Rows(n).Item(1).ToString)
                    newItem.SubItems.Add(DataListView.Tables("Listview").Rows(n).Item(2).ToString)
                    newItem.SubItems.Add(DataListView.Tables("Listview").Rows(n).Item(3).ToString)
                    newItem.SubItems.Add(DataListView.Tables("Listview").Rows(n).Item(4).ToString)
                    newItem.SubItems.Add(DataListView.Tables("Listview").Rows(n).Item(5).ToString)
                End If
            Next

        Catch ex As Exception
        End Try
    End Sub

#Region "FileListView"

    ' Sort the items by the clicked column's value.
    ' Sort the column.
    Private Sub FileListView_ColumnClick(ByVal sender As Object, _
       ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles FileListView.ColumnClick
        ' Locate the clicked column.
        Dim clicked_column As ColumnHeader = sender.Columns(e.Column)



        ' Determine the sort order.
        Dim new_sorting_order As SortOrder
        ' Same marker scheme and same m_SortingColumn field as the lower list's handler, so
        ' switching lists moves the marker.
        If m_SortingColumn Is Nothing Then
            ' New column. Sort ascending.
            new_sorting_order = SortOrder.Ascending
        Else
            ' See if this is the same column.
            If clicked_column.Equals(m_SortingColumn) Then
                ' Same column. Switch the sort order.
                If m_SortingColumn.Text.StartsWith("> ") Then
                    new_sorting_order = SortOrder.Descending
                Else
                    new_sorting_order = SortOrder.Ascending
                End If
            Else
                ' New column. Sort ascending.
                new_sorting_order = SortOrder.Ascending
            End If
            ' Remove the old sort indicator.
            m_SortingColumn.Text = _
                m_SortingColumn.Text.Substring(2)
        End If

        ' Display the new sort order.
        m_SortingColumn = clicked_column

        If new_sorting_order = SortOrder.Ascending Then
            m_SortingColumn.Text = _
                "> " & m_SortingColumn.Text
        Else
            m_SortingColumn.Text = _
                "< " & m_SortingColumn.Text
        End If

        ' Create a comparer.
        sender.ListViewItemSorter = New ListViewComparer( _
            e.Column, new_sorting_order)

        ' Sort.
        sender.Sort()
    End Sub

    ''' <summary>
    ''' Acts only on a single selected row whose count is '1'; with several messages FileHash holds
    ''' a comma list, so the user is sent to the lower list to pick one.
    ''' </summary>
    Private Sub FileListView_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FileListView.MouseDoubleClick
        Dim result() As String
        Dim item As Outlook.MailItem

        If FileListView.SelectedItems.Count = 0 Then
            Exit Sub
        ElseIf FileListView.SelectedItems.Count > 1 Then
            Exit Sub
        ElseIf FileListView.SelectedItems.Item(0).SubItems(5).Text <> "1" Then
            MessageBox.Show("There are multiple files matching the selection, please select one file from window below")
            Exit Sub
        End If

        Try
            ' For a count of 1 the FileHash value is a single 'EntryID-index' pair; item Text
            ' works as the key because ListViewAddRow sets the name and the text alike.
            result = Split(CStr(FileHash(FileListView.SelectedItems.Item(0).Text)), "-")
            item = app.Session.GetItemFromID(result(0), app.Session.DefaultStore.StoreID)
            If Not item Is Nothing Then
                item.GetInspector.Display()
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills the lower list with one row per recorded message: the FileHash value is split on
    ''' commas into pairs, and each pair is split on the hyphen into entry id and attachment index.
    ''' </summary>
    Private Sub FileListView_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FileListView.SelectedIndexChanged
        Dim tmpArray() As String
        Dim result2() As String
        Dim result As String
        Dim item As Outlook.MailItem
        Dim str As String
        Dim str1 As String
        If FileListView.SelectedItems.Count = 0 Then Exit Sub


        Try
            result = CStr(FileHash(FileListView.SelectedItems.Item(0).Text))
            SplitContainer1.Panel2Collapsed = False
            HashListView.Items.Clear()
            tmpArray = Split(result, ",")
            For Each str1 In tmpArray
                result2 = Split(str1, "-")

                item = app.Session.GetItemFromID(result2(0), app.Session.DefaultStore.StoreID)
                ' Lower-list icons come from the large image list; an extension that is missing
                ' there uses index 0, the default icon.
                If imgListLarge.Images.IndexOfKey(GetExtension(item.Attachments(result2(1)).FileName)) = -1 Then
                    ' The row key repeats the 'EntryID-index' form so the lower list's open, save
                    ' and mail handlers can split it again.
                    Me.HashListView.Items.Add(item.EntryID & "-" & item.Attachments(result2(1)).Index, item.Attachments(result2(1)).FileName, 0)
                Else
                    Me.HashListView.Items.Add(item.EntryID & "-" & item.Attachments(result2(1)).Index, item.Attachments(result2(1)).FileName, imgListLarge.Images.IndexOfKey(GetExtension(item.Attachments(result2(1)).FileName)))
                End If
                If item.SenderEmailType = "EX" Then
                    Me.HashListView.Items.Item(item.EntryID & "-" & item.Attachments(result2(1)).Index).SubItems.Add(item.SenderName)
                Else
                    Me.HashListView.Items.Item(item.EntryID & "-" & item.Attachments(result2(1)).Index).SubItems.Add(item.SenderEmailAddress)
                End If
                str = ""
                Dim i As Integer
                ' Recipients are prepended, so the text lists them in reverse with a trailing ';':
                ' recipients A then B give 'B;A;'. The sender's type, not each recipient's,
                ' chooses between names and addresses.
                For i = 1 To item.Recipients.Count
                    If item.SenderEmailType = "EX" Then
                        str = item.Recipients.Item(i).Name & ";" & str
                    Else
                        str = item.Recipients.Item(i).Address & ";" & str
                    End If
                Next
                Me.HashListView.Items.Item(item.EntryID & "-" & item.Attachments(result2(1)).Index).SubItems.Add(str)
                Me.HashListView.Items.Item(item.EntryID & "-" & item.Attachments(result2(1)).Index).SubItems.Add(item.SentOn)
                Me.HashListView.Items.Item(item.EntryID & "-" & item.Attachments(result2(1)).Index).SubItems.Add(item.Attachments(result2(1)).Size)
                ' Folder path of the message's parent, read late-bound through Parent.
                Me.HashListView.Items.Item(item.EntryID & "-" & item.Attachments(result2(1)).Index).SubItems.Add(item.Parent.folderpath)

            Next str1

            ' Sort the new item and display the results.
            Me.HashListView.ListViewItemSorter = New ListViewComparer(3, SortOrder.Descending)
            ' Sorted on column 3, the sent date added above, in descending order.
            Me.HashListView.Sort()

        Catch ex As Exception

        End Try
        ' The status is reset even when a lookup failed part way; rows added before the failure
        ' stay in the list.
        ToolStripStatusLabel1.Text = "OK"
    End Sub

    ''' <summary>
    ''' Same temporary-copy open as the lower list's Open File, but the pair comes from FileHash, so
    ''' it needs a single-copy row.
    ''' </summary>
    Private Sub FileViewOpenFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FileViewOpenFile.Click
        Dim result() As String
        Dim item As Outlook.MailItem

        If FileListView.SelectedItems.Count = 0 Then
            Exit Sub
        ElseIf FileListView.SelectedItems.Count > 1 Then
            Exit Sub
        ElseIf FileListView.SelectedItems.Item(0).SubItems(5).Text <> "1" Then
            MessageBox.Show("There are multiple files matching the selection, please select one file from window below")
            Exit Sub
        End If
        Try
            result = Split(CStr(FileHash(FileListView.SelectedItems.Item(0).Text)), "-")
            item = app.Session.GetItemFromID(result(0), app.Session.DefaultStore.StoreID)
            If Not item Is Nothing And Not item.Attachments.Item(result(1)) Is Nothing Then
                If GetExtension(item.Attachments.Item(result(1)).FileName) = "" Then 'Text file always displays as ""
                    Dim filename As String = System.IO.Path.GetTempPath & System.IO.Path.GetRandomFileName & System.IO.Path.GetFileName(item.Attachments(result(1)).FileName)
                    item.Attachments(result(1)).SaveAsFile(filename)
                    Shell("notepad """ & filename & """", vbNormalFocus)
                Else    'Open other files using default program
                    Dim newfilename As String = System.IO.Path.GetTempPath & System.IO.Path.GetRandomFileName & System.IO.Path.GetFileName(item.Attachments(result(1)).FileName)
                    item.Attachments(result(1)).SaveAsFile(newfilename)
                    Diagnostics.Process.Start(newfilename)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Save action for a single-copy row; the dialog setup matches the lower list's Save File.
    ''' </summary>
    Private Sub FileViewSaveFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FileViewSaveFile.Click
        Dim result() As String
        Dim item As Outlook.MailItem

        If FileListView.SelectedItems.Count = 0 Then
            Exit Sub
        ElseIf FileListView.SelectedItems.Count > 1 Then
            Exit Sub
        ElseIf FileListView.SelectedItems.Item(0).SubItems(5).Text <> "1" Then
            MessageBox.Show("There are multiple files matching the selection, please select one file from window below")
            Exit Sub
        End If
        Try
            result = Split(CStr(FileHash(FileListView.SelectedItems.Item(0).Text)), "-")
            item = app.Session.GetItemFromID(result(0), app.Session.DefaultStore.StoreID)
            If Not item Is Nothing And Not item.Attachments.Item(result(1)) Is Nothing Then
                SaveFileDialog1.FileName = item.Attachments(result(1)).FileName
                SaveFileDialog1.DefaultExt = Mid(GetExtension(item.Attachments(result(1)).FileName), InStr(GetExtension(item.Attachments(result(1)).FileName), ".") + 1)
                SaveFileDialog1.Filter = GetAssociatedProgram(item.Attachments(result(1)).FileName, "file type") & " files (*." & Mid(GetExtension(item.Attachments(result(1)).FileName), InStr(GetExtension(item.Attachments(result(1)).FileName), ".") + 1) & ")|*." & Mid(GetExtension(item.Attachments(result(1)).FileName), InStr(GetExtension(item.Attachments(result(1)).FileName), ".") + 1)

                If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    item.Attachments.Item(result(1)).SaveAsFile(SaveFileDialog1.FileName)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the message of a single-copy row in an inspector.
    ''' </summary>
    Private Sub FileViewOpenMail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FileViewOpenMail.Click
        Dim result() As String
        Dim item As Outlook.MailItem

        If FileListView.SelectedItems.Count = 0 Then
            Exit Sub
        ElseIf FileListView.SelectedItems.Count > 1 Then
            Exit Sub
        ElseIf FileListView.SelectedItems.Item(0).SubItems(5).Text <> "1" Then
            MessageBox.Show("There are multiple files matching the selection, please select one file from window below")
            Exit Sub
        End If
        Try
            result = Split(CStr(FileHash(FileListView.SelectedItems.Item(0).Text)), "-")
            item = app.Session.GetItemFromID(result(0), app.Session.DefaultStore.StoreID)
            If Not item Is Nothing Then
                item.GetInspector.Display()
            End If

        Catch ex As Exception

        End Try
    End Sub


#End Region

#Region "Form"

    ''' <summary>
    ''' Column widths are refit once a resize finishes, not at every intermediate size.
    ''' </summary>
    Private Sub AttachmentExplorer_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        SetFileListViewColWidth()
    End Sub

#End Region


    ''' <summary>
    ''' Choosing 'Browse Folder ...' opens Outlook's folder picker; the picked path is added to the
    ''' combo once and selected, and the next Refresh treats it as a path filter. Cancelling falls
    ''' back to 'All Folders'.
    ''' </summary>
    Private Sub ToolStripComboFolderFilter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboFolderFilter.SelectedIndexChanged
        StopSearch = False
        ToolStripBtnStop.Checked = False
        ' While Init is True, only the stop flag and the button are reset.
        If Init Then

        Else

            If ToolStripComboFolderFilter.Text = "Browse Folder ..." Then
                Dim oFolder As Outlook.Folder
                oFolder = app.Session.PickFolder
                If oFolder Is Nothing Then
                    ToolStripComboFolderFilter.Text = "All Folders"
                    Exit Sub
                ElseIf Not (ToolStripComboFolderFilter.Items.Contains(oFolder.FolderPath)) Then
                    ToolStripComboFolderFilter.Items.Add(oFolder.FolderPath)
                    ToolStripComboFolderFilter.Text = oFolder.FolderPath
                Else
                    ToolStripComboFolderFilter.Text = oFolder.FolderPath
                End If

            End If
        End If
    End Sub

End Class
