<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddTextBoxDialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents opacityLabel As System.Windows.Forms.Label
    Friend WithEvents label5 As System.Windows.Forms.Label
    Friend WithEvents fontNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents textBoxText As System.Windows.Forms.TextBox
    Friend WithEvents opacityTrackBar As System.Windows.Forms.TrackBar
    Friend WithEvents groupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents label3 As System.Windows.Forms.Label
    Friend WithEvents label4 As System.Windows.Forms.Label
    Friend WithEvents label2 As System.Windows.Forms.Label
    Friend WithEvents label1 As System.Windows.Forms.Label
    Friend WithEvents heightMaskedTextBox As System.Windows.Forms.TextBox
    Friend WithEvents widthMaskedTextBox As System.Windows.Forms.TextBox
    Friend WithEvents topPositionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents leftPositionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents groupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents secondsLabel As System.Windows.Forms.Label
    Friend WithEvents showDuringLabel As System.Windows.Forms.Label
    Friend WithEvents showDurationNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents pauseCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents fontChooseButton As System.Windows.Forms.Button
    Friend WithEvents insertButton As System.Windows.Forms.Button
    Friend WithEvents cancelFormButton As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.fontDialog = New System.Windows.Forms.FontDialog
        Me.FbTrackControl = New FB_Editor_Sample.fbTrackControl
        Me.opacityLabel = New System.Windows.Forms.Label
        Me.label5 = New System.Windows.Forms.Label
        Me.fontNameTextBox = New System.Windows.Forms.TextBox
        Me.textBoxText = New System.Windows.Forms.TextBox
        Me.opacityTrackBar = New System.Windows.Forms.TrackBar
        Me.groupBox2 = New System.Windows.Forms.GroupBox
        Me.label3 = New System.Windows.Forms.Label
        Me.label4 = New System.Windows.Forms.Label
        Me.label2 = New System.Windows.Forms.Label
        Me.label1 = New System.Windows.Forms.Label
        Me.heightMaskedTextBox = New System.Windows.Forms.TextBox
        Me.widthMaskedTextBox = New System.Windows.Forms.TextBox
        Me.topPositionTextBox = New System.Windows.Forms.TextBox
        Me.leftPositionTextBox = New System.Windows.Forms.TextBox
        Me.groupBox1 = New System.Windows.Forms.GroupBox
        Me.secondsLabel = New System.Windows.Forms.Label
        Me.showDuringLabel = New System.Windows.Forms.Label
        Me.showDurationNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.pauseCheckBox = New System.Windows.Forms.CheckBox
        Me.fontChooseButton = New System.Windows.Forms.Button
        Me.insertButton = New System.Windows.Forms.Button
        Me.cancelFormButton = New System.Windows.Forms.Button
        CType(Me.opacityTrackBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupBox2.SuspendLayout()
        Me.groupBox1.SuspendLayout()
        CType(Me.showDurationNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FbTrackControl
        '
        Me.FbTrackControl.FrameCount = 11
        Me.FbTrackControl.Location = New System.Drawing.Point(8, 16)
        Me.FbTrackControl.MovieRate = 0
        Me.FbTrackControl.Name = "FbTrackControl"
        Me.FbTrackControl.SelectedFrame = 0
        Me.FbTrackControl.Size = New System.Drawing.Size(464, 40)
        Me.FbTrackControl.TabIndex = 2
        '
        'opacityLabel
        '
        Me.opacityLabel.AutoSize = True
        Me.opacityLabel.Location = New System.Drawing.Point(408, 288)
        Me.opacityLabel.Name = "opacityLabel"
        Me.opacityLabel.Size = New System.Drawing.Size(33, 16)
        Me.opacityLabel.TabIndex = 10
        Me.opacityLabel.Text = "100%"
        '
        'label5
        '
        Me.label5.AutoSize = True
        Me.label5.Location = New System.Drawing.Point(232, 288)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(43, 16)
        Me.label5.TabIndex = 8
        Me.label5.Text = "Opacity"
        '
        'fontNameTextBox
        '
        Me.fontNameTextBox.Location = New System.Drawing.Point(16, 64)
        Me.fontNameTextBox.Name = "fontNameTextBox"
        Me.fontNameTextBox.Size = New System.Drawing.Size(416, 20)
        Me.fontNameTextBox.TabIndex = 3
        Me.fontNameTextBox.Text = ""
        '
        'textBoxText
        '
        Me.textBoxText.Location = New System.Drawing.Point(16, 88)
        Me.textBoxText.Multiline = True
        Me.textBoxText.Name = "textBoxText"
        Me.textBoxText.Size = New System.Drawing.Size(448, 88)
        Me.textBoxText.TabIndex = 5
        Me.textBoxText.Text = "Enter your text here"
        '
        'opacityTrackBar
        '
        Me.opacityTrackBar.Location = New System.Drawing.Point(280, 280)
        Me.opacityTrackBar.Maximum = 100
        Me.opacityTrackBar.Name = "opacityTrackBar"
        Me.opacityTrackBar.Size = New System.Drawing.Size(127, 42)
        Me.opacityTrackBar.TabIndex = 9
        Me.opacityTrackBar.TickStyle = System.Windows.Forms.TickStyle.None
        Me.opacityTrackBar.Value = 99
        '
        'groupBox2
        '
        Me.groupBox2.Controls.Add(Me.label3)
        Me.groupBox2.Controls.Add(Me.label4)
        Me.groupBox2.Controls.Add(Me.label2)
        Me.groupBox2.Controls.Add(Me.label1)
        Me.groupBox2.Controls.Add(Me.heightMaskedTextBox)
        Me.groupBox2.Controls.Add(Me.widthMaskedTextBox)
        Me.groupBox2.Controls.Add(Me.topPositionTextBox)
        Me.groupBox2.Controls.Add(Me.leftPositionTextBox)
        Me.groupBox2.Location = New System.Drawing.Point(16, 280)
        Me.groupBox2.Name = "groupBox2"
        Me.groupBox2.Size = New System.Drawing.Size(200, 76)
        Me.groupBox2.TabIndex = 7
        Me.groupBox2.TabStop = False
        Me.groupBox2.Text = "Show position"
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Location = New System.Drawing.Point(87, 46)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(37, 16)
        Me.label3.TabIndex = 6
        Me.label3.Text = "Height"
        '
        'label4
        '
        Me.label4.AutoSize = True
        Me.label4.Location = New System.Drawing.Point(9, 46)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(33, 16)
        Me.label4.TabIndex = 4
        Me.label4.Text = "Width"
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Location = New System.Drawing.Point(87, 22)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(24, 16)
        Me.label2.TabIndex = 2
        Me.label2.Text = "Top"
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(9, 22)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(23, 16)
        Me.label1.TabIndex = 0
        Me.label1.Text = "Left"
        '
        'heightMaskedTextBox
        '
        Me.heightMaskedTextBox.Location = New System.Drawing.Point(139, 43)
        Me.heightMaskedTextBox.Name = "heightMaskedTextBox"
        Me.heightMaskedTextBox.Size = New System.Drawing.Size(40, 20)
        Me.heightMaskedTextBox.TabIndex = 7
        Me.heightMaskedTextBox.Text = "100"
        '
        'widthMaskedTextBox
        '
        Me.widthMaskedTextBox.Location = New System.Drawing.Point(41, 43)
        Me.widthMaskedTextBox.Name = "widthMaskedTextBox"
        Me.widthMaskedTextBox.Size = New System.Drawing.Size(40, 20)
        Me.widthMaskedTextBox.TabIndex = 5
        Me.widthMaskedTextBox.Text = "100"
        '
        'topPositionTextBox
        '
        Me.topPositionTextBox.Location = New System.Drawing.Point(139, 19)
        Me.topPositionTextBox.Name = "topPositionTextBox"
        Me.topPositionTextBox.Size = New System.Drawing.Size(40, 20)
        Me.topPositionTextBox.TabIndex = 3
        Me.topPositionTextBox.Text = "0"
        '
        'leftPositionTextBox
        '
        Me.leftPositionTextBox.Location = New System.Drawing.Point(41, 17)
        Me.leftPositionTextBox.Name = "leftPositionTextBox"
        Me.leftPositionTextBox.Size = New System.Drawing.Size(40, 20)
        Me.leftPositionTextBox.TabIndex = 1
        Me.leftPositionTextBox.Text = "0"
        '
        'groupBox1
        '
        Me.groupBox1.Controls.Add(Me.secondsLabel)
        Me.groupBox1.Controls.Add(Me.showDuringLabel)
        Me.groupBox1.Controls.Add(Me.showDurationNumericUpDown)
        Me.groupBox1.Controls.Add(Me.pauseCheckBox)
        Me.groupBox1.Location = New System.Drawing.Point(16, 192)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(448, 71)
        Me.groupBox1.TabIndex = 6
        Me.groupBox1.TabStop = False
        Me.groupBox1.Text = "Duration"
        '
        'secondsLabel
        '
        Me.secondsLabel.AutoSize = True
        Me.secondsLabel.Location = New System.Drawing.Point(147, 47)
        Me.secondsLabel.Name = "secondsLabel"
        Me.secondsLabel.Size = New System.Drawing.Size(46, 16)
        Me.secondsLabel.TabIndex = 3
        Me.secondsLabel.Text = "seconds"
        '
        'showDuringLabel
        '
        Me.showDuringLabel.AutoSize = True
        Me.showDuringLabel.Location = New System.Drawing.Point(12, 47)
        Me.showDuringLabel.Name = "showDuringLabel"
        Me.showDuringLabel.Size = New System.Drawing.Size(58, 16)
        Me.showDuringLabel.TabIndex = 1
        Me.showDuringLabel.Text = "Display for"
        '
        'showDurationNumericUpDown
        '
        Me.showDurationNumericUpDown.DecimalPlaces = 1
        Me.showDurationNumericUpDown.Location = New System.Drawing.Point(84, 45)
        Me.showDurationNumericUpDown.Name = "showDurationNumericUpDown"
        Me.showDurationNumericUpDown.Size = New System.Drawing.Size(57, 20)
        Me.showDurationNumericUpDown.TabIndex = 2
        '
        'pauseCheckBox
        '
        Me.pauseCheckBox.Location = New System.Drawing.Point(6, 19)
        Me.pauseCheckBox.Name = "pauseCheckBox"
        Me.pauseCheckBox.Size = New System.Drawing.Size(178, 17)
        Me.pauseCheckBox.TabIndex = 0
        Me.pauseCheckBox.Text = "Pause till mouse clicked"
        '
        'fontChooseButton
        '
        Me.fontChooseButton.Location = New System.Drawing.Point(440, 64)
        Me.fontChooseButton.Name = "fontChooseButton"
        Me.fontChooseButton.Size = New System.Drawing.Size(26, 21)
        Me.fontChooseButton.TabIndex = 4
        Me.fontChooseButton.Text = "..."
        '
        'insertButton
        '
        Me.insertButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.insertButton.Location = New System.Drawing.Point(296, 376)
        Me.insertButton.Name = "insertButton"
        Me.insertButton.TabIndex = 0
        Me.insertButton.Text = "Insert"
        '
        'cancelFormButton
        '
        Me.cancelFormButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cancelFormButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cancelFormButton.Location = New System.Drawing.Point(392, 376)
        Me.cancelFormButton.Name = "cancelFormButton"
        Me.cancelFormButton.TabIndex = 1
        Me.cancelFormButton.Text = "Cancel"
        '
        'AddTextBoxDialog
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(482, 407)
        Me.Controls.Add(Me.opacityLabel)
        Me.Controls.Add(Me.label5)
        Me.Controls.Add(Me.fontNameTextBox)
        Me.Controls.Add(Me.textBoxText)
        Me.Controls.Add(Me.opacityTrackBar)
        Me.Controls.Add(Me.groupBox2)
        Me.Controls.Add(Me.groupBox1)
        Me.Controls.Add(Me.fontChooseButton)
        Me.Controls.Add(Me.insertButton)
        Me.Controls.Add(Me.cancelFormButton)
        Me.Controls.Add(Me.FbTrackControl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddTextBoxDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Insert Textbox at"
        CType(Me.opacityTrackBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupBox2.ResumeLayout(False)
        Me.groupBox1.ResumeLayout(False)
        CType(Me.showDurationNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents fontDialog As System.Windows.Forms.FontDialog
    Friend WithEvents FbTrackControl As fbTrackControl
End Class
