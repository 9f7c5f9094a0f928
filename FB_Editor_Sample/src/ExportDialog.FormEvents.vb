Partial Public Class ExportDialog
    ''' <summary>
    ''' Hooks the editor's progress to the dialog as it loads.
    ''' </summary>
    Private Sub ExportDialog_Load(ByVal sender As Object, ByVal e As EventArgs)
        AddHandler editor.ProgressorEvent, AddressOf editor_ProgressorEvent
    End Sub

    ''' <summary>
    ''' Runs the export once the dialog is on screen, so its progress shows and Cancel can be clicked.
    ''' </summary>
    Private Sub ExportDialog_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        StartExport()
    End Sub

    ''' <summary>
    ''' Mono closes a modal dialog as soon as the Cancel button sets DialogResult, before its click
    ''' handler runs: the dialog then stays (still hooked) until the export has stopped and
    ''' StartExport sets the result again.
    ''' </summary>
    Private Sub ExportDialog_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        If DialogResult = DialogResult.Cancel AndAlso Not processCancel Then
            e.Cancel = True
            Return
        End If
        RemoveHandler editor.ProgressorEvent, AddressOf editor_ProgressorEvent
    End Sub
End Class
