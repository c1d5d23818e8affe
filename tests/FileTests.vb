''' <summary>
''' Checks the actions on a selected attachment, from the upper file list and from the lower list of
''' the mails that carry it. Opening saves a copy into the temporary directory, saving writes to a
''' path typed into the save dialog, and opening the mail shows it in a window. Each test first
''' searches with no keyword, so both lists are filled. OnDialog is queued before the click that
''' shows a dialog, and TakeMailWindows reads and closes the mail windows.
''' </summary>
Public Class FileTests

    ''' <summary>
    ''' Reads every file in the temporary directory whose name ends with name, so a test compares
    ''' the count before and after an open; files that earlier runs left there raise both counts
    ''' alike.
    ''' </summary>
    Private Shared Function Opened(ByVal name As String) As String()
        Return Directory.GetFiles(Path.GetTempPath(), "*" & name).Select(AddressOf File.ReadAllText).ToArray()
    End Function

    <Fact>
    Sub OpenFileSavesItToATemporaryFileFromBothLists()
        Using frm = Start()
            Search(frm)
            Dim before = Opened("Budget.xls").Length
            frm.FileListView.Items("Budget.xls").Selected = True
            frm.FileViewOpenFile.PerformClick()
            Assert.Equal(before + 1, Opened("Budget.xls").Length)

            before = Opened("README").Length
            frm.FileListView.Items("README").Selected = True
            frm.HashListView.Items(0).Selected = True
            frm.HashViewOpenFile.PerformClick()
            Assert.Equal(before + 1, Opened("README").Length)
            Assert.Contains("Read me first." & vbLf, Opened("README"))
        End Using
    End Sub

    <Fact>
    Sub SaveFileAsWritesTheChosenFileFromBothLists()
        Using frm = Start()
            Search(frm)
            Dim target = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
            Dim filter As String = Nothing
            Dim accept = Sub(d As Form)
                             filter = frm.SaveFileDialog1.Filter
                             ' The file-name box is found as the combo box showing the proposed
                             ' name, then overwritten with a new GUID-named path under the
                             ' temporary directory.
                             d.Controls.OfType(Of ComboBox).First(Function(c) c.Text = frm.SaveFileDialog1.FileName).Text = target & ".xls"
                             d.AcceptButton.PerformClick()
                         End Sub
            frm.FileListView.Items("Budget.xls").Selected = True
            OnDialog(accept)
            frm.FileViewSaveFile.PerformClick()
            Assert.Equal(" files (*.xls)|*.xls", filter)
            Assert.Equal("Budget figures for Q1" & vbLf, File.ReadAllText(target & ".xls"))

            frm.FileListView.Items("Report.doc").Selected = True
            ' Items(2) is the third of Report.doc's three mails in the lower list, so its older
            ' copy of the file is expected.
            frm.HashListView.Items(2).Selected = True
            OnDialog(Sub(d)
                         d.Controls.OfType(Of ComboBox).First(Function(c) c.Text = "Report.doc").Text = target & ".doc"
                         d.AcceptButton.PerformClick()
                     End Sub)
            frm.HashViewSaveFile.PerformClick()
            Assert.Equal("Report, old" & vbLf, File.ReadAllText(target & ".doc"))
        End Using
    End Sub

    <Fact>
    Sub OpenMailShowsTheMailFromBothListsByMenuAndDoubleClick()
        Using frm = Start()
            Search(frm)
            ' A click count of 2 makes this a left double click.
            Dim click As New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)
            frm.FileListView.Items("Budget.xls").Selected = True
            frm.FileViewOpenMail.PerformClick()
            Raise(frm.FileListView, "OnMouseDoubleClick", click)
            Assert.All(TakeMailWindows(), Sub(t) Assert.Contains("Subject: Q1 budget", t))
            frm.FileListView.Items("Report.doc").Selected = True
            frm.HashListView.Items(1).Selected = True
            frm.HashViewOpenMail.PerformClick()
            Raise(frm.HashListView, "OnMouseDoubleClick", click)
            Dim texts = TakeMailWindows()
            Assert.Equal(2, texts.Length)
            Assert.All(texts, Sub(t) Assert.Contains("Subject: Meeting notes", t))

            ' A file of several mails is opened from the lower list only.
            OnDialog(Sub(d) d.Close())
            frm.FileViewOpenMail.PerformClick()
            Assert.Empty(TakeMailWindows())
        End Using
    End Sub

End Class
