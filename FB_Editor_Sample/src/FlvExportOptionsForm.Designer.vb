<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FlvExportOptionsForm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.groupBox2 = New System.Windows.Forms.GroupBox
        Me.chkKeepAspectRatio = New System.Windows.Forms.CheckBox
        Me.nudHeight = New System.Windows.Forms.NumericUpDown
        Me.label2 = New System.Windows.Forms.Label
        Me.label1 = New System.Windows.Forms.Label
        Me.nudWidth = New System.Windows.Forms.NumericUpDown
        Me.rbPixels = New System.Windows.Forms.RadioButton
        Me.rbPercent = New System.Windows.Forms.RadioButton
        Me.groupBox3 = New System.Windows.Forms.GroupBox
        Me.chkUseLibavcodec = New System.Windows.Forms.CheckBox
        Me.chkUseBestFormat = New System.Windows.Forms.CheckBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.groupBox1 = New System.Windows.Forms.GroupBox
        Me.nudFLVBitrate = New System.Windows.Forms.NumericUpDown
        Me.label4 = New System.Windows.Forms.Label
        Me.nudFrameRateCustom = New System.Windows.Forms.NumericUpDown
        Me.label3 = New System.Windows.Forms.Label
        Me.nudKeyFrameRate = New System.Windows.Forms.NumericUpDown
        Me.label7 = New System.Windows.Forms.Label
        Me.label6 = New System.Windows.Forms.Label
        Me.nudQuality = New System.Windows.Forms.NumericUpDown
        Me.chkUseQMinQMax = New System.Windows.Forms.CheckBox
        Me.nudQMax = New System.Windows.Forms.NumericUpDown
        Me.lblQMax = New System.Windows.Forms.Label
        Me.nudQMin = New System.Windows.Forms.NumericUpDown
        Me.lblQMin = New System.Windows.Forms.Label
        Me.btnOk = New System.Windows.Forms.Button
        Me.groupBox2.SuspendLayout()
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupBox3.SuspendLayout()
        Me.groupBox1.SuspendLayout()
        CType(Me.nudFLVBitrate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudFrameRateCustom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudKeyFrameRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudQuality, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudQMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudQMin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'groupBox2
        '
        Me.groupBox2.Controls.Add(Me.chkKeepAspectRatio)
        Me.groupBox2.Controls.Add(Me.nudHeight)
        Me.groupBox2.Controls.Add(Me.label2)
        Me.groupBox2.Controls.Add(Me.label1)
        Me.groupBox2.Controls.Add(Me.nudWidth)
        Me.groupBox2.Controls.Add(Me.rbPixels)
        Me.groupBox2.Controls.Add(Me.rbPercent)
        Me.groupBox2.Location = New System.Drawing.Point(252, 12)
        Me.groupBox2.Name = "groupBox2"
        Me.groupBox2.Size = New System.Drawing.Size(240, 120)
        Me.groupBox2.TabIndex = 3
        Me.groupBox2.TabStop = False
        Me.groupBox2.Text = "Output size"
        '
        'chkKeepAspectRatio
        '
        Me.chkKeepAspectRatio.Location = New System.Drawing.Point(16, 88)
        Me.chkKeepAspectRatio.Name = "chkKeepAspectRatio"
        Me.chkKeepAspectRatio.Size = New System.Drawing.Size(216, 24)
        Me.chkKeepAspectRatio.TabIndex = 2
        Me.chkKeepAspectRatio.Text = "Keep Aspect Ratio"
        '
        'nudHeight
        '
        Me.nudHeight.Location = New System.Drawing.Point(152, 64)
        Me.nudHeight.Name = "nudHeight"
        Me.nudHeight.Size = New System.Drawing.Size(80, 20)
        Me.nudHeight.TabIndex = 6
        Me.nudHeight.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'label2
        '
        Me.label2.Location = New System.Drawing.Point(96, 64)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(48, 23)
        Me.label2.TabIndex = 5
        Me.label2.Text = "Height:"
        '
        'label1
        '
        Me.label1.Location = New System.Drawing.Point(96, 32)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(48, 23)
        Me.label1.TabIndex = 3
        Me.label1.Text = "Width:"
        '
        'nudWidth
        '
        Me.nudWidth.Location = New System.Drawing.Point(152, 32)
        Me.nudWidth.Name = "nudWidth"
        Me.nudWidth.Size = New System.Drawing.Size(80, 20)
        Me.nudWidth.TabIndex = 4
        Me.nudWidth.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'rbPixels
        '
        Me.rbPixels.Location = New System.Drawing.Point(16, 56)
        Me.rbPixels.Name = "rbPixels"
        Me.rbPixels.Size = New System.Drawing.Size(56, 24)
        Me.rbPixels.TabIndex = 1
        Me.rbPixels.Text = "Pixels"
        '
        'rbPercent
        '
        Me.rbPercent.Checked = True
        Me.rbPercent.Location = New System.Drawing.Point(16, 24)
        Me.rbPercent.Name = "rbPercent"
        Me.rbPercent.Size = New System.Drawing.Size(56, 24)
        Me.rbPercent.TabIndex = 0
        Me.rbPercent.TabStop = True
        Me.rbPercent.Text = "%"
        '
        'groupBox3
        '
        Me.groupBox3.Controls.Add(Me.chkUseLibavcodec)
        Me.groupBox3.Controls.Add(Me.chkUseBestFormat)
        Me.groupBox3.Location = New System.Drawing.Point(252, 140)
        Me.groupBox3.Name = "groupBox3"
        Me.groupBox3.Size = New System.Drawing.Size(200, 96)
        Me.groupBox3.TabIndex = 4
        Me.groupBox3.TabStop = False
        Me.groupBox3.Text = "FLV Format"
        '
        'chkUseLibavcodec
        '
        Me.chkUseLibavcodec.Location = New System.Drawing.Point(16, 56)
        Me.chkUseLibavcodec.Name = "chkUseLibavcodec"
        Me.chkUseLibavcodec.Size = New System.Drawing.Size(160, 24)
        Me.chkUseLibavcodec.TabIndex = 1
        Me.chkUseLibavcodec.Text = "UseLibavcodec"
        '
        'chkUseBestFormat
        '
        Me.chkUseBestFormat.Location = New System.Drawing.Point(16, 24)
        Me.chkUseBestFormat.Name = "chkUseBestFormat"
        Me.chkUseBestFormat.Size = New System.Drawing.Size(160, 24)
        Me.chkUseBestFormat.TabIndex = 0
        Me.chkUseBestFormat.Text = "UseBestFormat"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(412, 268)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        '
        'groupBox1
        '
        Me.groupBox1.Controls.Add(Me.nudFLVBitrate)
        Me.groupBox1.Controls.Add(Me.label4)
        Me.groupBox1.Controls.Add(Me.nudFrameRateCustom)
        Me.groupBox1.Controls.Add(Me.label3)
        Me.groupBox1.Controls.Add(Me.nudKeyFrameRate)
        Me.groupBox1.Controls.Add(Me.label7)
        Me.groupBox1.Controls.Add(Me.label6)
        Me.groupBox1.Controls.Add(Me.nudQuality)
        Me.groupBox1.Controls.Add(Me.chkUseQMinQMax)
        Me.groupBox1.Controls.Add(Me.nudQMax)
        Me.groupBox1.Controls.Add(Me.lblQMax)
        Me.groupBox1.Controls.Add(Me.nudQMin)
        Me.groupBox1.Controls.Add(Me.lblQMin)
        Me.groupBox1.Location = New System.Drawing.Point(12, 12)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(224, 224)
        Me.groupBox1.TabIndex = 2
        Me.groupBox1.TabStop = False
        Me.groupBox1.Text = "Quality"
        '
        'nudFLVBitrate
        '
        Me.nudFLVBitrate.Location = New System.Drawing.Point(152, 96)
        Me.nudFLVBitrate.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.nudFLVBitrate.Name = "nudFLVBitrate"
        Me.nudFLVBitrate.Size = New System.Drawing.Size(64, 20)
        Me.nudFLVBitrate.TabIndex = 7
        Me.nudFLVBitrate.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'label4
        '
        Me.label4.Location = New System.Drawing.Point(8, 96)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(136, 23)
        Me.label4.TabIndex = 6
        Me.label4.Text = "FLVBitrate:"
        '
        'nudFrameRateCustom
        '
        Me.nudFrameRateCustom.Location = New System.Drawing.Point(152, 72)
        Me.nudFrameRateCustom.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudFrameRateCustom.Name = "nudFrameRateCustom"
        Me.nudFrameRateCustom.Size = New System.Drawing.Size(64, 20)
        Me.nudFrameRateCustom.TabIndex = 5
        Me.nudFrameRateCustom.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'label3
        '
        Me.label3.Location = New System.Drawing.Point(8, 72)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(136, 23)
        Me.label3.TabIndex = 4
        Me.label3.Text = "FrameRateCustom:"
        '
        'nudKeyFrameRate
        '
        Me.nudKeyFrameRate.Location = New System.Drawing.Point(152, 48)
        Me.nudKeyFrameRate.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudKeyFrameRate.Name = "nudKeyFrameRate"
        Me.nudKeyFrameRate.Size = New System.Drawing.Size(64, 20)
        Me.nudKeyFrameRate.TabIndex = 3
        Me.nudKeyFrameRate.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'label7
        '
        Me.label7.Location = New System.Drawing.Point(8, 48)
        Me.label7.Name = "label7"
        Me.label7.Size = New System.Drawing.Size(136, 23)
        Me.label7.TabIndex = 2
        Me.label7.Text = "KeyFrameRate:"
        '
        'label6
        '
        Me.label6.Location = New System.Drawing.Point(8, 24)
        Me.label6.Name = "label6"
        Me.label6.Size = New System.Drawing.Size(136, 23)
        Me.label6.TabIndex = 0
        Me.label6.Text = "Quality:"
        '
        'nudQuality
        '
        Me.nudQuality.Location = New System.Drawing.Point(152, 24)
        Me.nudQuality.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudQuality.Name = "nudQuality"
        Me.nudQuality.Size = New System.Drawing.Size(64, 20)
        Me.nudQuality.TabIndex = 1
        Me.nudQuality.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'chkUseQMinQMax
        '
        Me.chkUseQMinQMax.Location = New System.Drawing.Point(16, 128)
        Me.chkUseQMinQMax.Name = "chkUseQMinQMax"
        Me.chkUseQMinQMax.Size = New System.Drawing.Size(160, 24)
        Me.chkUseQMinQMax.TabIndex = 8
        Me.chkUseQMinQMax.Text = "UseQMinQMax"
        '
        'nudQMax
        '
        Me.nudQMax.Location = New System.Drawing.Point(152, 184)
        Me.nudQMax.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudQMax.Name = "nudQMax"
        Me.nudQMax.Size = New System.Drawing.Size(64, 20)
        Me.nudQMax.TabIndex = 12
        Me.nudQMax.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblQMax
        '
        Me.lblQMax.Location = New System.Drawing.Point(8, 184)
        Me.lblQMax.Name = "lblQMax"
        Me.lblQMax.Size = New System.Drawing.Size(136, 23)
        Me.lblQMax.TabIndex = 11
        Me.lblQMax.Text = "QMax:"
        '
        'nudQMin
        '
        Me.nudQMin.Location = New System.Drawing.Point(152, 160)
        Me.nudQMin.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudQMin.Name = "nudQMin"
        Me.nudQMin.Size = New System.Drawing.Size(64, 20)
        Me.nudQMin.TabIndex = 10
        Me.nudQMin.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblQMin
        '
        Me.lblQMin.Location = New System.Drawing.Point(8, 160)
        Me.lblQMin.Name = "lblQMin"
        Me.lblQMin.Size = New System.Drawing.Size(136, 23)
        Me.lblQMin.TabIndex = 9
        Me.lblQMin.Text = "QMin:"
        '
        'btnOk
        '
        Me.btnOk.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOk.Location = New System.Drawing.Point(316, 268)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.TabIndex = 0
        Me.btnOk.Text = "OK"
        '
        'FlvExportOptionsForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(504, 302)
        Me.Controls.Add(Me.groupBox2)
        Me.Controls.Add(Me.groupBox3)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.groupBox1)
        Me.Controls.Add(Me.btnOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FlvExportOptionsForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Flv export options"
        Me.groupBox2.ResumeLayout(False)
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupBox3.ResumeLayout(False)
        Me.groupBox1.ResumeLayout(False)
        CType(Me.nudFLVBitrate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudFrameRateCustom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudKeyFrameRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudQuality, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudQMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudQMin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents groupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkKeepAspectRatio As System.Windows.Forms.CheckBox
    Friend WithEvents nudHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents label2 As System.Windows.Forms.Label
    Friend WithEvents label1 As System.Windows.Forms.Label
    Friend WithEvents nudWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents rbPixels As System.Windows.Forms.RadioButton
    Friend WithEvents rbPercent As System.Windows.Forms.RadioButton
    Friend WithEvents groupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkUseLibavcodec As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseBestFormat As System.Windows.Forms.CheckBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents groupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents nudFLVBitrate As System.Windows.Forms.NumericUpDown
    Friend WithEvents label4 As System.Windows.Forms.Label
    Friend WithEvents nudFrameRateCustom As System.Windows.Forms.NumericUpDown
    Friend WithEvents label3 As System.Windows.Forms.Label
    Friend WithEvents nudKeyFrameRate As System.Windows.Forms.NumericUpDown
    Friend WithEvents label7 As System.Windows.Forms.Label
    Friend WithEvents label6 As System.Windows.Forms.Label
    Friend WithEvents nudQuality As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkUseQMinQMax As System.Windows.Forms.CheckBox
    Friend WithEvents nudQMax As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblQMax As System.Windows.Forms.Label
    Friend WithEvents nudQMin As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblQMin As System.Windows.Forms.Label
    Friend WithEvents btnOk As System.Windows.Forms.Button
#End Region


End Class
