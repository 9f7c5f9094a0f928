Partial Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Designer variable used to keep track of non-visual components.
    ''' </summary>
    Private components As System.ComponentModel.IContainer = Nothing

    ''' <summary>
    ''' Disposes resources used by the form.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If (components IsNot Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' This method is required for Windows Forms designer support.
    ''' Do not change the method contents inside the source code editor. The Forms designer might
    ''' not be able to load this method if it was changed manually.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.gbDriver = New System.Windows.Forms.GroupBox()
        Me.btnInstall = New System.Windows.Forms.Button()
        Me.btnUninstall = New System.Windows.Forms.Button()
        Me.tbStatus = New System.Windows.Forms.TextBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnAbout = New System.Windows.Forms.Button()
        Me.lblProperties = New System.Windows.Forms.Label()
        Me.gbFilePath = New System.Windows.Forms.GroupBox()
        Me.tbFilePath = New System.Windows.Forms.TextBox()
        Me.btnFilePath = New System.Windows.Forms.Button()
        Me.pgRecorder = New System.Windows.Forms.PropertyGrid()
        Me.axFBRecorder = New AxBBFlashBackRecorder.AxFBRecorder()
        Me.gbRecording = New System.Windows.Forms.GroupBox()
        Me.btnStart = New System.Windows.Forms.Button()
        Me.btnPause = New System.Windows.Forms.Button()
        Me.btnStop = New System.Windows.Forms.Button()
        Me.btnMute = New System.Windows.Forms.Button()
        Me.gbSound = New System.Windows.Forms.GroupBox()
        Me.cbMic = New System.Windows.Forms.ComboBox()
        Me.lblMic = New System.Windows.Forms.Label()
        Me.chkRecordDualSource = New System.Windows.Forms.CheckBox()
        Me.chkRecordSound = New System.Windows.Forms.CheckBox()
        Me.cbSoundSource = New System.Windows.Forms.ComboBox()
        Me.lblSoundSource = New System.Windows.Forms.Label()
        Me.cbDevices = New System.Windows.Forms.ComboBox()
        Me.lblSoundDevice = New System.Windows.Forms.Label()
        Me.gbRecordingOptions = New System.Windows.Forms.GroupBox()
        Me.chkAddWndToList = New System.Windows.Forms.CheckBox()
        Me.cmbMonitor = New System.Windows.Forms.ComboBox()
        Me.lblMonitor = New System.Windows.Forms.Label()
        Me.lblFrameRate = New System.Windows.Forms.Label()
        Me.nudFrameRate = New System.Windows.Forms.NumericUpDown()
        Me.chkDisableHardwareAcceleration = New System.Windows.Forms.CheckBox()
        Me.chkMouseVisible = New System.Windows.Forms.CheckBox()
        Me.btnRegion = New System.Windows.Forms.Button()
        Me.lblRecordMode = New System.Windows.Forms.Label()
        Me.cbRecordMode = New System.Windows.Forms.ComboBox()
        Me.tSoundInput = New System.Windows.Forms.Timer(Me.components)
        Me.saveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.pbSoundInput = New VerticalProgressBar()
        Me.chkFileLog = New System.Windows.Forms.CheckBox()
        Me.gbDriver.SuspendLayout()
        Me.gbFilePath.SuspendLayout()
        CType(Me.axFBRecorder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbRecording.SuspendLayout()
        Me.gbSound.SuspendLayout()
        Me.gbRecordingOptions.SuspendLayout()
        CType(Me.nudFrameRate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.Location = New System.Drawing.Point(6, 458)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(67, 23)
        Me.lblStatus.TabIndex = 7
        Me.lblStatus.Text = "Status:"
        '
        'gbDriver
        '
        Me.gbDriver.Controls.Add(Me.btnInstall)
        Me.gbDriver.Controls.Add(Me.btnUninstall)
        Me.gbDriver.Location = New System.Drawing.Point(9, 399)
        Me.gbDriver.Name = "gbDriver"
        Me.gbDriver.Size = New System.Drawing.Size(188, 53)
        Me.gbDriver.TabIndex = 5
        Me.gbDriver.TabStop = False
        Me.gbDriver.Text = "FB Driver"
        '
        'btnInstall
        '
        Me.btnInstall.Location = New System.Drawing.Point(13, 19)
        Me.btnInstall.Name = "btnInstall"
        Me.btnInstall.Size = New System.Drawing.Size(75, 23)
        Me.btnInstall.TabIndex = 0
        Me.btnInstall.Text = "Install"
        '
        'btnUninstall
        '
        Me.btnUninstall.Location = New System.Drawing.Point(98, 19)
        Me.btnUninstall.Name = "btnUninstall"
        Me.btnUninstall.Size = New System.Drawing.Size(75, 23)
        Me.btnUninstall.TabIndex = 1
        Me.btnUninstall.Text = "Uninstall"
        '
        'tbStatus
        '
        Me.tbStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbStatus.Location = New System.Drawing.Point(9, 473)
        Me.tbStatus.Multiline = True
        Me.tbStatus.Name = "tbStatus"
        Me.tbStatus.ReadOnly = True
        Me.tbStatus.Size = New System.Drawing.Size(334, 104)
        Me.tbStatus.TabIndex = 8
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnClose.Location = New System.Drawing.Point(595, 587)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 14
        Me.btnClose.Text = "&Close"
        '
        'btnAbout
        '
        Me.btnAbout.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAbout.Location = New System.Drawing.Point(514, 587)
        Me.btnAbout.Name = "btnAbout"
        Me.btnAbout.Size = New System.Drawing.Size(75, 23)
        Me.btnAbout.TabIndex = 13
        Me.btnAbout.Text = "About ..."
        '
        'lblProperties
        '
        Me.lblProperties.Location = New System.Drawing.Point(361, 13)
        Me.lblProperties.Name = "lblProperties"
        Me.lblProperties.Size = New System.Drawing.Size(168, 23)
        Me.lblProperties.TabIndex = 10
        Me.lblProperties.Text = "FB Recorder Properties:"
        '
        'gbFilePath
        '
        Me.gbFilePath.Controls.Add(Me.tbFilePath)
        Me.gbFilePath.Controls.Add(Me.btnFilePath)
        Me.gbFilePath.Location = New System.Drawing.Point(9, 13)
        Me.gbFilePath.Name = "gbFilePath"
        Me.gbFilePath.Size = New System.Drawing.Size(332, 64)
        Me.gbFilePath.TabIndex = 0
        Me.gbFilePath.TabStop = False
        Me.gbFilePath.Text = "File Path"
        '
        'tbFilePath
        '
        Me.tbFilePath.Location = New System.Drawing.Point(16, 24)
        Me.tbFilePath.Name = "tbFilePath"
        Me.tbFilePath.ReadOnly = True
        Me.tbFilePath.Size = New System.Drawing.Size(264, 20)
        Me.tbFilePath.TabIndex = 1
        Me.tbFilePath.TabStop = False
        '
        'btnFilePath
        '
        Me.btnFilePath.Location = New System.Drawing.Point(282, 22)
        Me.btnFilePath.Name = "btnFilePath"
        Me.btnFilePath.Size = New System.Drawing.Size(32, 23)
        Me.btnFilePath.TabIndex = 2
        Me.btnFilePath.Text = "..."
        '
        'pgRecorder
        '
        Me.pgRecorder.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pgRecorder.LineColor = System.Drawing.SystemColors.ScrollBar
        Me.pgRecorder.Location = New System.Drawing.Point(353, 37)
        Me.pgRecorder.Name = "pgRecorder"
        Me.pgRecorder.SelectedObject = Me.axFBRecorder
        Me.pgRecorder.Size = New System.Drawing.Size(320, 539)
        Me.pgRecorder.TabIndex = 12
        '
        'axFBRecorder
        '
        Me.axFBRecorder.Enabled = True
        Me.axFBRecorder.Location = New System.Drawing.Point(643, 12)
        Me.axFBRecorder.Name = "axFBRecorder"
        Me.axFBRecorder.OcxState = CType(resources.GetObject("axFBRecorder.OcxState"), System.Windows.Forms.AxHost.State)
        Me.axFBRecorder.Size = New System.Drawing.Size(35, 35)
        Me.axFBRecorder.TabIndex = 11
        Me.axFBRecorder.TabStop = False
        '
        'gbRecording
        '
        Me.gbRecording.Controls.Add(Me.btnStart)
        Me.gbRecording.Controls.Add(Me.btnPause)
        Me.gbRecording.Controls.Add(Me.btnStop)
        Me.gbRecording.Location = New System.Drawing.Point(9, 83)
        Me.gbRecording.Name = "gbRecording"
        Me.gbRecording.Size = New System.Drawing.Size(332, 53)
        Me.gbRecording.TabIndex = 1
        Me.gbRecording.TabStop = False
        Me.gbRecording.Text = "Recording"
        '
        'btnStart
        '
        Me.btnStart.Location = New System.Drawing.Point(16, 17)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(75, 23)
        Me.btnStart.TabIndex = 0
        Me.btnStart.Text = "Start"
        '
        'btnPause
        '
        Me.btnPause.Location = New System.Drawing.Point(129, 17)
        Me.btnPause.Name = "btnPause"
        Me.btnPause.Size = New System.Drawing.Size(75, 23)
        Me.btnPause.TabIndex = 1
        Me.btnPause.Text = "Pause"
        '
        'btnStop
        '
        Me.btnStop.Location = New System.Drawing.Point(240, 17)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(75, 23)
        Me.btnStop.TabIndex = 2
        Me.btnStop.Text = "Stop"
        '
        'btnMute
        '
        Me.btnMute.Location = New System.Drawing.Point(239, 399)
        Me.btnMute.Name = "btnMute"
        Me.btnMute.Size = New System.Drawing.Size(75, 23)
        Me.btnMute.TabIndex = 6
        Me.btnMute.Text = "Mute"
        Me.btnMute.UseVisualStyleBackColor = True
        '
        'gbSound
        '
        Me.gbSound.Controls.Add(Me.cbMic)
        Me.gbSound.Controls.Add(Me.lblMic)
        Me.gbSound.Controls.Add(Me.chkRecordDualSource)
        Me.gbSound.Controls.Add(Me.chkRecordSound)
        Me.gbSound.Controls.Add(Me.cbSoundSource)
        Me.gbSound.Controls.Add(Me.lblSoundSource)
        Me.gbSound.Controls.Add(Me.cbDevices)
        Me.gbSound.Controls.Add(Me.lblSoundDevice)
        Me.gbSound.Location = New System.Drawing.Point(9, 269)
        Me.gbSound.Name = "gbSound"
        Me.gbSound.Size = New System.Drawing.Size(305, 124)
        Me.gbSound.TabIndex = 3
        Me.gbSound.TabStop = False
        Me.gbSound.Text = "Sound"
        '
        'cbMic
        '
        Me.cbMic.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbMic.DisplayMember = "FullName"
        Me.cbMic.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMic.FormattingEnabled = True
        Me.cbMic.Location = New System.Drawing.Point(93, 94)
        Me.cbMic.Name = "cbMic"
        Me.cbMic.Size = New System.Drawing.Size(206, 21)
        Me.cbMic.TabIndex = 7
        '
        'lblMic
        '
        Me.lblMic.AutoSize = True
        Me.lblMic.Location = New System.Drawing.Point(6, 97)
        Me.lblMic.Name = "lblMic"
        Me.lblMic.Size = New System.Drawing.Size(66, 13)
        Me.lblMic.TabIndex = 6
        Me.lblMic.Text = "Microphone:"
        '
        'chkRecordDualSource
        '
        Me.chkRecordDualSource.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkRecordDualSource.AutoSize = True
        Me.chkRecordDualSource.Location = New System.Drawing.Point(160, 14)
        Me.chkRecordDualSource.Name = "chkRecordDualSource"
        Me.chkRecordDualSource.Size = New System.Drawing.Size(123, 17)
        Me.chkRecordDualSource.TabIndex = 1
        Me.chkRecordDualSource.Text = "Record Dual Source"
        Me.chkRecordDualSource.UseVisualStyleBackColor = True
        '
        'chkRecordSound
        '
        Me.chkRecordSound.AutoSize = True
        Me.chkRecordSound.Location = New System.Drawing.Point(44, 14)
        Me.chkRecordSound.Name = "chkRecordSound"
        Me.chkRecordSound.Size = New System.Drawing.Size(95, 17)
        Me.chkRecordSound.TabIndex = 0
        Me.chkRecordSound.Text = "Record Sound"
        Me.chkRecordSound.UseVisualStyleBackColor = True
        '
        'cbSoundSource
        '
        Me.cbSoundSource.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbSoundSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSoundSource.FormattingEnabled = True
        Me.cbSoundSource.Location = New System.Drawing.Point(93, 67)
        Me.cbSoundSource.Name = "cbSoundSource"
        Me.cbSoundSource.Size = New System.Drawing.Size(206, 21)
        Me.cbSoundSource.TabIndex = 5
        '
        'lblSoundSource
        '
        Me.lblSoundSource.AutoSize = True
        Me.lblSoundSource.Location = New System.Drawing.Point(6, 70)
        Me.lblSoundSource.Name = "lblSoundSource"
        Me.lblSoundSource.Size = New System.Drawing.Size(78, 13)
        Me.lblSoundSource.TabIndex = 4
        Me.lblSoundSource.Text = "Sound Source:"
        '
        'cbDevices
        '
        Me.cbDevices.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbDevices.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDevices.FormattingEnabled = True
        Me.cbDevices.Location = New System.Drawing.Point(93, 40)
        Me.cbDevices.Name = "cbDevices"
        Me.cbDevices.Size = New System.Drawing.Size(206, 21)
        Me.cbDevices.TabIndex = 3
        '
        'lblSoundDevice
        '
        Me.lblSoundDevice.AutoSize = True
        Me.lblSoundDevice.Location = New System.Drawing.Point(6, 43)
        Me.lblSoundDevice.Name = "lblSoundDevice"
        Me.lblSoundDevice.Size = New System.Drawing.Size(78, 13)
        Me.lblSoundDevice.TabIndex = 2
        Me.lblSoundDevice.Text = "Sound Device:"
        '
        'gbRecordingOptions
        '
        Me.gbRecordingOptions.Controls.Add(Me.chkAddWndToList)
        Me.gbRecordingOptions.Controls.Add(Me.cmbMonitor)
        Me.gbRecordingOptions.Controls.Add(Me.lblMonitor)
        Me.gbRecordingOptions.Controls.Add(Me.lblFrameRate)
        Me.gbRecordingOptions.Controls.Add(Me.nudFrameRate)
        Me.gbRecordingOptions.Controls.Add(Me.chkDisableHardwareAcceleration)
        Me.gbRecordingOptions.Controls.Add(Me.chkMouseVisible)
        Me.gbRecordingOptions.Controls.Add(Me.btnRegion)
        Me.gbRecordingOptions.Controls.Add(Me.lblRecordMode)
        Me.gbRecordingOptions.Controls.Add(Me.cbRecordMode)
        Me.gbRecordingOptions.Location = New System.Drawing.Point(9, 142)
        Me.gbRecordingOptions.Name = "gbRecordingOptions"
        Me.gbRecordingOptions.Size = New System.Drawing.Size(332, 121)
        Me.gbRecordingOptions.TabIndex = 2
        Me.gbRecordingOptions.TabStop = False
        Me.gbRecordingOptions.Text = "Recording Options"
        '
        'chkAddWndToList
        '
        Me.chkAddWndToList.AutoSize = True
        Me.chkAddWndToList.Location = New System.Drawing.Point(192, 69)
        Me.chkAddWndToList.Name = "chkAddWndToList"
        Me.chkAddWndToList.Size = New System.Drawing.Size(118, 17)
        Me.chkAddWndToList.TabIndex = 5
        Me.chkAddWndToList.Text = "Add Window to List"
        Me.chkAddWndToList.UseVisualStyleBackColor = True
        '
        'cmbMonitor
        '
        Me.cmbMonitor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMonitor.FormattingEnabled = True
        Me.cmbMonitor.Location = New System.Drawing.Point(241, 92)
        Me.cmbMonitor.Name = "cmbMonitor"
        Me.cmbMonitor.Size = New System.Drawing.Size(57, 21)
        Me.cmbMonitor.TabIndex = 9
        '
        'lblMonitor
        '
        Me.lblMonitor.AutoSize = True
        Me.lblMonitor.Location = New System.Drawing.Point(185, 94)
        Me.lblMonitor.Name = "lblMonitor"
        Me.lblMonitor.Size = New System.Drawing.Size(45, 13)
        Me.lblMonitor.TabIndex = 8
        Me.lblMonitor.Text = "Monitor:"
        '
        'lblFrameRate
        '
        Me.lblFrameRate.AutoSize = True
        Me.lblFrameRate.Location = New System.Drawing.Point(6, 94)
        Me.lblFrameRate.Name = "lblFrameRate"
        Me.lblFrameRate.Size = New System.Drawing.Size(65, 13)
        Me.lblFrameRate.TabIndex = 6
        Me.lblFrameRate.Text = "Frame Rate:"
        '
        'nudFrameRate
        '
        Me.nudFrameRate.Location = New System.Drawing.Point(86, 92)
        Me.nudFrameRate.Name = "nudFrameRate"
        Me.nudFrameRate.Size = New System.Drawing.Size(74, 20)
        Me.nudFrameRate.TabIndex = 7
        Me.nudFrameRate.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'chkDisableHardwareAcceleration
        '
        Me.chkDisableHardwareAcceleration.AutoSize = True
        Me.chkDisableHardwareAcceleration.Location = New System.Drawing.Point(6, 69)
        Me.chkDisableHardwareAcceleration.Name = "chkDisableHardwareAcceleration"
        Me.chkDisableHardwareAcceleration.Size = New System.Drawing.Size(172, 17)
        Me.chkDisableHardwareAcceleration.TabIndex = 4
        Me.chkDisableHardwareAcceleration.Text = "Disable Hardware Acceleration"
        Me.chkDisableHardwareAcceleration.UseVisualStyleBackColor = True
        '
        'chkMouseVisible
        '
        Me.chkMouseVisible.AutoSize = True
        Me.chkMouseVisible.Checked = True
        Me.chkMouseVisible.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMouseVisible.Location = New System.Drawing.Point(6, 46)
        Me.chkMouseVisible.Name = "chkMouseVisible"
        Me.chkMouseVisible.Size = New System.Drawing.Size(238, 17)
        Me.chkMouseVisible.TabIndex = 3
        Me.chkMouseVisible.Text = "Mouse Pointer Is Visible in The Movie Output"
        Me.chkMouseVisible.UseVisualStyleBackColor = True
        '
        'btnRegion
        '
        Me.btnRegion.Location = New System.Drawing.Point(239, 17)
        Me.btnRegion.Name = "btnRegion"
        Me.btnRegion.Size = New System.Drawing.Size(75, 23)
        Me.btnRegion.TabIndex = 2
        Me.btnRegion.Text = "Region"
        Me.btnRegion.UseVisualStyleBackColor = True
        '
        'lblRecordMode
        '
        Me.lblRecordMode.AutoSize = True
        Me.lblRecordMode.Location = New System.Drawing.Point(6, 22)
        Me.lblRecordMode.Name = "lblRecordMode"
        Me.lblRecordMode.Size = New System.Drawing.Size(75, 13)
        Me.lblRecordMode.TabIndex = 0
        Me.lblRecordMode.Text = "Record Mode:"
        '
        'cbRecordMode
        '
        Me.cbRecordMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRecordMode.FormattingEnabled = True
        Me.cbRecordMode.Items.AddRange(New Object() {"Capture driver mode", "DirectX mode", "GDI mode", "Bitmap mode"})
        Me.cbRecordMode.Location = New System.Drawing.Point(89, 19)
        Me.cbRecordMode.Name = "cbRecordMode"
        Me.cbRecordMode.Size = New System.Drawing.Size(140, 21)
        Me.cbRecordMode.TabIndex = 1
        '
        'tSoundInput
        '
        Me.tSoundInput.Enabled = True
        '
        'saveFileDialog
        '
        Me.saveFileDialog.Filter = "FB files|*.fbr"
        '
        'pbSoundInput
        '
        Me.pbSoundInput.Location = New System.Drawing.Point(325, 274)
        Me.pbSoundInput.Name = "pbSoundInput"
        Me.pbSoundInput.Size = New System.Drawing.Size(16, 148)
        Me.pbSoundInput.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbSoundInput.TabIndex = 4
        '
        'chkFileLog
        '
        Me.chkFileLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkFileLog.AutoSize = True
        Me.chkFileLog.Location = New System.Drawing.Point(9, 583)
        Me.chkFileLog.Name = "chkFileLog"
        Me.chkFileLog.Size = New System.Drawing.Size(63, 17)
        Me.chkFileLog.TabIndex = 9
        Me.chkFileLog.Text = "File Log"
        Me.chkFileLog.UseVisualStyleBackColor = True
        '
        'MainForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(682, 617)
        Me.Controls.Add(Me.chkFileLog)
        Me.Controls.Add(Me.btnMute)
        Me.Controls.Add(Me.gbSound)
        Me.Controls.Add(Me.pbSoundInput)
        Me.Controls.Add(Me.gbRecordingOptions)
        Me.Controls.Add(Me.axFBRecorder)
        Me.Controls.Add(Me.gbDriver)
        Me.Controls.Add(Me.tbStatus)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnAbout)
        Me.Controls.Add(Me.lblProperties)
        Me.Controls.Add(Me.gbFilePath)
        Me.Controls.Add(Me.pgRecorder)
        Me.Controls.Add(Me.gbRecording)
        Me.Controls.Add(Me.lblStatus)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(692, 644)
        Me.Name = "MainForm"
        Me.Text = "BB FlashBack SDK - VB Visual Studio 2008 Recorder Sample"
        Me.gbDriver.ResumeLayout(False)
        Me.gbFilePath.ResumeLayout(False)
        Me.gbFilePath.PerformLayout()
        CType(Me.axFBRecorder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbRecording.ResumeLayout(False)
        Me.gbSound.ResumeLayout(False)
        Me.gbSound.PerformLayout()
        Me.gbRecordingOptions.ResumeLayout(False)
        Me.gbRecordingOptions.PerformLayout()
        CType(Me.nudFrameRate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents axFBRecorder As AxBBFlashBackRecorder.AxFBRecorder
    Private WithEvents btnMute As System.Windows.Forms.Button
    Private WithEvents gbSound As System.Windows.Forms.GroupBox
    Private WithEvents cbMic As System.Windows.Forms.ComboBox
    Private WithEvents lblMic As System.Windows.Forms.Label
    Private WithEvents chkRecordDualSource As System.Windows.Forms.CheckBox
    Private WithEvents chkRecordSound As System.Windows.Forms.CheckBox
    Private WithEvents cbSoundSource As System.Windows.Forms.ComboBox
    Private WithEvents lblSoundSource As System.Windows.Forms.Label
    Private WithEvents cbDevices As System.Windows.Forms.ComboBox
    Private WithEvents lblSoundDevice As System.Windows.Forms.Label
    Private WithEvents gbRecordingOptions As System.Windows.Forms.GroupBox
    Private WithEvents chkAddWndToList As System.Windows.Forms.CheckBox
    Private WithEvents cmbMonitor As System.Windows.Forms.ComboBox
    Private WithEvents lblMonitor As System.Windows.Forms.Label
    Private WithEvents lblFrameRate As System.Windows.Forms.Label
    Private WithEvents nudFrameRate As System.Windows.Forms.NumericUpDown
    Private WithEvents chkDisableHardwareAcceleration As System.Windows.Forms.CheckBox
    Private WithEvents chkMouseVisible As System.Windows.Forms.CheckBox
    Private WithEvents btnRegion As System.Windows.Forms.Button
    Private WithEvents lblRecordMode As System.Windows.Forms.Label
    Private WithEvents cbRecordMode As System.Windows.Forms.ComboBox
    Private WithEvents tSoundInput As System.Windows.Forms.Timer
    Private WithEvents saveFileDialog As System.Windows.Forms.SaveFileDialog
    Private WithEvents pbSoundInput As VerticalProgressBar
    Private WithEvents chkFileLog As System.Windows.Forms.CheckBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents gbDriver As System.Windows.Forms.GroupBox
    Friend WithEvents btnInstall As System.Windows.Forms.Button
    Friend WithEvents btnUninstall As System.Windows.Forms.Button
    Friend WithEvents tbStatus As System.Windows.Forms.TextBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnAbout As System.Windows.Forms.Button
    Friend WithEvents lblProperties As System.Windows.Forms.Label
    Friend WithEvents gbFilePath As System.Windows.Forms.GroupBox
    Friend WithEvents tbFilePath As System.Windows.Forms.TextBox
    Friend WithEvents btnFilePath As System.Windows.Forms.Button
    Friend WithEvents pgRecorder As System.Windows.Forms.PropertyGrid
    Friend WithEvents gbRecording As System.Windows.Forms.GroupBox
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents btnPause As System.Windows.Forms.Button
    Friend WithEvents btnStop As System.Windows.Forms.Button

End Class
