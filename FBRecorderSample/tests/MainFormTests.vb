Imports System.IO.Compression
Imports System.Reflection

''' <summary>The recorder sample's jobs (R1-R13) through its MainForm, on the recorder stand-in.</summary>
Public Class MainFormTests
    Implements IDisposable

    ''' <summary>
    ''' All tests share this temp folder, and it becomes the current directory, so relative names
    ''' like samplelog.txt resolve inside it.
    ''' </summary>
    Private Shared ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "FBRecorderSampleTests")
    ''' <summary>
    ''' Windows major version 6 or later; several tests expect different list contents and
    ''' properties there.
    ''' </summary>
    Private ReadOnly vista As Boolean = Environment.OSVersion.Version.Major >= 6
    Private ReadOnly form As MainForm

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets a fresh form and an empty log
    ''' file.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(dir)
        Directory.SetCurrentDirectory(dir)
        ' The file is deleted first so that Log reads only what this test's form wrote.
        File.Delete("samplelog.txt")
        form = New MainForm
        ' The answer has to be queued before Show, because the notice appears while Show runs
        ' Load.
        Modal.Answer(DialogResult.OK) ' the file-log notice Load shows
        form.Show()
        ' This lets pending window messages run so the form finishes loading before the test body
        ' starts.
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
    End Sub

    ''' <summary>
    ''' Finds a named control among those Modal.All returns for the form. Single throws on no match
    ''' or several, so a renamed control fails the test at once.
    ''' </summary>
    Private Function Ctl(Of T As Control)(name As String) As T
        Return Modal.All(form).OfType(Of T)().Single(Function(c) c.Name = name)
    End Function

    Private ReadOnly Property Log As String
        Get
            ' The file is read again on each access, so assertions see everything logged up to
            ' that moment.
            Return File.ReadAllText("samplelog.txt")
        End Get
    End Property

    ''' <summary>
    ''' Keeps the message loop turning for ms milliseconds so timers and other events still fire
    ''' while the test waits; sleeping alone would freeze the form.
    ''' </summary>
    Private Shared Sub Pump(ms As Integer)
        Dim clock = Diagnostics.Stopwatch.StartNew()
        While clock.ElapsedMilliseconds < ms
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        End While
    End Sub

    Private Sub EditInGrid(label As String, value As Object)
        Modal.EditInGrid(form.pgRecorder, label, value)
    End Sub

    ''' <summary>
    ''' Returns a full path in the test folder with any old file removed, so File.Exists and the zip
    ''' checks only see output from this run.
    ''' </summary>
    Private Function NewFile(name As String) As String
        Dim file = Path.Combine(dir, name)
        IO.File.Delete(file)
        Return file
    End Function

    <Fact>
    Public Sub R1_LoadSetsEverythingUp()
        ' The last message shown is the notice answered in the constructor.
        Assert.Contains("File logging enabled, performance will suffer", Modal.Shown.Last())
        Assert.EndsWith("Default.fbr", form.tbFilePath.Text)
        Assert.Equal(form.tbFilePath.Text, form.axFBRecorder.Filename)
        Assert.Equal("YOUR_RUNTIME_LICENCE_KEY", form.axFBRecorder.RuntimeLicence)
        Assert.Equal(If(vista, 2, 0), Ctl(Of ComboBox)("cbRecordMode").SelectedIndex)
        Assert.True(form.btnInstall.Enabled)
        Assert.False(form.btnUninstall.Enabled)
        Assert.Equal(Screen.AllScreens.Length, Ctl(Of ComboBox)("cmbMonitor").Items.Count)
        Assert.Equal({"Virtual Sound Device"}, Ctl(Of ComboBox)("cbDevices").Items.Cast(Of String)())
        Assert.Contains("MainForm_Load", Log)
        ' Changing the numeric box has to reach the recorder at once, with no separate apply step.
        Ctl(Of NumericUpDown)("nudFrameRate").Value = 4
        Assert.Equal(4, form.axFBRecorder.FramesPerSec)
    End Sub

    <Fact>
    Public Sub R2_ChooseOutputFile()
        Dim file = NewFile("chosen.fbr")
        ' This queues the path the file dialog will return; the click must then update both the
        ' text box and the recorder.
        Modal.ChooseFile(file)
        form.btnFilePath.PerformClick()
        Assert.Equal(file, form.tbFilePath.Text)
        Assert.Equal(file, form.axFBRecorder.Filename)
    End Sub

    <Fact>
    Public Sub R3_StartPauseContinueStopWritesTheMovie()
        Dim file = NewFile("recorded.fbr")
        ' The path is set on the recorder directly, which bypasses the dialog.
        form.axFBRecorder.Filename = file
        Ctl(Of NumericUpDown)("nudFrameRate").Value = 5
        ' Total time starts just before Start; the upper frame bound below is derived from it.
        Dim total = Diagnostics.Stopwatch.StartNew()
        form.btnStart.PerformClick()
        ' While recording, Start is off, Pause and Stop are on, and Pause still reads Pause.
        Assert.Equal({False, True, True, "Pause"}, {form.btnStart.Enabled, form.btnPause.Enabled, form.btnStop.Enabled, form.btnPause.Text})
        Pump(300)
        ' This times the span from the Pause click to the Continue click.
        Dim paused = Diagnostics.Stopwatch.StartNew()
        form.btnPause.PerformClick()
        Assert.Equal("Continue", form.btnPause.Text)
        Assert.Contains("Pause: True", form.tbStatus.Text)
        Pump(1000)
        ' A second click on the same button continues the recording.
        form.btnPause.PerformClick()
        paused.Stop()
        Pump(300)
        form.btnStop.PerformClick()
        Assert.Equal({True, False, False}, {form.btnStart.Enabled, form.btnPause.Enabled, form.btnStop.Enabled})
        Assert.Contains("IsRecording: False", form.tbStatus.Text)
        Using zip = ZipFile.OpenRead(file)
            ' Reads one archive entry as text. GetEntry returns Nothing for a missing name, so a
            ' missing entry throws here.
            Dim text = Function(n As String) New StreamReader(zip.GetEntry(n).Open()).ReadToEnd()
            Assert.Contains("fps 5", text("movie.txt"))
            ' frames.txt counts one frame per non-empty line; for example, 2600 ms in all with
            ' 1100 ms paused allows 2 to 1500*5\1000+2 = 9 frames.
            Dim frames = text("frames.txt").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Length
            ' real time at 5 per second, the paused time left out
            Assert.InRange(frames, 2, (total.ElapsedMilliseconds - paused.ElapsedMilliseconds) * 5 \ 1000 + 2)
            Assert.NotNull(zip.GetEntry("frame0.png"))
        End Using
    End Sub

    <Fact>
    Public Sub R4_RecordModeListSetsTheModes()
        Dim modes = Ctl(Of ComboBox)("cbRecordMode")
        ' Each triple holds the list index, the expected RecordMode and the expected
        ' CompatibilityMode, where -1 means not checked: index 0 gives mode 1, index 2 gives mode
        ' 0 with compatibility 0, and index 3 gives mode 0 with compatibility 2.
        For Each c In {({0, 1, -1}), ({2, 0, 0}), ({3, 0, 2})}
            modes.SelectedIndex = c(0)
            Assert.Equal(c(1), form.axFBRecorder.RecordMode)
            If c(2) >= 0 Then Assert.Equal(c(2), form.axFBRecorder.CompatibilityMode)
        Next
        ' On major version 6 or later, choosing index 1 shows a message, so its answer is queued
        ' first.
        If vista Then Modal.Answer(DialogResult.OK)
        modes.SelectedIndex = 1
        ' There the choice is refused and the list falls back to index 2 with compatibility 0;
        ' elsewhere index 1 stays and sets compatibility 1.
        Assert.Equal(If(vista, 2, 1), modes.SelectedIndex)
        Assert.Equal(If(vista, 0, 1), form.axFBRecorder.CompatibilityMode)
        If vista Then Assert.Contains("DirectX recording mode is not supported", Modal.Shown.Last())
    End Sub

    <Fact>
    Public Sub R4_GridModesSetTheList()
        Dim modes = Ctl(Of ComboBox)("cbRecordMode")
        ' The mapping also works backwards: RecordMode 1 selects index 0.
        EditInGrid("RecordMode", 1)
        Assert.Equal(0, modes.SelectedIndex)
        ' This is set straight on the recorder so the next grid edit sees compatibility 2.
        ' RecordMode 0 with it selects index 3, and compatibility 0 then selects index 2.
        form.axFBRecorder.CompatibilityMode = 2
        EditInGrid("RecordMode", 0)
        Assert.Equal(3, modes.SelectedIndex)
        EditInGrid("CompatibilityMode", 0)
        Assert.Equal(2, modes.SelectedIndex)
    End Sub

    <Fact>
    Public Sub R5_FrameRateCursorAndAcceleration()
        ' Each control maps to one recorder property; clearing chkMouseVisible clears
        ' RecordMouseCursor.
        Ctl(Of NumericUpDown)("nudFrameRate").Value = 3
        Ctl(Of CheckBox)("chkMouseVisible").Checked = False
        Ctl(Of CheckBox)("chkDisableHardwareAcceleration").Checked = True
        Assert.Equal(3, form.axFBRecorder.FramesPerSec)
        Assert.False(form.axFBRecorder.RecordMouseCursor)
        Assert.True(form.axFBRecorder.DisableHardwareAcceleration)
    End Sub

    <Fact>
    Public Sub R6_MonitorChoice()
        Dim monitors = Ctl(Of ComboBox)("cmbMonitor")
        ' The last monitor is picked so that the index differs from 0 whenever more than one
        ' screen exists.
        monitors.SelectedIndex = monitors.Items.Count - 1
        Assert.Equal(monitors.Items.Count - 1, form.axFBRecorder.GetCurrentMonitor())
        Assert.Contains("Current Monitor: " & (monitors.Items.Count - 1), form.tbStatus.Text)
    End Sub

    <Fact>
    Public Sub R7_SoundDeviceSourceDualMicAndInput()
        ' Turning sound on must also turn on sound input queries.
        Ctl(Of CheckBox)("chkRecordSound").Checked = True
        Assert.True(form.axFBRecorder.RecordSound)
        Assert.True(form.axFBRecorder.EnableSoundInputQuery)
        Ctl(Of ComboBox)("cbDevices").SelectedIndex = 0
        Dim sources = Ctl(Of ComboBox)("cbSoundSource")
        ' On major version 6 or later the index goes to VistaSoundSource, and otherwise to
        ' SoundSource.
        sources.SelectedIndex = 1
        If vista Then
            Assert.Equal(1, form.axFBRecorder.VistaSoundSource)
            Ctl(Of CheckBox)("chkRecordDualSource").Checked = True
            ' With dual sources on, index 0 is Stereo Mix, and the recorder gets its full name
            ' with the device in parentheses.
            sources.SelectedIndex = 0
            Assert.Equal("Stereo Mix (Virtual Sound Device)", form.axFBRecorder.VistaSoundSourceName)
            Assert.True(form.axFBRecorder.VistaRecordDualSources)
            Assert.True(form.axFBRecorder.VistaRecordMicrophone)
            ' Microphone list index 0 maps to VistaMicrophoneID 1.
            Ctl(Of ComboBox)("cbMic").SelectedIndex = 0
            Assert.Equal(1, form.axFBRecorder.VistaMicrophoneID)
        Else
            Assert.Equal(1, form.axFBRecorder.SoundSource)
        End If
        ' Nothing is asserted here; the click only has to run without throwing.
        Ctl(Of Button)("btnMute").PerformClick()
    End Sub

    <Fact>
    Public Sub R7_SourceListsFollowDualSource()
        Ctl(Of CheckBox)("chkRecordSound").Checked = True
        Ctl(Of ComboBox)("cbDevices").SelectedIndex = 0
        Dim names = Function(box As String) String.Join(",", Ctl(Of ComboBox)(box).Items.Cast(Of Object)())
        ' On major version 6 or later, Stereo Mix is left out of the single-source list.
        Assert.Equal(If(vista, "Line In,Microphone", "Line In,Microphone,Stereo Mix"), names("cbSoundSource"))
        If Not vista Then Return
        ' Dual source moves Microphone into its own list and leaves only Stereo Mix as the main
        ' source; unchecking empties and disables the microphone list.
        Ctl(Of CheckBox)("chkRecordDualSource").Checked = True
        Assert.Equal("Stereo Mix", names("cbSoundSource"))
        Assert.Equal("Microphone", names("cbMic"))
        Assert.True(Ctl(Of ComboBox)("cbMic").Enabled)
        Ctl(Of CheckBox)("chkRecordDualSource").Checked = False
        Assert.Equal("", names("cbMic"))
        Assert.False(Ctl(Of ComboBox)("cbMic").Enabled)
    End Sub

    <Fact>
    Public Sub R7_MuteNeedsRecordSoundAndASource()
        Dim mute = Ctl(Of Button)("btnMute")
        Dim record = Ctl(Of CheckBox)("chkRecordSound")
        Ctl(Of ComboBox)("cbDevices").SelectedIndex = 0
        record.Checked = True
        ' Mute stays off until a source is selected, and turning sound off disables it again.
        Assert.False(mute.Enabled)
        Ctl(Of ComboBox)("cbSoundSource").SelectedIndex = 0
        Assert.True(mute.Enabled)
        record.Checked = False
        Assert.False(mute.Enabled)
    End Sub

    <Fact>
    Public Sub R8_InstallAndUninstallDriver()
        ' Each driver message box is answered before the click that shows it.
        Modal.Answer(DialogResult.OK)
        form.btnInstall.PerformClick()
        Assert.Contains("Successfully installed.", Modal.Shown.Last())
        ' IsDriverVersionOK follows the install state together with the two buttons.
        Assert.Equal({False, True, True}, {form.btnInstall.Enabled, form.btnUninstall.Enabled, form.axFBRecorder.IsDriverVersionOK()})
        Modal.Answer(DialogResult.OK)
        form.btnUninstall.PerformClick()
        Assert.Contains("Successfully uninstalled.", Modal.Shown.Last())
        Assert.Equal({True, False, False}, {form.btnInstall.Enabled, form.btnUninstall.Enabled, form.axFBRecorder.IsDriverVersionOK()})
        Assert.Contains("axFBRecorder.UninstallDriver returned 0", Log)
    End Sub

    ''' <summary>A recorder whose driver calls answer a given packed result.</summary>
    Private Class PackedDriver
        Inherits AxBBFlashBackRecorder.AxFBRecorder
        ''' <summary>
        ''' Both driver calls return this value, so a test chooses the result code without a real
        ''' driver.
        ''' </summary>
        Public Result As Integer
        Public Overrides Function InstallDriver() As Integer
            Return Result
        End Function
        Public Overrides Function UninstallDriver() As Integer
            Return Result
        End Function
    End Class

    ''' <summary>Only the high word of the packed result is read: 0-2 succeed, 1 asks for a reboot.</summary>
    <Theory>
    <InlineData(&H10005, "needs to be rebooted", True)>
    <InlineData(&H2FFFF, "Successfully installed.", True)>
    <InlineData(&H30000, "Installation failed", False)>
    <InlineData(&H10000000, "will not be installed", False)>
    Public Sub R8_InstallReadsTheHighWord(packed As Integer, message As String, installed As Boolean)
        ' Replacing the form's recorder lets the click handler see the packed result. &H10005 has
        ' high word 1, the reboot case; &H2FFFF has high word 2 and succeeds whatever the low
        ' word; &H30000 has high word 3 and fails.
        form.axFBRecorder = New PackedDriver With {.Result = packed}
        Modal.Answer(DialogResult.OK)
        form.btnInstall.PerformClick()
        Assert.Contains(message, Modal.Shown.Last())
        Assert.Equal(installed, form.btnUninstall.Enabled)
    End Sub

    <Theory>
    <InlineData(&H1FFFF, "needs to be rebooted", True)>
    <InlineData(&H30000, "Uninstall failed", False)>
    Public Sub R8_UninstallReadsTheHighWord(packed As Integer, message As String, removed As Boolean)
        form.axFBRecorder = New PackedDriver With {.Result = packed}
        ' This is enabled by hand because a fresh form enables only Install.
        form.btnUninstall.Enabled = True
        Modal.Answer(DialogResult.OK)
        form.btnUninstall.PerformClick()
        Assert.Contains(message, Modal.Shown.Last())
        ' Success means the buttons swap back, with Install on and Uninstall off.
        Assert.Equal(removed, form.btnInstall.Enabled AndAlso Not form.btnUninstall.Enabled)
        ' The log records the raw packed value, not just its high word.
        Assert.Contains("axFBRecorder.UninstallDriver returned " & packed, Log)
    End Sub

    <Fact>
    Public Sub R9_GridEditsFlowBackToTheForm()
        ' Each edit goes through the property grid and must appear in the matching form control.
        EditInGrid("FramesPerSec", 7)
        EditInGrid("RecordMouseCursor", False)
        EditInGrid("DisableHardwareAcceleration", True)
        EditInGrid("RecordSound", True)
        EditInGrid("Filename", "/tmp/grid.fbr")
        Assert.Equal(7D, Ctl(Of NumericUpDown)("nudFrameRate").Value)
        Assert.False(Ctl(Of CheckBox)("chkMouseVisible").Checked)
        Assert.True(Ctl(Of CheckBox)("chkDisableHardwareAcceleration").Checked)
        Assert.True(Ctl(Of CheckBox)("chkRecordSound").Checked)
        Assert.Equal("/tmp/grid.fbr", form.tbFilePath.Text)
        If vista Then
            EditInGrid("VistaRecordDualSources", True)
            Assert.True(Ctl(Of CheckBox)("chkRecordDualSource").Checked)
        End If
    End Sub

    <Fact>
    Public Sub R10_AddsOwnWindowBeforeStart()
        ' Recording needs an output file; NewFile removes any stale one, so File.Exists proves
        ' this run wrote it.
        form.axFBRecorder.Filename = NewFile("window.fbr")
        Ctl(Of CheckBox)("chkAddWndToList").Checked = True
        form.btnStart.PerformClick()
        form.btnStop.PerformClick()
        Assert.Contains("axFBRecorder.AddWndToList returned: True", Log)
        Assert.True(File.Exists(form.axFBRecorder.Filename))
    End Sub

    <Fact>
    Public Sub R11_RecorderErrorsAreLoggedWithTheirText()
        Dim errors As New List(Of String)
        ' recorderLog is not public, so it is read by reflection, and renaming the property breaks
        ' this line.
        Dim log = CType(GetType(MainForm).GetProperty("recorderLog", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form), BBLogs.FBLog)
        AddHandler log.LogError, Sub(s) errors.Add(s)
        ' A frame rate of 0 makes Start fail with a recorder error.
        Ctl(Of NumericUpDown)("nudFrameRate").Value = 0
        Modal.Answer(DialogResult.OK)
        form.btnStart.PerformClick()
        ' The recorder's own text is logged first, then the form's failure message.
        Assert.Equal({"FBRecorder error: The frame rate must be at least 1 frame per second.", "axFBRecorder.Start failed"}, errors)
        Assert.Contains("axFBRecorder.Start failed", Modal.Shown.Last())
        ' After a failed start, the Start button stays usable.
        Assert.True(form.btnStart.Enabled)
    End Sub

    <Fact>
    Public Sub R12_FileLogWritesOnlyWhileChecked()
        Dim fileLog = Ctl(Of CheckBox)("chkFileLog")
        fileLog.Checked = False
        Ctl(Of Button)("btnRegion").PerformClick()
        ' With file logging off, handlers write nothing to samplelog.txt.
        Assert.DoesNotContain("btnRegion_Click", Log)
        ' Checking the box shows the performance notice again, so its answer is queued first.
        Modal.Answer(DialogResult.OK)
        fileLog.Checked = True
        Ctl(Of Button)("btnRegion").PerformClick()
        Assert.Contains("btnRegion_Click", Log)
    End Sub

    <Fact>
    Public Sub R13_AboutAndClose()
        Modal.Answer(DialogResult.OK)
        form.btnAbout.PerformClick()
        Assert.Contains("About FBRecorderSample", Modal.Shown.Last())
        ' Close disposes the form, yet the handler's log entry is already in the file.
        form.btnClose.PerformClick()
        Assert.True(form.IsDisposed)
        Assert.Contains("btnClose_Click", Log)
    End Sub
End Class
