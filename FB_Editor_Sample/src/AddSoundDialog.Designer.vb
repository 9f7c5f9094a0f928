Partial Public Class AddSoundDialog
    Inherits System.Windows.Forms.Form

    Friend WithEvents playButton As System.Windows.Forms.Button
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents insertButton As System.Windows.Forms.Button
    Friend WithEvents loopCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents soundFileNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents label1 As System.Windows.Forms.Label
    Friend WithEvents openSoundFileButton As System.Windows.Forms.Button
    Friend WithEvents cancelFormButton As System.Windows.Forms.Button
    Friend WithEvents openFileDialog As System.Windows.Forms.OpenFileDialog
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.playButton = New System.Windows.Forms.Button
        Me.cancelFormButton = New System.Windows.Forms.Button
        Me.insertButton = New System.Windows.Forms.Button
        Me.loopCheckBox = New System.Windows.Forms.CheckBox
        Me.soundFileNameTextBox = New System.Windows.Forms.TextBox
        Me.label1 = New System.Windows.Forms.Label
        Me.openSoundFileButton = New System.Windows.Forms.Button
        Me.openFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.SuspendLayout()
        '
        'playButton
        '
        Me.playButton.Location = New System.Drawing.Point(200, 55)
        Me.playButton.Name = "playButton"
        Me.playButton.Size = New System.Drawing.Size(75, 25)
        Me.playButton.TabIndex = 6
        Me.playButton.Text = "Play"
        '
        'cancelFormButton
        '
        Me.cancelFormButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cancelFormButton.Location = New System.Drawing.Point(200, 111)
        Me.cancelFormButton.Name = "cancelFormButton"
        Me.cancelFormButton.Size = New System.Drawing.Size(75, 25)
        Me.cancelFormButton.TabIndex = 1
        Me.cancelFormButton.Text = "Cancel"
        '
        'insertButton
        '
        Me.insertButton.Enabled = False
        Me.insertButton.Location = New System.Drawing.Point(104, 111)
        Me.insertButton.Name = "insertButton"
        Me.insertButton.Size = New System.Drawing.Size(75, 25)
        Me.insertButton.TabIndex = 0
        Me.insertButton.Text = "Insert"
        '
        'loopCheckBox
        '
        Me.loopCheckBox.Location = New System.Drawing.Point(24, 63)
        Me.loopCheckBox.Name = "loopCheckBox"
        Me.loopCheckBox.Size = New System.Drawing.Size(93, 17)
        Me.loopCheckBox.TabIndex = 5
        Me.loopCheckBox.Text = "Auto repeat"
        '
        'soundFileNameTextBox
        '
        Me.soundFileNameTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.soundFileNameTextBox.Location = New System.Drawing.Point(16, 31)
        Me.soundFileNameTextBox.Name = "soundFileNameTextBox"
        Me.soundFileNameTextBox.Size = New System.Drawing.Size(222, 20)
        Me.soundFileNameTextBox.TabIndex = 3
        Me.soundFileNameTextBox.Text = ""
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(16, 15)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(55, 16)
        Me.label1.TabIndex = 2
        Me.label1.Text = "Sound file"
        '
        'openSoundFileButton
        '
        Me.openSoundFileButton.Location = New System.Drawing.Point(246, 31)
        Me.openSoundFileButton.Name = "openSoundFileButton"
        Me.openSoundFileButton.Size = New System.Drawing.Size(29, 20)
        Me.openSoundFileButton.TabIndex = 4
        Me.openSoundFileButton.Text = "..."
        '
        'openFileDialog
        '
        Me.openFileDialog.Filter = "Sound files(*.wav,*.mp3)|*.wav;*.mp3"
        '
        'AddSoundDialog
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(290, 151)
        Me.Controls.Add(Me.playButton)
        Me.Controls.Add(Me.cancelFormButton)
        Me.Controls.Add(Me.insertButton)
        Me.Controls.Add(Me.loopCheckBox)
        Me.Controls.Add(Me.soundFileNameTextBox)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.openSoundFileButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddSoundDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add Sound"
        Me.ResumeLayout(False)

    End Sub

End Class
