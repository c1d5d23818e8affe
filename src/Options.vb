' Form for editing user settings: the fuzzy-match toggle, its threshold, the default folder filter
' and an extension-group table that settings store as a DataSet XML string. Load and Reload copy
' settings into the controls, parse that XML into DataSet1 and bind its first table to the grid.
' Save writes the controls and the DataSet XML back and persists them.
Imports System.IO


Public Class Options

#Region "Global Options"

    Private Sub Options_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            'Load Options

            chkFuzzyMatch.Checked = My.Settings.FuzzFileMatch
            ' A TrackBar throws if the stored value lies outside its Minimum to Maximum range; the
            ' Catch then skips every later step.
            tkThreshold.Value = My.Settings.FuzzyMatchLD
            ComboBoxFolder.Text = My.Settings.DefaultFolderFilter

            Dim prsExt As New StringReader(My.Settings.ExtGroup)

            ' If the XML yields no table, Tables(0) throws and the message box shows the error.
            DataSet1.ReadXml(prsExt)
            DataGridView1.DataSource = DataSet1.Tables(0)
            DataGridView1.Refresh()

            ' The grid must already hold at least two columns, which are mapped to the table's
            ' fields after binding.
            DataGridView1.Columns(0).DataPropertyName = "Name"
            DataGridView1.Columns(1).DataPropertyName = "Ext"
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try



    End Sub

    Private Sub ButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click

        'Save Options
        My.Settings.FuzzFileMatch = chkFuzzyMatch.Checked
        My.Settings.FuzzyMatchLD = tkThreshold.Value
        ' GetXml gives the same format that ReadXml parses back in Load and Reload.
        My.Settings.ExtGroup = DataSet1.GetXml  'Save extension group as a xml string
        My.Settings.DefaultFolderFilter = ComboBoxFolder.Text
        My.Settings.Save()

    End Sub

    Private Sub ButtonReload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReload.Click

        My.Settings.Reload()
        chkFuzzyMatch.Checked = My.Settings.FuzzFileMatch
        ' There is no Try here, so an out-of-range value or bad XML raises an unhandled exception.
        tkThreshold.Value = My.Settings.FuzzyMatchLD
        ComboBoxFolder.Text = My.Settings.DefaultFolderFilter

        Dim prsExt As New StringReader(My.Settings.ExtGroup)

        DataGridView1.DataSource = Nothing ' else Mono's grid loses a row when it rebinds
        ' Clearing first means the reread rows replace the old ones instead of being appended to
        ' them.
        DataSet1.Clear()
        DataSet1.ReadXml(prsExt)
        DataGridView1.DataSource = DataSet1.Tables(0)
        DataGridView1.Refresh()

        DataGridView1.Columns(0).DataPropertyName = "Name"
        DataGridView1.Columns(1).DataPropertyName = "Ext"
    End Sub


#End Region

#Region "Event Handlers"

    Private Sub chkFuzzyMatch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFuzzyMatch.CheckedChanged

        ' The tooltip is set again on every change, so hovering only shows it after the box has
        ' been toggled once.
        ToolTip1.SetToolTip(chkFuzzyMatch, "Check here if you want to fuzzy match file names, instead of exact match. Fuzzy Match takes more time though.")
    End Sub

    Private Sub tkThreshold_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tkThreshold.MouseHover


        ToolTip1.SetToolTip(tkThreshold, "When using fuzzy match for file names, threshold is the number of change we need to transform one file name to another. Obviously, the big the threshold, the fuzzy the match will be. ")

    End Sub

#End Region

    Private Sub DataGridView1_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles DataGridView1.UserDeletingRow
        ' Indexes 0 to 3 cover the first four rows, and cancelling keeps them.
        If (e.Row.Index <= 3) Then
            MessageBox.Show("You cannot delete the first four rows, nor you should leave them blank")
            e.Cancel = True
        End If
    End Sub
End Class
