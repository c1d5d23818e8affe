Imports Microsoft.Win32

Public Class SearchTests

    <Fact>
    Sub SearchListsEveryAttachmentWithItsLatestMail()
        Using frm = Start()
            ' The names come sorted without regard to case, and without fuzzy matching "site
            ' map.html" and "sitemap.html" stay on separate rows.
            Assert.Equal({"backup.zip", "Budget.xls", "Budget1.xls", "photo.jpg", "README", "Report.doc", "site map.html", "sitemap.html", "summary.txt"}, Search(frm))
            Assert.Equal("Ready - 5 Folder(s), 9 Match(es)", frm.ToolStripStatusLabel1.Text)
            Dim report = frm.FileListView.Items("Report.doc")
            ' The columns are name, type, latest sender, size, local date of the latest mail and
            ' the number of mails carrying the file, here 3.
            Assert.Equal({"Report.doc", ".doc File", "me@example.com", "43", CStr(New Date(2026, 3, 1, 16, 45, 0).ToLocalTime()), "3"}, report.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))
            Assert.Equal("Erin Exchange", frm.FileListView.Items("backup.zip").SubItems(2).Text)
        End Using
    End Sub

    <Fact>
    Sub TypeAndIconComeFromTheClassRegisteredForTheExtension()
        ' GetAssociatedProgram reads the class name from the extension's key, the type from the
        ' class's key and the program from shell\open\command, taking the first quoted part,
        ' /usr/bin/env.
        Using ext = Registry.ClassesRoot.CreateSubKey(".xls"), cls = Registry.ClassesRoot.CreateSubKey("AETest.Sheet"), cmd = cls.CreateSubKey("shell\open\command")
            ext.SetValue("", "AETest.Sheet")
            cls.SetValue("", "Test Sheet")
            cmd.SetValue("", """/usr/bin/env"" ""%1""")
        End Using
        Try
            Using frm = Start()
                Search(frm, "budget")
                Dim budget = frm.FileListView.Items("Budget.xls")
                Assert.Equal("Test Sheet", budget.SubItems(1).Text)
                ' The small icon is kept under the extension as its key.
                Assert.Equal(frm.imgListSmall.Images.IndexOfKey(".xls"), budget.ImageIndex)
                Assert.NotEqual(-1, budget.ImageIndex)
            End Using
        Finally
            ' The keys are removed even when an assert fails, so no other test finds a class
            ' registered for .xls.
            Registry.ClassesRoot.DeleteSubKeyTree(".xls")
            Registry.ClassesRoot.DeleteSubKeyTree("AETest.Sheet")
        End Try
    End Sub

    <Fact>
    Sub KeywordKeepsTheFilesWhoseNameHoldsIt()
        Using frm = Start()
            Assert.Equal(120, frm.txtSearch.TextBox.Width)
            ' The keyword is matched without regard to case, and the spaces around it are ignored.
            Assert.Equal({"Budget.xls", "Budget1.xls"}, Search(frm, " BUDGET "))
        End Using
    End Sub

    <Theory>
    <InlineData("Inbox Only", 1, 4)>
    <InlineData("Exclude Deleted Items", 4, 8)>
    <InlineData("Exclude Sent Items", 4, 8)>
    <InlineData("Exclude Deleted & Sent Items", 3, 7)>
    <InlineData("All Folders", 5, 9)>
    Sub FolderFilterChoosesTheFoldersSearched(ByVal filter As String, ByVal folders As Integer, ByVal matches As Integer)
        Using frm = Start()
            frm.ToolStripComboFolderFilter.SelectedItem = filter
            Search(frm)
            Assert.Equal("Ready - " & folders & " Folder(s), " & matches & " Match(es)", frm.ToolStripStatusLabel1.Text)
        End Using
    End Sub

    <Fact>
    Sub BrowseFolderSearchesTheChosenFolderBelowTheTop()
        Using frm = Start()
            ' Cancelling the folder picker must put the combo box back to All Folders.
            OnDialog(Sub(d) d.CancelButton.PerformClick())
            frm.ToolStripComboFolderFilter.SelectedItem = "Browse Folder ..."
            Assert.Equal("All Folders", frm.ToolStripComboFolderFilter.Text)

            OnDialog(Sub(d)
                         Dim list = d.Controls.OfType(Of ListBox).Single()
                         ' The picker lists each folder by Outlook's path form,
                         ' \\store\folder\subfolder.
                         list.SelectedIndex = list.FindStringExact("\\SampleStore\Inbox\Projects")
                         d.AcceptButton.PerformClick()
                     End Sub)
            frm.ToolStripComboFolderFilter.SelectedItem = "Browse Folder ..."
            Assert.Equal("\\SampleStore\Inbox\Projects", frm.ToolStripComboFolderFilter.Text)
            ' Only the chosen folder is searched, not the folders above it.
            Assert.Equal({"Budget1.xls", "photo.jpg"}, Search(frm))
            Assert.Equal("Ready - 1 Folder(s), 2 Match(es)", frm.ToolStripStatusLabel1.Text)
        End Using
    End Sub

    <Fact>
    Sub FuzzyMatchJoinsNamesWithinTheThreshold()
        Using frm = Start()
            ' Changed after Start but before the search, so the search reads the settings when it
            ' runs.
            Settings.FuzzFileMatch = True
            Settings.FuzzyMatchLD = 1
            ' Budget1 is one insertion away from Budget, and "site map" one deletion away from
            ' "sitemap", so at threshold 1 both join another row, leaving 7 of the 9 names.
            Assert.Equal({"backup.zip", "Budget.xls", "photo.jpg", "README", "Report.doc", "sitemap.html", "summary.txt"}, Search(frm))
            ' Budget.xls's mail count now includes the mail that carries Budget1.xls.
            Assert.Equal("2", frm.FileListView.Items("Budget.xls").SubItems(5).Text)
        End Using
    End Sub

    <Fact>
    Sub StopEndsTheSearch()
        Using frm = Start()
            ' Stop is pressed as soon as the status line first shows "Searching", so the search
            ' ends with an empty list and Stop left checked.
            AddHandler frm.ToolStripStatusLabel1.TextChanged, Sub() If frm.ToolStripStatusLabel1.Text.StartsWith("Searching") Then frm.ToolStripBtnStop.PerformClick()
            Assert.Empty(Search(frm))
            Assert.True(frm.ToolStripBtnStop.Checked)
        End Using
    End Sub

    <Fact>
    Sub ExtensionGroupFiltersEachSearchsOwnResults()
        Using frm = Start()
            Search(frm)
            frm.ToolStripComboExtFilter.SelectedItem = "Images"
            Assert.Equal({"photo.jpg"}, Names(frm.FileListView))
            ' "Extension Group" is the unfiltered choice, which brings back all nine rows saved
            ' from the search.
            frm.ToolStripComboExtFilter.SelectedItem = "Extension Group"
            Assert.Equal(9, frm.FileListView.Items.Count)

            ' A new search replaces the saved rows, so the filters below work on the budget
            ' results only.
            Search(frm, "budget")
            frm.ToolStripComboExtFilter.SelectedItem = "Documents"
            Assert.Equal({"Budget.xls", "Budget1.xls"}, Names(frm.FileListView))
            frm.ToolStripComboExtFilter.SelectedItem = "Web Pages"
            Assert.Empty(Names(frm.FileListView))
            frm.ToolStripComboExtFilter.SelectedItem = "Extension Group"
            ' Clearing the filter restores only this search's two rows, not the nine from before.
            Assert.Equal({"Budget.xls", "Budget1.xls"}, Names(frm.FileListView))
        End Using
    End Sub

End Class
