<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FlashExportOptionsForm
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

    Friend WithEvents chkScaleMode As System.Windows.Forms.CheckBox
    Friend WithEvents cbToolbarPosition As System.Windows.Forms.ComboBox
    Friend WithEvents label5 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents groupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkKeepAspectRatio As System.Windows.Forms.CheckBox
    Friend WithEvents nudHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents label2 As System.Windows.Forms.Label
    Friend WithEvents label1 As System.Windows.Forms.Label
    Friend WithEvents nudWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents rbPixels As System.Windows.Forms.RadioButton
    Friend WithEvents rbPercent As System.Windows.Forms.RadioButton
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents groupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lbBitsCount As System.Windows.Forms.ListBox
    Friend WithEvents label4 As System.Windows.Forms.Label
    Friend WithEvents nudCompressLevel As System.Windows.Forms.NumericUpDown
    Friend WithEvents label3 As System.Windows.Forms.Label
    Friend WithEvents nudJpegQuality As System.Windows.Forms.NumericUpDown
    Friend WithEvents rbLossless As System.Windows.Forms.RadioButton
    Friend WithEvents rbLossy As System.Windows.Forms.RadioButton
    Friend WithEvents chkShowCursor As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowFBLogo As System.Windows.Forms.CheckBox
    Friend WithEvents chkSingleSwf As System.Windows.Forms.CheckBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkScaleMode = New System.Windows.Forms.CheckBox()
        Me.cbToolbarPosition = New System.Windows.Forms.ComboBox()
        Me.label5 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.groupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkKeepAspectRatio = New System.Windows.Forms.CheckBox()
        Me.nudHeight = New System.Windows.Forms.NumericUpDown()
        Me.label2 = New System.Windows.Forms.Label()
        Me.label1 = New System.Windows.Forms.Label()
        Me.nudWidth = New System.Windows.Forms.NumericUpDown()
        Me.rbPixels = New System.Windows.Forms.RadioButton()
        Me.rbPercent = New System.Windows.Forms.RadioButton()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.groupBox1 = New System.Windows.Forms.GroupBox()
        Me.lbBitsCount = New System.Windows.Forms.ListBox()
        Me.label4 = New System.Windows.Forms.Label()
        Me.nudCompressLevel = New System.Windows.Forms.NumericUpDown()
        Me.label3 = New System.Windows.Forms.Label()
        Me.nudJpegQuality = New System.Windows.Forms.NumericUpDown()
        Me.rbLossless = New System.Windows.Forms.RadioButton()
        Me.rbLossy = New System.Windows.Forms.RadioButton()
        Me.chkShowCursor = New System.Windows.Forms.CheckBox()
        Me.chkShowFBLogo = New System.Windows.Forms.CheckBox()
        Me.chkSingleSwf = New System.Windows.Forms.CheckBox()
        Me.groupBox2.SuspendLayout()
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupBox1.SuspendLayout()
        CType(Me.nudCompressLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudJpegQuality, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.chkScaleMode.Location = New System.Drawing.Point(271, 175)
        Me.chkScaleMode.Name = "chkScaleMode"
        Me.chkScaleMode.Size = New System.Drawing.Size(216, 24)
        Me.chkScaleMode.TabIndex = 6
        Me.chkScaleMode.Text = "'Show All' scale mode"
        Me.cbToolbarPosition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbToolbarPosition.Items.AddRange(New Object() {"Top", "Bottom"})
        Me.cbToolbarPosition.Location = New System.Drawing.Point(375, 151)
        Me.cbToolbarPosition.Name = "cbToolbarPosition"
        Me.cbToolbarPosition.Size = New System.Drawing.Size(136, 21)
        Me.cbToolbarPosition.TabIndex = 5
        Me.label5.Location = New System.Drawing.Point(271, 151)
        Me.label5.Name = "label5"
        Me.label5.TabIndex = 4
        Me.label5.Text = "Toolbar position:"
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(439, 295)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.groupBox2.Controls.Add(Me.chkKeepAspectRatio)
        Me.groupBox2.Controls.Add(Me.nudHeight)
        Me.groupBox2.Controls.Add(Me.label2)
        Me.groupBox2.Controls.Add(Me.label1)
        Me.groupBox2.Controls.Add(Me.nudWidth)
        Me.groupBox2.Controls.Add(Me.rbPixels)
        Me.groupBox2.Controls.Add(Me.rbPercent)
        Me.groupBox2.Location = New System.Drawing.Point(271, 15)
        Me.groupBox2.Name = "groupBox2"
        Me.groupBox2.Size = New System.Drawing.Size(240, 120)
        Me.groupBox2.TabIndex = 3
        Me.groupBox2.TabStop = False
        Me.groupBox2.Text = "Output size"
        Me.chkKeepAspectRatio.Location = New System.Drawing.Point(16, 88)
        Me.chkKeepAspectRatio.Name = "chkKeepAspectRatio"
        Me.chkKeepAspectRatio.Size = New System.Drawing.Size(216, 24)
        Me.chkKeepAspectRatio.TabIndex = 2
        Me.chkKeepAspectRatio.Text = "Keep Aspect Ratio"
        Me.nudHeight.Location = New System.Drawing.Point(152, 60)
        Me.nudHeight.Name = "nudHeight"
        Me.nudHeight.Size = New System.Drawing.Size(80, 20)
        Me.nudHeight.TabIndex = 6
        Me.nudHeight.Value = New Decimal(New Integer() {100, 0, 0, 0})
        Me.label2.Location = New System.Drawing.Point(96, 61)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(48, 23)
        Me.label2.TabIndex = 5
        Me.label2.Text = "Height:"
        Me.label1.Location = New System.Drawing.Point(96, 29)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(48, 23)
        Me.label1.TabIndex = 3
        Me.label1.Text = "Width:"
        Me.nudWidth.Location = New System.Drawing.Point(152, 28)
        Me.nudWidth.Name = "nudWidth"
        Me.nudWidth.Size = New System.Drawing.Size(80, 20)
        Me.nudWidth.TabIndex = 4
        Me.nudWidth.Value = New Decimal(New Integer() {100, 0, 0, 0})
        Me.rbPixels.Location = New System.Drawing.Point(16, 56)
        Me.rbPixels.Name = "rbPixels"
        Me.rbPixels.Size = New System.Drawing.Size(56, 24)
        Me.rbPixels.TabIndex = 1
        Me.rbPixels.Text = "Pixels"
        Me.rbPercent.Checked = True
        Me.rbPercent.Location = New System.Drawing.Point(16, 24)
        Me.rbPercent.Name = "rbPercent"
        Me.rbPercent.Size = New System.Drawing.Size(56, 24)
        Me.rbPercent.TabIndex = 0
        Me.rbPercent.TabStop = True
        Me.rbPercent.Text = "%"
        Me.btnOk.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOk.Location = New System.Drawing.Point(343, 295)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.TabIndex = 0
        Me.btnOk.Text = "OK"
        Me.groupBox1.Controls.Add(Me.lbBitsCount)
        Me.groupBox1.Controls.Add(Me.label4)
        Me.groupBox1.Controls.Add(Me.nudCompressLevel)
        Me.groupBox1.Controls.Add(Me.label3)
        Me.groupBox1.Controls.Add(Me.nudJpegQuality)
        Me.groupBox1.Controls.Add(Me.rbLossless)
        Me.groupBox1.Controls.Add(Me.rbLossy)
        Me.groupBox1.Location = New System.Drawing.Point(15, 15)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(232, 184)
        Me.groupBox1.TabIndex = 2
        Me.groupBox1.TabStop = False
        Me.groupBox1.Text = "Compression"
        Me.lbBitsCount.Location = New System.Drawing.Point(152, 120)
        Me.lbBitsCount.Name = "lbBitsCount"
        Me.lbBitsCount.Size = New System.Drawing.Size(56, 56)
        Me.lbBitsCount.TabIndex = 6
        Me.label4.Location = New System.Drawing.Point(16, 120)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(128, 23)
        Me.label4.TabIndex = 5
        Me.label4.Text = "Bits count:"
        Me.nudCompressLevel.Location = New System.Drawing.Point(152, 88)
        Me.nudCompressLevel.Maximum = New Decimal(New Integer() {9, 0, 0, 0})
        Me.nudCompressLevel.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudCompressLevel.Name = "nudCompressLevel"
        Me.nudCompressLevel.Size = New System.Drawing.Size(64, 20)
        Me.nudCompressLevel.TabIndex = 4
        Me.nudCompressLevel.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.label3.Location = New System.Drawing.Point(16, 88)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(128, 23)
        Me.label3.TabIndex = 3
        Me.label3.Text = "Compress level:"
        Me.nudJpegQuality.Location = New System.Drawing.Point(152, 56)
        Me.nudJpegQuality.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudJpegQuality.Name = "nudJpegQuality"
        Me.nudJpegQuality.Size = New System.Drawing.Size(64, 20)
        Me.nudJpegQuality.TabIndex = 2
        Me.nudJpegQuality.Value = New Decimal(New Integer() {50, 0, 0, 0})
        Me.rbLossless.Checked = True
        Me.rbLossless.Location = New System.Drawing.Point(16, 24)
        Me.rbLossless.Name = "rbLossless"
        Me.rbLossless.TabIndex = 0
        Me.rbLossless.TabStop = True
        Me.rbLossless.Text = "Lossless output"
        Me.rbLossy.Location = New System.Drawing.Point(16, 56)
        Me.rbLossy.Name = "rbLossy"
        Me.rbLossy.TabIndex = 1
        Me.rbLossy.Text = "Lossy (JPEG) "
        Me.chkShowCursor.Location = New System.Drawing.Point(23, 247)
        Me.chkShowCursor.Name = "chkShowCursor"
        Me.chkShowCursor.Size = New System.Drawing.Size(208, 24)
        Me.chkShowCursor.TabIndex = 8
        Me.chkShowCursor.Text = "Show cursor"
        Me.chkShowFBLogo.Location = New System.Drawing.Point(271, 247)
        Me.chkShowFBLogo.Name = "chkShowFBLogo"
        Me.chkShowFBLogo.Size = New System.Drawing.Size(216, 24)
        Me.chkShowFBLogo.TabIndex = 9
        Me.chkShowFBLogo.Text = "Show FB Logo"
        Me.chkSingleSwf.Location = New System.Drawing.Point(23, 215)
        Me.chkSingleSwf.Name = "chkSingleSwf"
        Me.chkSingleSwf.Size = New System.Drawing.Size(448, 24)
        Me.chkSingleSwf.TabIndex = 7
        Me.chkSingleSwf.Text = "Generate single swf file containing both toolbar and the movie"
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(528, 333)
        Me.Controls.Add(Me.chkScaleMode)
        Me.Controls.Add(Me.cbToolbarPosition)
        Me.Controls.Add(Me.label5)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.groupBox2)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.groupBox1)
        Me.Controls.Add(Me.chkShowCursor)
        Me.Controls.Add(Me.chkShowFBLogo)
        Me.Controls.Add(Me.chkSingleSwf)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FlashExportOptionsForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Flash Export Options"
        Me.groupBox2.ResumeLayout(False)
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupBox1.ResumeLayout(False)
        CType(Me.nudCompressLevel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudJpegQuality, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub
End Class
