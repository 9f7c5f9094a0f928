''' <summary>The Create/Edit File form: the virtual file's name and its text.</summary>
Public Class FileForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Callers read tbFilename and tbText after ShowDialog, and the edit path disables tbFilename
    ''' before showing the form.
    ''' </summary>
    Friend WithEvents tbFilename As New TextBox
    Friend WithEvents tbText As New TextBox
    Friend WithEvents btnOK As New Button
    Friend WithEvents btnCancel As New Button

    Public Sub New()
        ClientSize = New Size(400, 300)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False
        MinimizeBox = False
        tbFilename.SetBounds(12, 12, 376, 20)
        tbText.SetBounds(12, 40, 376, 212)
        tbText.Multiline = True
        tbText.ScrollBars = ScrollBars.Both
        btnOK.SetBounds(226, 264, 75, 24)
        btnOK.Text = "OK"
        ' Setting DialogResult on the buttons closes the form with that result from ShowDialog, so
        ' no click handlers are needed; Enter and Esc map to OK and Cancel below.
        btnOK.DialogResult = DialogResult.OK
        btnCancel.SetBounds(313, 264, 75, 24)
        btnCancel.Text = "Cancel"
        btnCancel.DialogResult = DialogResult.Cancel
        AcceptButton = btnOK
        CancelButton = btnCancel
        Controls.AddRange({tbFilename, tbText, btnOK, btnCancel})
    End Sub
End Class
