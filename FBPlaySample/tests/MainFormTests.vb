Imports System.IO.Compression

''' <summary>The player sample's jobs (P1-P7) through its MainForm, on movies made here.</summary>
Public Class MainFormTests
    Implements IDisposable

    ''' <summary>
    ''' One fixed folder under the temp path serves every test; Movie deletes any existing file of
    ''' the same name, so reruns can reuse names such as five.fbr.
    ''' </summary>
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "FBPlaySampleTests")
    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so each test starts on a fresh
    ''' form.
    ''' </summary>
    Private ReadOnly form As New MainForm

    Public Sub New()
        Directory.CreateDirectory(dir)
        form.Show()
        ' Show followed by DoEvents lets the form's Load handler and pending window messages run
        ' before the first assertion reads any control.
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Only the form is disposed; the temp folder and the movies written into it stay on disk.
        form.Dispose()
    End Sub

    ''' <summary>Writes a movie in the stand-ins' format: frames at fps, size 320x200.</summary>
    Private Function Movie(name As String, frames As Integer, fps As Integer) As String
        Dim file = Path.Combine(dir, name)
        ' ZipArchiveMode.Create throws when the file already exists, so an earlier file must be
        ' removed first.
        If IO.File.Exists(file) Then IO.File.Delete(file)
        Using zip = ZipFile.Open(file, ZipArchiveMode.Create)
            Using w As New StreamWriter(zip.CreateEntry("movie.txt").Open())
                ' Lines are separated by vbLf only; P2 expects width 320, height 200 and the given
                ' fps to appear in Status.
                w.Write("width 320" & vbLf & "height 200" & vbLf & "fps " & fps & vbLf)
            End Using
            Using w As New StreamWriter(zip.CreateEntry("frames.txt").Open())
                For i = 0 To frames - 1
                    ' For frames = 3 this writes "frame 0 0", "frame 1 1" and "frame 2 2", one
                    ' line per frame.
                    w.Write("frame " & i & " " & i & vbLf)
                Next
            End Using
        End Using
        Return file
    End Function

    Private Function NotAMovie() As String
        Dim file = Path.Combine(dir, "notes.fbr")
        ' WriteAllText overwrites, and the plain text is not a zip archive, which is what the
        ' failure tests rely on to make LoadFile fail.
        IO.File.WriteAllText(file, "not a movie")
        Return file
    End Function

    ''' <summary>Picks the file with the "..." button (answers first, then the message if one is expected).</summary>
    Private Sub Choose(file As String, Optional failing As Boolean = False)
        Modal.ChooseFile(file)
        If failing Then Modal.Answer(DialogResult.OK)
        ' The file choice and the OK answer for the expected error message are both queued before
        ' the click that opens the dialogs.
        form.btnFilePath.PerformClick()
    End Sub

    Private ReadOnly Property Status As String
        Get
            ' The tests search this text with Contains, so they depend on the "Name: value" line
            ' format, not on line positions.
            Return form.tpStatus.Controls(0).Text
        End Get
    End Property

    Private ReadOnly Property Zoom As ComboBox
        Get
            ' Single throws when the form holds no ComboBox or more than one, so adding another
            ' combo box would break every test that reads Zoom.
            Return Modal.All(form).OfType(Of ComboBox)().Single()
        End Get
    End Property

    Private Sub EditInGrid(label As String, value As Object)
        Modal.EditInGrid(form.pgPlayer, label, value)
    End Sub

    Private Sub AssertButtons(start As Boolean, pause As Boolean, [stop] As Boolean)
        ' Comparing arrays reports all three states at once, in the order start, pause, stop.
        Assert.Equal({start, pause, [stop]}, {form.btnStart.Enabled, form.btnPause.Enabled, form.btnStop.Enabled})
    End Sub

    <Fact>
    Public Sub P1_StartShowsThePlayerTheZoomListAt100AndTheStatus()
        ' The cast requires the list to hold Integer items, not strings.
        Assert.Equal({25, 50, 75, 100}, Zoom.Items.Cast(Of Integer)())
        Assert.Equal(100, Zoom.SelectedItem)
        Assert.Equal(100, form.axFBPlayer.Zoom)
        Assert.Equal({"Player", "Options", "Status"}, form.tcMain.TabPages.Cast(Of TabPage)().Select(Function(p) p.Text))
        Assert.Contains("IsMovieLoaded: False", Status)
        AssertButtons(False, False, False)
        Assert.True(form.pgPlayer.Enabled)
    End Sub

    <Fact>
    Public Sub P2_PickingAMovieLoadsItAndAFileThatFailsShowsAMessage()
        Dim file = Movie("five.fbr", 5, 10)
        Choose(file)
        Assert.Equal(file, form.tbFilePath.Text)
        Assert.True(form.axFBPlayer.IsMovieLoaded)
        Assert.Contains("Frames: 5" & vbCrLf & "FramesPerSec: 10" & vbCrLf & "MovieWidth: 320" & vbCrLf & "MovieHeight: 200", Status)
        ' 500 equals 5 frames times 1000 divided by 10 fps.
        Assert.Contains("Length: 500", Status)
        AssertButtons(True, False, False)

        ' Cancel changes nothing.
        Modal.Answer(DialogResult.Cancel)
        form.btnFilePath.PerformClick()
        Assert.Equal(file, form.tbFilePath.Text)
        Assert.True(form.axFBPlayer.IsMovieLoaded)

        Dim bad = NotAMovie()
        Choose(bad, failing:=True)
        Assert.Contains("axFBPlayer.LoadFile failed.", Modal.Shown.Last())
        ' After a failed load, the path box keeps the bad file name even though no movie is
        ' loaded.
        Assert.Equal(bad, form.tbFilePath.Text)
        Assert.False(form.axFBPlayer.IsMovieLoaded)
        AssertButtons(False, False, False)
    End Sub

    <Fact>
    Public Sub P3_StartPauseContinueStopAndTheButtonsFollow()
        Choose(Movie("long.fbr", 200, 10))
        ' Selecting Status first lets the test see Start switch to the Player tab.
        form.tcMain.SelectedTab = form.tpStatus
        form.btnStart.PerformClick()
        Assert.Same(form.tpPlayer, form.tcMain.SelectedTab)
        AssertButtons(False, True, True)
        Assert.False(form.pgPlayer.Enabled)
        Assert.Equal("Pause", form.btnPause.Text)

        form.btnPause.PerformClick()
        Assert.True(form.axFBPlayer.Pause)
        Assert.Equal("Continue", form.btnPause.Text)
        ' The grid is editable while paused and locked again on Continue.
        Assert.True(form.pgPlayer.Enabled)
        AssertButtons(False, True, True)

        form.btnPause.PerformClick()
        Assert.False(form.axFBPlayer.Pause)
        Assert.Equal("Pause", form.btnPause.Text)
        Assert.False(form.pgPlayer.Enabled)

        form.btnStop.PerformClick()
        AssertButtons(True, False, False)
        Assert.True(form.pgPlayer.Enabled)
        ' Stop rewinds to frame 0.
        Assert.Equal(0, form.axFBPlayer.CurrentFrame)
    End Sub

    <Fact>
    Public Sub P3_ReachingTheLastFrameStopsThroughOnPause()
        ' At 50 fps, 3 frames take a fraction of a second, well inside the 10-second deadline.
        Choose(Movie("three.fbr", 3, 50))
        Dim frames As New List(Of Integer)
        AddHandler form.axFBPlayer.OnCurrentFrameChanged, Sub(s, e) frames.Add(e.frame)
        form.btnStart.PerformClick()
        Dim until = Date.Now.AddSeconds(10)
        ' Start becoming enabled again marks the end of playback; the deadline keeps the test from
        ' hanging if it never ends.
        While Not form.btnStart.Enabled AndAlso Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        End While
        ' No 0 is expected: neither the start nor the rewind at the end counts as a frame change
        ' here, though CurrentFrame is 0 afterwards.
        Assert.Equal({1, 2}, frames)
        AssertButtons(True, False, False)
        Assert.Equal("Pause", form.btnPause.Text)
        Assert.False(form.axFBPlayer.Pause)
        Assert.Equal(0, form.axFBPlayer.CurrentFrame)
    End Sub

    <Fact>
    Public Sub P5_LoopedPlaysOnFromTheFirstFrame()
        Choose(Movie("three.fbr", 3, 50))
        form.tcMain.SelectedTab = form.tpOptions
        EditInGrid("Looped", True)
        Dim frames As New List(Of Integer)
        AddHandler form.axFBPlayer.OnCurrentFrameChanged, Sub(s, e) frames.Add(e.frame)
        form.btnStart.PerformClick()
        Dim until = Date.Now.AddSeconds(10)
        While frames.Count < 5 AndAlso Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        End While
        ' With Looped set, frame 0 follows frame 2; Take(5) ignores any frames reported after the
        ' loop exits.
        Assert.Equal({1, 2, 0, 1, 2}, frames.Take(5))
        AssertButtons(False, True, True)
        ' Looped playback would not stop on its own, so it is stopped before Dispose.
        form.btnStop.PerformClick()
    End Sub

    <Fact>
    Public Sub P4_TheZoomListSetsThePlayersZoomAlsoAfterALoad()
        Zoom.SelectedItem = 50
        Assert.Equal(50, form.axFBPlayer.Zoom)
        Choose(Movie("five.fbr", 5, 10))
        ' Loading must keep the zoom chosen before the load.
        Assert.Equal(50, form.axFBPlayer.Zoom)
        Assert.Contains("Zoom: 50", Status)
    End Sub

    <Fact>
    Public Sub P5_TheGridEditsThePlayerAndAFilenameChangeReloads()
        Choose(Movie("five.fbr", 5, 10))
        form.tcMain.SelectedTab = form.tpOptions
        EditInGrid("Looped", True)
        Assert.True(form.axFBPlayer.Looped)

        Dim other = Movie("seven.fbr", 7, 5)
        ' A Filename edit in the grid is expected to reload, so the path box and Frames follow the
        ' new movie.
        EditInGrid("Filename", other)
        Assert.Equal(other, form.tbFilePath.Text)
        Assert.Equal(7, form.axFBPlayer.Frames)
        Assert.Contains("Frames: 7", Status)
        AssertButtons(True, False, False)

        Dim bad = NotAMovie()
        ' Queued before the edit because the failing load shows a message.
        Modal.Answer(DialogResult.OK)
        EditInGrid("Filename", bad)
        Assert.Contains("axFBPlayer.LoadFile failed.", Modal.Shown.Last())
        Assert.Equal(bad, form.tbFilePath.Text)
        AssertButtons(False, False, False)
    End Sub

    <Fact>
    Public Sub P6_TheStatusTabIsASnapshotTakenOnEnteringIt()
        Choose(Movie("five.fbr", 5, 10))
        Zoom.SelectedItem = 75
        ' Changing the zoom does not refresh Status; only entering the tab takes a new snapshot.
        Assert.Contains("Zoom: 100", Status)
        form.tcMain.SelectedTab = form.tpStatus
        Assert.Contains("Zoom: 75", Status)
        Assert.Contains("Filename: " & form.tbFilePath.Text, Status)
    End Sub

    <Fact>
    Public Sub P7_AboutShowsTheProgramAndCloseEndsIt()
        Modal.Answer(DialogResult.OK)
        form.btnAbout.PerformClick()
        Assert.StartsWith("About FBPlaySample", Modal.Shown.Last())
        form.btnClose.PerformClick()
        ' Close is expected to hide the form, and Dispose still runs after it.
        Assert.False(form.Visible)
    End Sub
End Class
