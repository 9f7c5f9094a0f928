Partial Class ExportDialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private WithEvents cancelFormButton As System.Windows.Forms.Button
    Private WithEvents exportLabel As System.Windows.Forms.Label
    Private WithEvents exportProgressBar As System.Windows.Forms.ProgressBar
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cancelFormButton = New System.Windows.Forms.Button
        Me.exportLabel = New System.Windows.Forms.Label
        Me.exportProgressBar = New System.Windows.Forms.ProgressBar
        Me.SuspendLayout()
        '
        'cancelFormButton
        '
        Me.cancelFormButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cancelFormButton.Location = New System.Drawing.Point(288, 112)
        Me.cancelFormButton.Name = "cancelFormButton"
        Me.cancelFormButton.Size = New System.Drawing.Size(75, 25)
        Me.cancelFormButton.TabIndex = 0
        Me.cancelFormButton.Text = "Cancel"
        '
        'exportLabel
        '
        Me.exportLabel.Location = New System.Drawing.Point(16, 24)
        Me.exportLabel.Name = "exportLabel"
        Me.exportLabel.Size = New System.Drawing.Size(352, 16)
        Me.exportLabel.TabIndex = 1
        '
        'exportProgressBar
        '
        Me.exportProgressBar.Location = New System.Drawing.Point(16, 48)
        Me.exportProgressBar.Name = "exportProgressBar"
        Me.exportProgressBar.Size = New System.Drawing.Size(352, 32)
        Me.exportProgressBar.TabIndex = 2
        '
        'ExportDialog
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(380, 151)
        Me.ControlBox = False
        Me.Controls.Add(Me.cancelFormButton)
        Me.Controls.Add(Me.exportLabel)
        Me.Controls.Add(Me.exportProgressBar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "ExportDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Export"
        Me.ResumeLayout(False)

    End Sub

End Class
