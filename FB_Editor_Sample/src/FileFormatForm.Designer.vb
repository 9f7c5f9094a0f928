Partial Class FileFormatForm

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    Friend WithEvents okButton As System.Windows.Forms.Button
    Friend WithEvents rb15 As System.Windows.Forms.RadioButton
    Friend WithEvents label1 As System.Windows.Forms.Label
    Friend WithEvents rb20 As System.Windows.Forms.RadioButton
    Friend WithEvents cancelFormButton As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.okButton = New System.Windows.Forms.Button()
        Me.rb15 = New System.Windows.Forms.RadioButton()
        Me.label1 = New System.Windows.Forms.Label()
        Me.rb20 = New System.Windows.Forms.RadioButton()
        Me.cancelFormButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'okButton
        '
        Me.okButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.okButton.Location = New System.Drawing.Point(24, 104)
        Me.okButton.Name = "okButton"
        Me.okButton.Size = New System.Drawing.Size(75, 25)
        Me.okButton.TabIndex = 0
        Me.okButton.Text = "OK"
        '
        'rb15
        '
        Me.rb15.Checked = True
        Me.rb15.Location = New System.Drawing.Point(72, 40)
        Me.rb15.Name = "rb15"
        Me.rb15.TabIndex = 3
        Me.rb15.TabStop = True
        Me.rb15.Text = "FBR15"
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(8, 8)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(193, 16)
        Me.label1.TabIndex = 2
        Me.label1.Text = "Please choose one of the file formats:"
        '
        'rb20
        '
        Me.rb20.Location = New System.Drawing.Point(72, 64)
        Me.rb20.Name = "rb20"
        Me.rb20.TabIndex = 4
        Me.rb20.Text = "FBR20"
        '
        'cancelFormButton
        '
        Me.cancelFormButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cancelFormButton.Location = New System.Drawing.Point(120, 104)
        Me.cancelFormButton.Name = "cancelFormButton"
        Me.cancelFormButton.Size = New System.Drawing.Size(75, 25)
        Me.cancelFormButton.TabIndex = 1
        Me.cancelFormButton.Text = "Cancel"
        '
        'FileFormatForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(216, 141)
        Me.Controls.Add(Me.okButton)
        Me.Controls.Add(Me.rb15)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.rb20)
        Me.Controls.Add(Me.cancelFormButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FileFormatForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FB File Format"
        Me.ResumeLayout(False)

    End Sub

End Class
