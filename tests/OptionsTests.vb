''' <summary>
''' Checks the Options dialog and the settings it stores, and how a later Start and search use them.
''' Most tests call Settings.Reset first, so each begins from the default settings. Settings.Reload
''' then re-reads what was saved, which shows whether Save, the main form's closing or the
''' registration check persisted a value. Dialogs raised by a click are answered through OnDialog.
''' </summary>
Public Class OptionsTests

    <Fact>
    Sub OptionButtonShowsTheFourDefaultExtensionGroups()
        Using frm = Start()
            Dim groups As String() = Nothing
            OnDialog(Sub(d) groups = CType(d, Options).DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray())
            frm.ToolStripBtnOption.PerformClick()
            ' The trailing Nothing is the grid's empty row for a new entry.
            Assert.Equal({"Documents", "Images", "Web Pages", "Compressed File", Nothing}, groups)
        End Using
    End Sub

    <Fact>
    Sub SaveStoresTheOptionsThatTheNextSearchUses()
        Settings.Reset()
        Using opt As New Options
            opt.Show()
            opt.chkFuzzyMatch.Checked = True
            opt.tkThreshold.Value = 1
            ' The item is written with a trailing space, as this combo box lists it.
            opt.ComboBoxFolder.SelectedItem = "Exclude Sent Items "
            opt.DataSet1.Tables(0).Rows.Add("Spreadsheets", "xls")
            opt.ButtonSave.PerformClick()
        End Using
        Using frm = Start(resetSettings:=False)
            Search(frm)
            ' Without fuzzy matching, excluding Sent Items gives 4 folders and 8 matches (see
            ' SearchTests); at threshold 1, Budget1.xls and site map.html each lie one edit from
            ' another name, leaving 6.
            Assert.Equal("Ready - 4 Folder(s), 6 Match(es)", frm.ToolStripStatusLabel1.Text)
            frm.ToolStripComboExtFilter.SelectedItem = "Spreadsheets"
            ' The saved "Spreadsheets" group keeps .xls files and drops every other extension.
            Assert.Contains("Budget.xls", Names(frm.FileListView))
            Assert.DoesNotContain("Report.doc", Names(frm.FileListView))
        End Using
        ' Reload discards the values in memory, so these asserts pass only if ButtonSave stored
        ' them.
        Settings.Reload()
        Assert.True(Settings.FuzzFileMatch)
        Assert.Equal(1, Settings.FuzzyMatchLD)
    End Sub

    <Fact>
    Sub ReloadDropsWhatWasNotSaved()
        Settings.Reset()
        Using opt As New Options
            opt.Show()
            opt.tkThreshold.Value = 4
            opt.DataSet1.Tables(0).Rows.Add("Text", "txt")
            ' This value is only set in memory and never saved, so Reload must bring back the
            ' stored threshold of 0.
            Settings.FuzzyMatchLD = 4
            opt.ButtonReload.PerformClick()
            Assert.Equal(0, opt.tkThreshold.Value)
            ' The added "Text" row is dropped, leaving the four default groups.
            Assert.Equal(4, opt.DataSet1.Tables(0).Rows.Count)
            Assert.Equal({"Documents", "Images", "Web Pages", "Compressed File", Nothing}, opt.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray())
        End Using
    End Sub

    <Fact>
    Sub TheFirstFourGroupsCannotBeDeleted()
        Settings.Reset()
        Using opt As New Options
            opt.Show()
            opt.DataSet1.Tables(0).Rows.Add("Text", "txt")
            Dim warned = False
            ' Any modal dialog shown while the row is being deleted counts as the warning.
            OnDialog(Sub(d) warned = True)
            ' Rows(3) is the fourth default group, Compressed File, and Rows(4) is the added Text
            ' row.
            Dim fourth As New DataGridViewRowCancelEventArgs(opt.DataGridView1.Rows(3))
            Raise(opt.DataGridView1, "OnUserDeletingRow", fourth)
            Assert.True(fourth.Cancel)
            Assert.True(warned)
            Dim fifth As New DataGridViewRowCancelEventArgs(opt.DataGridView1.Rows(4))
            Raise(opt.DataGridView1, "OnUserDeletingRow", fifth)
            Assert.False(fifth.Cancel)
        End Using
    End Sub

    <Fact>
    Sub FuzzyMatchAndThresholdExplainThemselves()
        Using opt As New Options
            opt.Show()
            ' The box is flipped from whatever state it starts in, so this check does not depend
            ' on stored settings.
            opt.chkFuzzyMatch.Checked = Not opt.chkFuzzyMatch.Checked
            Assert.StartsWith("Check here if you want to fuzzy match", opt.ToolTip1.GetToolTip(opt.chkFuzzyMatch))
            Raise(opt.tkThreshold, "OnMouseHover", EventArgs.Empty)
            Assert.StartsWith("When using fuzzy match", opt.ToolTip1.GetToolTip(opt.tkThreshold))
        End Using
    End Sub

    <Fact>
    Sub WindowLocationAndLowerListViewAreKeptAcrossRuns()
        ' A first start: no user.config stored yet.
        For Each config In Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)).GetFiles("user.config", SearchOption.AllDirectories).Where(Function(f) f.FullName.Contains("AttachmentExplorer.Tests"))
            config.Delete()
        Next
        Settings.Reload()
        Using frm = Start(resetSettings:=False)
            ' The location and view are set on the open form; disposing it through End Using must
            ' store them for the next Start.
            frm.Location = New Drawing.Point(120, 80)
            frm.HashViewIcon.PerformClick()
        End Using
        Settings.Reload()
        Using frm = Start(resetSettings:=False)
            Assert.Equal(New Drawing.Point(120, 80), frm.Location)
            Assert.Equal(View.LargeIcon, frm.HashListView.View)
            frm.HashViewDetail.PerformClick()
        End Using
        Settings.Reload()
        Assert.Equal(View.Details, Settings.HashView)
        ' Settings that no test step touched must still hold their defaults after the form saved
        ' its own.
        Assert.Equal("All Folders", Settings.DefaultFolderFilter)
        Assert.Equal(Settings.Properties("ExtGroup").DefaultValue, Settings.ExtGroup)
    End Sub

    <Fact>
    Sub AStoredAddressWithAWrongCodeIsClearedAndStaysUnregistered()
        Using frm = Start()
            Assert.False(registered)
            ' The lower panel is collapsed exactly when no network is available.
            Assert.Equal(Not ConnectedToInternet(), frm.SplitContainer2.Panel2Collapsed)
        End Using
        Settings.Email = "someone@example.com"
        ' EncryptString gives 64 hex digits, the SHA-256 of the address, so this 16-digit code can
        ' never match, and Start must clear both settings.
        Settings.RegCode = "0123456789ABCDEF"
        Settings.Save()
        Using frm = Start(resetSettings:=False)
            Assert.False(registered)
            Assert.Equal("", Settings.Email)
            Assert.Equal("", Settings.RegCode)
        End Using
    End Sub

End Class
