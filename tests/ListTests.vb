''' <summary>
''' Checks how the upper list is grouped, shown and sorted, and how the lower list follows the
''' selected file. Each test starts the form on the sample store and searches with no keyword.
''' Column clicks and other user events are raised through Raise, which calls the ListView's
''' protected On methods directly. The expected counts and order come from the nine attachments in
''' the sample store.
''' </summary>
Public Class ListTests

    <Fact>
    Sub GroupByDateFromTypeAndNone()
        Using frm = Start()
            ' A grouping is chosen while the list is still empty, before any search, and this must
            ' not fail.
            frm.GroupDateStripMenuItem.PerformClick() ' before any search
            Search(frm)
            Dim report = frm.FileListView.Items("Report.doc")
            frm.GroupDateStripMenuItem.PerformClick()
            ' Six groups are the distinct latest dates among the nine results. Grouping by type
            ' gives 7 below: .zip, .xls (twice), .jpg, README with no extension, .doc, .html
            ' (twice) and .txt.
            Assert.Equal(6, frm.FileListView.Groups.Count)
            ' The date header is the latest mail's local date in yyyy/MM/dd form, so the expected
            ' value is converted with ToLocalTime as well.
            Assert.Equal(Format(New Date(2026, 3, 1, 16, 45, 0).ToLocalTime(), "yyyy/MM/dd"), report.Group.Header)
            frm.GroupFromStripMenuItem.PerformClick()
            Assert.Equal(5, frm.FileListView.Groups.Count)
            Assert.Equal("me@example.com", report.Group.Header)
            Assert.Equal("Erin Exchange", frm.FileListView.Items("backup.zip").Group.Header)
            frm.GroupTypeToolStripMenuItem.PerformClick()
            Assert.Equal(7, frm.FileListView.Groups.Count)
            Assert.Equal(".doc File", report.Group.Header)
            Assert.True(frm.GroupTypeToolStripMenuItem.Checked)
            Assert.False(frm.GroupFromStripMenuItem.Checked)
            frm.GroupNoToolStripMenuItem.PerformClick()
            Assert.Empty(frm.FileListView.Groups)
        End Using
    End Sub

    <Fact>
    Sub ViewStyleSetsTheViewAndChecksItsItem()
        Using frm = Start()
            Search(frm)
            Dim styles As New Dictionary(Of ToolStripMenuItem, View) From {
                {frm.LargeIconToolStripMenuItem, View.LargeIcon}, {frm.ListToolStripMenuItem, View.List},
                {frm.SmallIconToolStripMenuItem, View.SmallIcon}, {frm.TileToolStripMenuItem, View.Tile},
                {frm.DetailToolStripMenuItem, View.Details}}
            For Each style In styles
                style.Key.PerformClick()
                Assert.Equal(style.Value, frm.FileListView.View)
                ' Exactly one of the five view items may be checked: the one just clicked.
                Assert.Equal({style.Key}, styles.Keys.Where(Function(i) i.Checked))
            Next
        End Using
    End Sub

    <Fact>
    Sub ColumnClickSortsNumbersAndDatesByValueBothWays()
        Using frm = Start()
            Search(frm)
            ' Column 3 holds sizes, which ListViewComparer compares as numbers, so "141" comes
            ' last; compared as text it would come before "15".
            Raise(frm.FileListView, "OnColumnClick", New ColumnClickEventArgs(3))
            Assert.Equal({"15", "22", "22", "23", "24", "35", "39", "43", "141"}, Names(frm.FileListView, 3))
            Assert.Equal("> Latest Size  ", frm.colLatestSize.Text)
            ' A second click on the same column reverses the order, so the largest size comes
            ' first.
            Raise(frm.FileListView, "OnColumnClick", New ColumnClickEventArgs(3))
            Assert.Equal("141", Names(frm.FileListView, 3).First())
            ' Column 4 holds the latest dates, which are compared as dates, not as text.
            Raise(frm.FileListView, "OnColumnClick", New ColumnClickEventArgs(4))
            Assert.Equal({"sitemap.html", "backup.zip"}, Names(frm.FileListView).Take(2))
        End Using
    End Sub

    <Fact>
    Sub LowerListShowsEveryMailCarryingTheFileNewestFirstAndSorts()
        Using frm = Start()
            Search(frm)
            frm.FileListView.Items("Report.doc").Selected = True
            ' Selecting a file must open the lower panel.
            Assert.False(frm.SplitContainer1.Panel2Collapsed)
            Assert.Equal({"me@example.com", "bob@example.com", "dave@example.com"}, Names(frm.HashListView, 1))
            Dim latest = frm.HashListView.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text)
            ' The lower list's columns are file, sender, the recipients each followed by ";", the
            ' local date, the size and the folder path in Outlook's form.
            Assert.Equal({"Report.doc", "me@example.com", "bob@example.com;alice@example.com;", CStr(New Date(2026, 3, 1, 16, 45, 0).ToLocalTime()), "43", "\\SampleStore\Sent Items"}, latest)

            Raise(frm.HashListView, "OnColumnClick", New ColumnClickEventArgs(4))
            ' The lower list sorts numerically too: 12, 20, 43 rather than text order.
            Assert.Equal({"12", "20", "43"}, Names(frm.HashListView, 4))

            frm.FileListView.Items("backup.zip").Selected = True
            ' backup.zip is carried by a single mail, so the lower list is refilled with one row.
            Assert.Equal({"Erin Exchange"}, Names(frm.HashListView, 1))
        End Using
    End Sub

End Class
