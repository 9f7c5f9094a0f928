' Windows Forms front end for an ActiveX screen-recorder control, axFBRecorder: it starts, pauses
' and stops recording, installs or removes the capture driver, and picks the monitor and sound
' sources. Form-control handlers write straight to recorder properties.
' pgRecorder_PropertyValueChanged copies edits made in the property grid back onto the matching
' form controls. Sound setup follows two branches chosen by IsVistaOrLater: FillSoundSourceList
' fills the shared soundSources list once at load, and UpdateSoundSources, UpdateMics,
' SetSoundSource and SetMic filter that list and apply the choice. Logging goes through
' recorderLog, whose LogInfo event appends to a text file while chkFileLog is checked.
Imports AxBBFlashBackRecorder
Imports BBLogs
Imports System.IO

Public Partial Class MainForm

    ''' <summary>
    ''' Declared WithEvents so recorderLog_LogInfo can handle its LogInfo event through a Handles
    ''' clause; LogInfo and LogError write into it only while its Enabled flag is set.
    ''' </summary>
    Private WithEvents recorderLog As FBLog = New FBLogClass()

    ''' <summary>
    ''' Flat list of every sound source found by FillSoundSourceList across all devices; it is
    ''' appended to and never cleared, and the source and microphone combos are filtered from it by
    ''' device name, waveID and componentType.
    ''' </summary>
    Dim soundSources As New List(Of SoundSource)

    Public Sub New()
        InitializeComponent()
        ' btnRegion is wired here rather than by Handles; its handler only logs.
        AddHandler btnRegion.Click, AddressOf btnRegion_Click
    End Sub

    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(MainForm)
    End Sub

    Private Sub MainForm_ContextMenuChanged(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    ''' <summary>
    ''' Order matters here: the filename and the default record mode are pushed before status is
    ''' drawn, and monitors are listed before one is selected. The frame-rate and mouse handlers are
    ''' attached last, so nothing earlier in Load writes those two controls' values into the
    ''' recorder. Any exception skips the remaining steps and is shown through LogError.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            axFBRecorder.RuntimeLicence = "YOUR_RUNTIME_LICENCE_KEY"

            ' The default output is Default.fbr in the user's documents folder; the text box and
            ' the recorder Filename are kept equal here and in btnFilePath_Click.
            tbFilePath.Text = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) + "\\Default.fbr"
            AddHandler axFBRecorder.OnError, AddressOf axFBRecorder_OnError
            axFBRecorder.Filename = tbFilePath.Text
            pgRecorder.Refresh()
            ' Selecting index 0 fires cbRecordMode_SelectedIndexChanged, which sets RecordMode to
            ' 1 before UpdateControlsAndStatus reads it.
            cbRecordMode.SelectedIndex = 0
            UpdateControlsAndStatus()
            ' The driver check picks the button state: 1 disables Install, 2 disables Uninstall.
            If (axFBRecorder.IsDriverVersionOK() = True) Then
                SetInstallUI(1)
            Else
                SetInstallUI(2)
            End If

            ' If the box was unchecked, this fires chkFileLog_CheckedChanged and shows its
            ' performance notice during startup.
            chkFileLog.Checked = True
            axFBRecorder.EnableLogging = True

            LogInfo("MainForm_Load")

            LogInfo("OSVersion.Version: " + Environment.OSVersion.Version.ToString())

            ' Items are one-based labels "1" to MonitorsCount, and cmbMonitor_SelectedIndexChanged
            ' subtracts 1, so combo index and recorder monitor index line up; setting
            ' SelectedIndex here also calls SelectMonitor.
            For i As Integer = 1 To axFBRecorder.MonitorsCount
                cmbMonitor.Items.Add(i.ToString())
            Next
            cmbMonitor.SelectedIndex = axFBRecorder.GetCurrentMonitor()

            ' On OS major version 6 or later the mode moves from index 0 to 2, which sets
            ' RecordMode 0 and CompatibilityMode 0.
            If Me.IsVistaOrLater Then
                cbRecordMode.SelectedIndex = 2
            End If

            ' The source list must exist before UpdateSoundPanel enables the sound controls and
            ' pushes RecordSound.
            FillSoundSourceList()
            UpdateSoundPanel()

            AddHandler nudFrameRate.ValueChanged, AddressOf nudFrameRate_ValueChanged
            AddHandler chkMouseVisible.CheckedChanged, AddressOf chkMouseVisible_CheckedChanged
        Catch ex As Exception
            LogError(ex.Message)
        End Try
     
    End Sub

    Private Sub LogInfo(ByVal s As String)
        ' Logging is skipped silently when the log object is absent or disabled.
        If Not recorderLog Is Nothing AndAlso recorderLog.Enabled Then
            recorderLog.AddInfo(s)
        End If
    End Sub

    Private Sub axFBRecorder_OnError(ByVal sender As Object, _
                                     ByVal e As AxBBFlashBackRecorder._IFBRecorderEvents_OnErrorEvent)
        ' Recorder errors are logged with show set to False, so they never raise a message box.
        Dim errorText As String = axFBRecorder.GetErrorText(e.errorCode)
        LogError("FBRecorder error: " & errorText, False)
    End Sub

    Private Sub recorderLog_LogInfo(ByVal logstr As System.String) Handles recorderLog.LogInfo
        If chkFileLog.Checked Then
            ' The path is relative, so the file lands in the process's current directory; each
            ' line opens, appends to and closes the file, which is the cost the chkFileLog notice
            ' warns about.
            Using w As StreamWriter = File.AppendText("samplelog.txt")
                w.WriteLine(logstr)
                w.Close()
            End Using
        End If

    End Sub

    Private Sub UpdateControlsAndStatus()
        UpdateControls()
        UpdateStatus()
    End Sub

    Private Sub btnFilePath_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFilePath.Click
        LogInfo("btnFilePath_Click")

        ' Only an OK result changes anything; the grid is refreshed so it shows the new Filename.
        If (saveFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
            tbFilePath.Text = saveFileDialog.FileName
            axFBRecorder.Filename = tbFilePath.Text
            pgRecorder.Refresh()
        End If
    End Sub

    Private Sub btnRegion_Click(ByVal sender As Object, ByVal e As EventArgs)
        LogInfo("btnRegion_Click")
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        LogInfo("btnClose_Click")
        Me.Close()
    End Sub

    Private ReadOnly Property IsVistaOrLater() As Boolean
        Get
            Return Environment.OSVersion.Version.Major >= 6
        End Get
    End Property

    ''' <summary>
    ''' Optionally registers the form's own window with AddWndToList before starting. A False return
    ''' from Start is logged and shown, and buttons and status are refreshed whether or not starting
    ''' succeeded.
    ''' </summary>
    Private Sub btnStart_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStart.Click
        Try
            LogInfo("btnStart_Click chkAddWndToList.Checked: " + _
                         chkAddWndToList.Checked.ToString())
            If (chkAddWndToList.Checked) Then
                Dim added As Boolean = axFBRecorder.AddWndToList(Me.Handle.ToInt32())
                LogInfo("axFBRecorder.AddWndToList returned: " + added.ToString())
            End If
            If Not axFBRecorder.Start() Then
                LogError("axFBRecorder.Start failed")
            End If
        Catch ex As Exception
            LogError(ex.Message)
        End Try

        UpdateControlsAndStatus()
    End Sub

    Private Sub LogError(ByVal msg As String)
        LogError(msg, True)
    End Sub

    ''' <summary>
    ''' Writes to the log when it is enabled and, unless show is False, also shows msg in a message
    ''' box; the one-argument overload always shows it.
    ''' </summary>
    Private Sub LogError(ByVal msg As String, ByVal show As Boolean)
        If (Not recorderLog Is Nothing AndAlso recorderLog.Enabled) Then
            recorderLog.AddError(msg)
        End If
        If show Then
            MessageBox.Show(msg)
        End If
    End Sub

    Private Sub btnPause_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPause.Click
        LogInfo("btnPause_Click")
        ' Toggles pause; UpdateControls then relabels the button from the new state.
        axFBRecorder.Pause = Not axFBRecorder.Pause
        UpdateControlsAndStatus()
    End Sub

    Private Sub btnStop_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStop.Click
        Try
            LogInfo("btnStop_Click")
            If Not axFBRecorder.Stop Then
                LogError("axFBRecorder.Stop failed")
            End If
        Catch ex As Exception
            LogError(ex.Message)
        End Try

        UpdateControlsAndStatus()
    End Sub

    ''' <summary>
    ''' Start is usable only while idle, and Stop, Pause and the property grid only while recording
    ''' is off or on respectively, so grid settings cannot be edited during recording.
    ''' </summary>
    Private Sub UpdateControls()
        Dim recording As Boolean = axFBRecorder.IsRecording
        Dim pause As Boolean = axFBRecorder.Pause

        btnStart.Enabled = Not recording
        btnStop.Enabled = recording
        btnPause.Enabled = recording
        pgRecorder.Enabled = Not recording
        ' The label reads "Continue" both when paused and when idle; when idle the button is
        ' disabled, so the label only matters while recording.
        If pause Or Not recording Then
            btnPause.Text = "Continue"
        Else
            btnPause.Text = "Pause"
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the status text from the recorder's current values each time; it reads the recorder
    ''' without changing it.
    ''' </summary>
    Private Sub UpdateStatus()
        Dim sb As New Text.StringBuilder()

        sb.Append("IsDriverVersionOK: " + axFBRecorder.IsDriverVersionOK().ToString() + vbCrLf)
        sb.Append("RecordMode: " + axFBRecorder.RecordMode.ToString() + vbCrLf)
        sb.Append("IsRecording: " + axFBRecorder.IsRecording.ToString() + vbCrLf)
        sb.Append("Pause: " + axFBRecorder.Pause.ToString() + vbCrLf)
        sb.AppendFormat("ActualStartOffset: {0}" + vbCrLf, axFBRecorder.ActualStartOffset)
        sb.AppendFormat("Current Monitor: {0}" + vbCrLf, axFBRecorder.GetCurrentMonitor())

        tbStatus.Text = sb.ToString()
    End Sub


    ''' <summary>
    ''' Shifts the upper 16 bits down; Integer &gt;&gt; is arithmetic, so a value with the top bit
    ''' set gives a negative result. Example: &amp;H00010002 gives 1, which the install handlers
    ''' treat as success needing a reboot.
    ''' </summary>
    Private Function HiWord(ByVal i As Integer) As Integer
        Return i >> &H10
    End Function


    ''' <summary>
    ''' Keeps the lower 16 bits; for example &amp;H00010002 gives 2.
    ''' </summary>
    Private Function LoWord(ByVal i As Integer) As Integer
        Return i And &HFFFF
    End Function


    ''' <summary>
    ''' State 1 means the driver is present (only Uninstall enabled), 2 means absent (only Install
    ''' enabled); any other value leaves both buttons as they are.
    ''' </summary>
    Private Sub SetInstallUI(ByVal state As Integer)
        If state = 1 Then
            btnInstall.Enabled = False
            btnUninstall.Enabled = True
        ElseIf state = 2 Then
            btnInstall.Enabled = True
            btnUninstall.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Only the upper word of the packed result is inspected: 1 means installed but needing a
    ''' reboot, 0 or 2 installed, 3 failed, and 4096 shows the long warning that the driver will not
    ''' be installed; any other value shows nothing.
    ''' </summary>
    Private Sub btnInstall_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInstall.Click
        Dim result As String
        Dim packed As Integer

        Try
            LogInfo("btnInstall_Click")
            packed = axFBRecorder.InstallDriver

            If HiWord(packed) = 1 Then
                MessageBox.Show("Successfully installed, but PC needs to be rebooted for the driver to be fully operational.", "Driver installation.")
            ElseIf HiWord(packed) = 2 Or HiWord(packed) = 0 Then
                MessageBox.Show("Successfully installed.", "Driver installation.")
            ElseIf HiWord(packed) = 4096 Then
                result = "WARNING - your PC has the ASUS Enhanced Display Driver installed." + vbCrLf
                result += "This software is known to cause severe system instability when the BB" + vbCrLf
                result += "FlashBack capture driver is installed on the same PC." + vbCrLf
                result += vbCrLf
                result += "For this reason, the capture driver will not be installed." + vbCrLf
                result += vbCrLf
                result += "BB FlashBack will still record your screen, but the capture driver" + vbCrLf
                result += "usually offers performance advantages over alternative methods of" + vbCrLf
                result += "recording."
                MessageBox.Show(result, "Driver installation", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ElseIf HiWord(packed) = 3 Then
                MessageBox.Show("Installation failed", "Driver installation", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            ' Only codes 0 to 2 count as installed and flip the buttons; a failure, the 4096
            ' warning or an unknown code leaves them unchanged.
            If HiWord(packed) >= 0 And HiWord(packed) <= 2 Then
                SetInstallUI(1)
            End If
        Catch ex As Exception
            LogError(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same upper-word codes as btnInstall_Click, without the 4096 case, and logs the
    ''' whole packed value after the message.
    ''' </summary>
    Private Sub btnUninstall_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUninstall.Click
        Dim packed As Integer
        Try
            LogInfo("btnUninstall_Click")
            packed = axFBRecorder.UninstallDriver()

            If HiWord(packed) = 1 Then
                MessageBox.Show("Successfully uninstalled, but PC needs to be rebooted for the process to be completed.", "Driver installation.")
            ElseIf HiWord(packed) = 2 Or HiWord(packed) = 0 Then
                MessageBox.Show("Successfully uninstalled.", "Driver installation.")
            ElseIf HiWord(packed) = 3 Then
                MessageBox.Show("Uninstall failed", "Driver installation", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            LogInfo("axFBRecorder.UninstallDriver returned " + packed.ToString())

            ' Codes 0 to 2 mark the driver as removed.
            If HiWord(packed) >= 0 And HiWord(packed) <= 2 Then
                SetInstallUI(2)
            End If
        Catch ex As Exception
            LogError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs after an edit in the property grid and copies the recorder's new value into the
    ''' matching form control, so grid and controls agree. Setting those controls fires their own
    ''' change handlers, which write the same value back to the recorder.
    ''' </summary>
    Private Sub pgRecorder_PropertyValueChanged(ByVal s As Object, ByVal e As PropertyValueChangedEventArgs) Handles pgRecorder.PropertyValueChanged
        LogInfo("pgRecorder_PropertyValueChanged ChangedItem.Label: " & _
                     e.ChangedItem.Label)
        LogInfo("ChangedItem.Value: " + e.ChangedItem.Value.ToString())

        Select Case e.ChangedItem.Label
            Case "Filename"
                tbFilePath.Text = axFBRecorder.Filename
            ' This is the inverse of cbRecordMode_SelectedIndexChanged: RecordMode 1 maps to index
            ' 0; otherwise CompatibilityMode 0, 1 and 2 map to indexes 2, 1 and 3, and any other
            ' value leaves the combo unchanged.
            Case "RecordMode", "CompatibilityMode"
                If axFBRecorder.RecordMode = 1 Then
                    cbRecordMode.SelectedIndex = 0
                Else
                    Select Case axFBRecorder.CompatibilityMode
                        Case 0
                            cbRecordMode.SelectedIndex = 2
                        Case 1
                            cbRecordMode.SelectedIndex = 1
                        Case 2
                            cbRecordMode.SelectedIndex = 3
                    End Select
                End If
            Case "RecordMouseCursor"
                chkMouseVisible.Checked = axFBRecorder.RecordMouseCursor
            Case "RecordSound"
                chkRecordSound.Checked = axFBRecorder.RecordSound
            Case "DisableHardwareAcceleration"
                chkDisableHardwareAcceleration.Checked = axFBRecorder.DisableHardwareAcceleration
            Case "FramesPerSec"
                nudFrameRate.Value = axFBRecorder.FramesPerSec
            Case "VistaRecordDualSources"
                chkRecordDualSource.Checked = axFBRecorder.VistaRecordDualSources
        End Select
    End Sub

    Private Sub btnAbout_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAbout.Click
        Dim dlg As New AboutForm
        dlg.ShowDialog()
    End Sub


    ''' <summary>
    ''' Maps combo index to recorder settings: 0 sets RecordMode 1, while 1, 2 and 3 set RecordMode
    ''' 0 with CompatibilityMode 1, 0 and 2.
    ''' </summary>
    Private Sub cbRecordMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbRecordMode.SelectedIndexChanged
        LogInfo("cbRecordMode_SelectedIndexChanged cbRecordMode.SelectedIndex: " + _
                     cbRecordMode.SelectedIndex.ToString())
        Select Case cbRecordMode.SelectedIndex
            Case 0
                axFBRecorder.RecordMode = 1
            Case 1
                axFBRecorder.RecordMode = 0
                ' On OS major version 6 or later index 1 is refused: after the message the combo
                ' moves to 2, which re-enters this handler and sets CompatibilityMode 0 before the
                ' outer call finishes.
                If Me.IsVistaOrLater Then
                    MessageBox.Show("DirectX recording mode is not supported by FB SDK on Vista.")
                    cbRecordMode.SelectedIndex = 2
                Else
                    axFBRecorder.CompatibilityMode = 1
                End If
            Case 2
                axFBRecorder.RecordMode = 0
                axFBRecorder.CompatibilityMode = 0
            Case 3
                axFBRecorder.RecordMode = 0
                axFBRecorder.CompatibilityMode = 2
        End Select

        pgRecorder.Refresh()
    End Sub

    ''' <summary>
    ''' Attached in MainForm_Load rather than by Handles, like nudFrameRate_ValueChanged.
    ''' </summary>
    Private Sub chkMouseVisible_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        LogInfo("chkMouseVisible_CheckedChanged chkMouseVisible.Checked: " + _
                     chkMouseVisible.Checked.ToString())
        axFBRecorder.RecordMouseCursor = chkMouseVisible.Checked
        pgRecorder.Refresh()
    End Sub

    Private Sub chkDisableHardwareAcceleration_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkDisableHardwareAcceleration.CheckedChanged
        LogInfo("chkDisableHardwareAcceleration_CheckedChanged chkDisableHardwareAcceleration.Checked: " + _
                     chkDisableHardwareAcceleration.Checked.ToString())
        axFBRecorder.DisableHardwareAcceleration = chkDisableHardwareAcceleration.Checked
        pgRecorder.Refresh()
    End Sub

    Private Sub nudFrameRate_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        LogInfo("nudFrameRate_ValueChanged FramesPerSec: " + nudFrameRate.Value.ToString())
        ' Convert.ToInt32 rounds the Decimal spinner value to the nearest integer with ties to
        ' even, so 12.5 becomes 12.
        axFBRecorder.FramesPerSec = Convert.ToInt32(nudFrameRate.Value)
        pgRecorder.Refresh()
    End Sub

    Private Sub cmbMonitor_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbMonitor.SelectedIndexChanged
        LogInfo("cmbMonitor_SelectedIndexChanged: " + cmbMonitor.Text)
        ' The label "1" selects monitor 0.
        axFBRecorder.SelectMonitor(Int32.Parse(cmbMonitor.Text) - 1)
        UpdateStatus()
    End Sub

    ''' <summary>
    ''' Fills soundSources once at load. On OS major version 6 or later each source comes from one
    ''' flat index and carries its own deviceName, so each device name is added to cbDevices only
    ''' once. On older systems sources are nested under devices, and GetSoundSources(devId) must run
    ''' before SoundSourcesCount and GetSoundSource are read for that device.
    ''' </summary>
    Private Sub FillSoundSourceList()
        LogInfo("FillSoundSourceList IsVista: " + IsVistaOrLater.ToString())

        If IsVistaOrLater Then
            Dim vistaSoundSourcesCount As Integer = axFBRecorder.VistaSoundSourcesCount
            LogInfo("vistaSoundSourcesCount: " + vistaSoundSourcesCount.ToString())

            For i As Integer = 0 To vistaSoundSourcesCount - 1
                Dim s As SoundSource = New SoundSource(i)

                axFBRecorder.GetVistaSoundSource(i, s.deviceName, _
                        s.sourceName, s.sourceFullName, s.waveID, s.componentType)

                LogInfo("SoundSource: " + s.ToFullString())

                If Not cbDevices.Items.Contains(s.deviceName) Then
                    cbDevices.Items.Add(s.deviceName)
                End If

                soundSources.Add(s)
            Next

        Else
            ' Dual-source recording is only offered on the newer branch.
            chkRecordDualSource.Enabled = False
            Dim soundDevicesCount As Integer = axFBRecorder.SoundDevicesCount
            LogInfo("soundDevicesCount: " + soundDevicesCount.ToString())

            For i As Integer = 0 To soundDevicesCount - 1
                Dim devName As String = ""
                Dim devId As Integer = 0
                axFBRecorder.GetSoundDevice(i, devName, devId)
                cbDevices.Items.Add(devName)

                axFBRecorder.GetSoundSources(devId)
                Dim soundSourcesCount As Integer = axFBRecorder.SoundSourcesCount
                LogInfo("devName=" + devName + " devId" + _
                             devId.ToString() + _
                             " soundSourcesCount=" + _
                             soundSourcesCount.ToString())

                For j As Integer = 0 To soundSourcesCount - 1
                    Dim s As SoundSource = New SoundSource(j)
                    ' The device id and name are copied from the enclosing device, because
                    ' GetSoundSource only fills the line and control ids and componentType.
                    s.soundDeviceId = devId
                    s.deviceName = devName

                    axFBRecorder.GetSoundSource(j, _
                                                s.lineID, _
                                                s.mUXControlID, _
                                                s.muteControlID, _
                                                s.volControlID, _
                                                s.componentType)
                    soundSources.Add(s)
                    LogInfo("SoundSource: " + s.ToFullString())
                Next
            Next
        End If
    End Sub

    Private Sub cbDevices_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbDevices.SelectedIndexChanged
        LogInfo("cbDevices_SelectedIndexChanged")
        UpdateSoundSources()
    End Sub

    ''' <summary>
    ''' Rebuilds cbSoundSource from soundSources for the selected device name. On the newer branch
    ''' the dual-source box splits sources by waveID: checked keeps only -1, unchecked keeps 0 or
    ''' above. A device with sources at waveID -1, 0 and 3 lists one entry when checked and two when
    ''' unchecked. After the rebuild no entry is selected until the user picks one.
    ''' </summary>
    Private Sub UpdateSoundSources()
        LogInfo("UpdateSoundSources")
        cbSoundSource.Items.Clear()

        Dim deviceName As String = cbDevices.SelectedItem
        LogInfo("deviceName: " + deviceName)

        ' With no device selected the list stays empty.
        If Not deviceName Is Nothing Then
            For Each s As SoundSource In soundSources
                LogInfo("SoundSource: " + s.ToString())
                If s.deviceName = deviceName Then
                    Dim ok As Boolean = True
                    If Me.IsVistaOrLater Then
                        LogInfo("chkRecordDualSource.Checked: " + _
                        chkRecordDualSource.Checked.ToString())
                        LogInfo("s.waveID: " + s.waveID.ToString())
                        If chkRecordDualSource.Checked Then
                            ok = s.waveID = -1
                        Else
                            ok = s.waveID >= 0
                        End If
                    End If
                    If ok Then
                        cbSoundSource.Items.Add(s)
                    End If
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Fills cbMic only on the newer branch with dual-source checked, taking every source whose
    ''' componentType is 4099 from all devices, not only the selected one.
    ''' </summary>
    Private Sub UpdateMics()
        LogInfo("UpdateMics")
        cbMic.Items.Clear()

        LogInfo("chkRecordDualSource.Checked: " + _
                       chkRecordDualSource.Checked.ToString())

        lblMic.Enabled = chkRecordDualSource.Checked
        cbMic.Enabled = chkRecordDualSource.Checked

        If (Me.IsVistaOrLater And chkRecordDualSource.Checked) Then
            For Each s As SoundSource In soundSources
                LogInfo("SoundSource: " + s.ToString())
                If s.componentType = 4099 Then
                    cbMic.Items.Add(s)
                End If
            Next

        End If

    End Sub

    Private Sub cbSoundSource_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbSoundSource.SelectedIndexChanged
        LogInfo("cbSoundSource_SelectedIndexChanged")
        SetSoundSource()
    End Sub

    ''' <summary>
    ''' Applies the chosen source. A waveID of -1 switches the recorder to dual sources by full
    ''' name, and microphone recording follows the checkbox; any other waveID selects that ID and
    ''' turns dual sources off. Older systems select by device id and source id. With nothing
    ''' selected only the source name is cleared, and mute and metering are refreshed in every case.
    ''' </summary>
    Private Sub SetSoundSource()
        LogInfo("SetSoundSource")
        Dim s As SoundSource = cbSoundSource.SelectedItem

        If Not s Is Nothing Then
            LogInfo("SoundSource: " + s.ToString())
            If Me.IsVistaOrLater Then
                LogInfo("s.waveID: " + s.waveID.ToString())
                If s.waveID = -1 Then
                    axFBRecorder.VistaRecordDualSources = True
                    axFBRecorder.VistaSoundSourceName = s.sourceFullName
                    If chkRecordDualSource.Checked Then
                        axFBRecorder.VistaRecordMicrophone = True
                    Else
                        axFBRecorder.VistaRecordMicrophone = False
                    End If
                Else
                    axFBRecorder.VistaSoundSource = s.waveID
                    axFBRecorder.VistaRecordDualSources = False
                End If
            Else
                axFBRecorder.SoundDevice = s.soundDeviceId
                axFBRecorder.SoundSource = s.id
            End If
        Else
            axFBRecorder.VistaSoundSourceName = ""
        End If
        UpdateMute()
        UpdateSoundInput()
    End Sub

    Private Sub UpdateMute()
        ' Mute needs sound recording on and a source chosen.
        btnMute.Enabled = chkRecordSound.Checked _
        And Not cbSoundSource.SelectedItem Is Nothing
    End Sub

    ''' <summary>
    ''' Sends the chosen microphone's waveID, or 0 when no microphone is selected, then refreshes
    ''' metering.
    ''' </summary>
    Private Sub SetMic()
        LogInfo("SetMic")
        Dim s As SoundSource = cbMic.SelectedItem

        If Not s Is Nothing Then
            LogInfo("SoundSource: " + s.ToString())
            axFBRecorder.VistaMicrophoneID = s.waveID
        Else
            axFBRecorder.VistaMicrophoneID = 0
        End If
        UpdateSoundInput()
    End Sub

    Private Sub chkRecordSound_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkRecordSound.CheckedChanged
        LogInfo("chkRecordSound_CheckedChanged chkRecordSound.Checked: " + chkRecordSound.Checked.ToString())
        UpdateSoundPanel()
    End Sub

    ''' <summary>
    ''' Enables the sound controls from chkRecordSound and pushes RecordSound; the microphone combo
    ''' also needs the newer branch and the dual-source box. The timer runs only while sound is
    ''' recorded, so tSoundInput_Tick polls only then.
    ''' </summary>
    Private Sub UpdateSoundPanel()
        LogInfo("UpdateSoundPanel")
        Dim recordSound As Boolean = chkRecordSound.Checked

        chkRecordDualSource.Enabled = recordSound And Me.IsVistaOrLater
        lblSoundDevice.Enabled = recordSound
        lblSoundSource.Enabled = recordSound
        axFBRecorder.RecordSound = recordSound
        cbMic.Enabled = recordSound And Me.IsVistaOrLater And chkRecordDualSource.Checked
        lblMic.Enabled = cbMic.Enabled
        cbSoundSource.Enabled = recordSound
        cbDevices.Enabled = recordSound
        pgRecorder.Refresh()
        pbSoundInput.Enabled = recordSound
        tSoundInput.Enabled = recordSound
        UpdateMute()
        UpdateSoundInput()
    End Sub

    Private Sub UpdateSoundInput()
        Dim recordSound As Boolean = chkRecordSound.Checked
        ' Input-level querying follows chkRecordSound, and the meter is zeroed when it is off so
        ' no old level stays visible.
        axFBRecorder.EnableSoundInputQuery = recordSound
        If Not recordSound Then
            pbSoundInput.Value = 0
        End If
    End Sub

    ''' <summary>
    ''' Order matters: the flag is written first, then the source list is refiltered under the new
    ''' checkbox state. SetSoundSource then sees no selection and clears the source name. UpdateMics
    ''' and SetMic do the same for the microphone, leaving VistaMicrophoneID at 0 until the user
    ''' picks one.
    ''' </summary>
    Private Sub chkRecordDualSource_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkRecordDualSource.CheckedChanged
        LogInfo("chkRecordDualSource_CheckedChanged chkRecordDualSource.Checked: " + chkRecordDualSource.Checked.ToString())
        axFBRecorder.VistaRecordDualSources = chkRecordDualSource.Checked
        UpdateSoundSources()
        SetSoundSource()
        UpdateMics()
        SetMic()
        pgRecorder.Refresh()
    End Sub

    Private Sub cbMic_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbMic.SelectedIndexChanged
        SetMic()
    End Sub

    ''' <summary>
    ''' Only warns; recorderLog_LogInfo reads the checkbox on every log line.
    ''' </summary>
    Private Sub chkFileLog_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkFileLog.CheckedChanged
        If chkFileLog.Checked Then
            MessageBox.Show("File logging enabled, performance will suffer")
        End If
    End Sub

    ''' <summary>
    ''' Sets the selected source's volume to 0, by waveID on the newer branch or by device and line
    ''' ids on older systems; without a selection it does nothing.
    ''' </summary>
    Private Sub btnMute_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMute.Click
        Dim  s As SoundSource = cbSoundSource.SelectedItem
        If Not s Is nothing Then
            If Me.IsVistaOrLater Then
                axFBRecorder.SetVistaSoundVolumeValue(s.waveID, 0)
            Else
                axFBRecorder.SetSoundLineVolume(s.soundDeviceId, s.lineID, 0)
            End If
        End If
    End Sub

    Private Sub tSoundInput_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tSoundInput.Tick
        If chkRecordSound.Checked Then
            ' The range is set before Value, so each reading is checked against the recorder's
            ' current maximum.
            pbSoundInput.Minimum = 0
            pbSoundInput.Maximum = axFBRecorder.SoundInputMaximum
            pbSoundInput.Value = axFBRecorder.SoundInputValue
        End If
    End Sub

End Class
