Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Starts the main form through Sub Main's own CreateMainForm, on the sample store of stubs/.
Module Helpers

    Public ReadOnly Settings As Global.AttachmentExplorer.My.MySettings = Global.AttachmentExplorer.My.MySettings.Default

    Function Start(Optional ByVal resetSettings As Boolean = True) As AttachmentExplorer
        Environment.SetEnvironmentVariable("OUTLOOK_STORE", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/SampleStore"))
        If resetSettings Then Settings.Reset()
        Dim frm = CreateMainForm()
        frm.Show()
        Return frm
    End Function

    Function Search(ByVal frm As AttachmentExplorer, Optional ByVal keyword As String = "") As String()
        frm.txtSearch.Text = keyword
        frm.ToolStripBtnRefresh.PerformClick()
        Return Names(frm.FileListView)
    End Function

    Function Names(ByVal list As ListView, Optional ByVal column As Integer = 0) As String()
        Return list.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(column).Text).ToArray()
    End Function

    ' Calls a control's protected On<Event>, as a user's click or hover would.
    Sub Raise(ByVal control As Control, ByVal method As String, ByVal e As EventArgs)
        control.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {e.GetType()}, Nothing).Invoke(control, {e})
    End Sub

    ' Runs handle on the next modal dialog, from inside its message loop, then closes the dialog.
    Sub OnDialog(ByVal handle As Action(Of Form))
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim dialog = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal)
                                   If dialog Is Nothing Then Return
                                   timer.Dispose()
                                   Try
                                       handle(dialog)
                                   Finally
                                       If dialog.Visible Then dialog.Close()
                                   End Try
                               End Sub
        timer.Start()
    End Sub

    ' The text of the mail windows that are open, closing them.
    Function TakeMailWindows() As String()
        Dim windows = Application.OpenForms.Cast(Of Form).Where(Function(f) f.Text = "Mail").ToArray()
        Dim texts = windows.Select(Function(f) f.Controls(0).Text).ToArray()
        For Each window In windows
            window.Close()
        Next
        Return texts
    End Function

End Module
