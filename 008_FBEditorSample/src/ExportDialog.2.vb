Partial Public Class ExportDialog
    ''' <summary>
    ''' Hooks the editor's progress to the dialog and runs the export as the dialog loads.
    ''' </summary>
    Private Sub ExportDialog_Load(ByVal sender As Object, ByVal e As EventArgs)
        AddHandler editor.ProgressorEvent, AddressOf editor_ProgressorEvent
        StartExport()
    End Sub

    Private Sub ExportDialog_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        RemoveHandler editor.ProgressorEvent, AddressOf editor_ProgressorEvent
    End Sub
End Class
