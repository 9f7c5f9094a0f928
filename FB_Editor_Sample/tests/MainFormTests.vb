Imports System.Drawing

''' <summary>The editor's start and main window, through MainForm as the program runs it.</summary>
Public Class MainFormTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own temp folder, and Dispose deletes it recursively, so saved
    ''' copies, split parts and extracted WAVs written there need no cleanup of their own.
    ''' </summary>
    Private ReadOnly dir As String = TempDir()
    ''' <summary>
    ''' Most tests open this 5-frame movie as it is. Tests that need extra entries rebuild it at the
    ''' same path before the editor is created; MakeMovie deletes the old file first.
    ''' </summary>
    Private ReadOnly movie As String = MakeMovie(Path.Combine(dir, "a.fbr"), FrameLines(5))
    ''' <summary>
    ''' The licence tests never get a window, so this stays Nothing for them.
    ''' </summary>
    Private form As MainForm

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The licence tests fail in the constructor and never assign form, hence the Nothing
        ' check.
        If form IsNot Nothing Then form.Dispose()
        Directory.Delete(dir, True)
    End Sub

    ''' <summary>
    ''' Each assertion on a message must come right after the action whose box it expects, because
    ''' only the newest text is returned.
    ''' </summary>
    Private Function LastShown() As String
        Return Modal.Shown.Last()
    End Function

    ''' <summary>Duplicate Video Frame: 100 more frames, the movie changed.</summary>
    Private Sub Change()
        ' Duplicate Video Frame reports its result in a box, so the OK answer is queued before the
        ' click. On the 5-frame movie this yields 105 frames, which the save tests later count in
        ' the file.
        Modal.Answer(DialogResult.OK)
        form.miDuplicateVideoFrame.PerformClick()
    End Sub

    <Fact>
    Public Sub StartWithoutLicenceShowsTheMessageAndFails()
        ' With TestLicenceType left Nothing, the constructor shows the licence message and throws
        ' with the same text; OK is queued so the box doesn't block.
        Modal.Answer(DialogResult.OK)
        Dim ex = Assert.ThrowsAny(Of Exception)(Function() New MainForm())
        Assert.Equal("You should have valid licence to run this sample.", ex.Message)
        Assert.Contains(ex.Message, LastShown())
    End Sub

    <Theory>
    <InlineData(0, "Wrong license type")>
    <InlineData(7, "Unknown license type")>
    Public Sub OnlyProfessionalOrAdvantageLicencesStart(type As Integer, message As String)
        ' Editor grants type 1. Types 0 and 7 should be refused with different messages, which are
        ' checked by prefix only.
        FBEditorClass.TestLicenceType = type
        Try
            Modal.Answer(DialogResult.OK)
            Assert.StartsWith(message, Assert.ThrowsAny(Of Exception)(Function() New MainForm()).Message)
        Finally
            ' Resetting in Finally keeps a failed assertion from leaving a licence type in place
            ' for later tests.
            FBEditorClass.TestLicenceType = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub OpenAndCloseFollowTheMovie()
        form = Editor()
        ' Text under the movie's extension makes Open fail. The menus must then stay as they are
        ' with no movie: Open on, Close off.
        File.WriteAllText(Path.Combine(dir, "c.fbr"), "not a movie")
        Modal.ChooseFile(Path.Combine(dir, "c.fbr"))
        Modal.Answer(DialogResult.OK)
        form.miOpen.PerformClick()
        Assert.Contains("Couldn't open the movie.", LastShown())
        Assert.True(form.miOpen.Enabled)
        Assert.False(form.miClose.Enabled)

        ' Once opened, the panel takes the movie's 80x60 at the default zoom. Save stays off
        ' because nothing has changed yet.
        Open(form, movie)
        Assert.False(form.miOpen.Enabled)
        Assert.True(form.miClose.Enabled AndAlso form.miPlay.Enabled AndAlso form.miCurrentFrame.Enabled AndAlso form.movePanel.Visible)
        Assert.False(form.miPause.Enabled OrElse form.miStop.Enabled OrElse form.miSave.Enabled)
        Assert.Equal(New Size(80, 60), form.movePanel.Size)
        Assert.Equal(5, form.FbTrackCotrol.FrameCount)

        ' Closing restores the state before the open and hides the panel.
        form.miClose.PerformClick()
        Assert.True(form.miOpen.Enabled)
        Assert.False(form.miClose.Enabled OrElse form.miPlayGroup.Enabled OrElse form.movePanel.Visible)
    End Sub

    <Fact>
    Public Sub ClosingAChangedMovieAsksToSaveIt()
        form = Editor()
        Open(form, movie)
        Change()
        ' Cancel on the save prompt aborts both the menu close and the window close; the window
        ' must not be disposed.
        Modal.Answer(DialogResult.Cancel)
        form.miClose.PerformClick()
        Assert.True(form.miClose.Enabled)
        Modal.Answer(DialogResult.Cancel)
        form.Close()
        Assert.False(form.IsDisposed)
        Assert.Contains("Save changes to the movie?", LastShown())

        ' No discards the change, so the file still holds its 5 frames.
        Modal.Answer(DialogResult.No)
        form.miClose.PerformClick()
        Assert.False(form.miClose.Enabled)
        Assert.Equal(5, FrameCount(movie))

        Open(form, movie)
        Change()
        ' Yes writes the 105 frames back to the opened file before closing.
        Modal.Answer(DialogResult.Yes)
        form.miClose.PerformClick()
        Assert.False(form.miClose.Enabled)
        Assert.Equal(105, FrameCount(movie))
    End Sub

    <Fact>
    Public Sub ExitWithAChangedMovieCanBeCancelled()
        form = Editor()
        Open(form, movie)
        Change()
        Modal.Answer(DialogResult.Cancel)
        ' Exit goes through the same save prompt, where Cancel keeps the window and movie open.
        form.miExit.PerformClick()
        Assert.False(form.IsDisposed)
        Assert.True(form.miClose.Enabled)
    End Sub

    <Fact>
    Public Sub PlayPauseStopAndSeek()
        form = Editor()
        Open(form, movie)
        ' While playing, Play, the trackbar and the Edit menu are off. Five frames at 50 fps end
        ' in about 0.1 s, so WaitFor pumps messages until Play is enabled again, and the selection
        ' is back at frame 0.
        form.miPlay.PerformClick()
        Assert.False(form.miPlay.Enabled OrElse form.FbTrackCotrol.Enabled OrElse form.miEdit.Enabled)
        Assert.True(form.miPause.Enabled AndAlso form.miStop.Enabled)
        WaitFor(Function() form.miPlay.Enabled)
        Assert.Equal("Ready", form.statusTextPanel.Text)
        Assert.False(form.miStop.Enabled OrElse EditorOf(form).IsPlaying)
        Assert.Equal(0, form.FbTrackCotrol.SelectedFrame)

        ' Pausing right after starting leaves Stop usable. Stop then disables itself.
        form.miPlay.PerformClick()
        form.miPause.PerformClick()
        Assert.Equal("Paused", form.statusTextPanel.Text)
        Assert.True(form.miPlay.Enabled AndAlso form.miStop.Enabled AndAlso form.FbTrackCotrol.Enabled)
        Assert.False(form.miPause.Enabled OrElse EditorOf(form).IsPlaying)
        form.miStop.PerformClick()
        Assert.Equal("Stopped", form.statusTextPanel.Text)
        Assert.False(form.miStop.Enabled)

        ' The last frame is index 4 of 5. Setting the trackbar's SelectedFrame moves the editor's
        ' current frame, and First or Last is disabled only while already on that frame.
        form.miLastFrame.PerformClick()
        Assert.Equal(4, EditorOf(form).CurrentFrame)
        Assert.False(form.miLastFrame.Enabled)
        form.FbTrackCotrol.SelectedFrame = 2
        Assert.Equal(2, EditorOf(form).CurrentFrame)
        Assert.True(form.miFirstFrame.Enabled AndAlso form.miLastFrame.Enabled)
        form.miFirstFrame.PerformClick()
        Assert.Equal(0, EditorOf(form).CurrentFrame)
        Assert.False(form.miFirstFrame.Enabled)
    End Sub

    <Fact>
    Public Sub PauseTillClickResumesOnAClick()
        ' The marker line holds tab-separated fields. pause=True on frame 1 stops playback there
        ' with status Paused; unlike the Pause menu, Stop and navigation stay off.
        MakeMovie(movie, FrameLines(5), "markers.txt", "frame=1" & vbTab & "name=wait" & vbTab & "pause=True" & vbLf)
        form = Editor()
        Open(form, movie)
        form.miPlay.PerformClick()
        WaitFor(Function() form.statusTextPanel.Text = "Paused")
        Assert.Equal(1, form.FbTrackCotrol.SelectedFrame)
        Assert.Equal(1, EditorOf(form).CurrentFrame)
        Assert.True(form.miPlay.Enabled)
        Assert.False(form.miPause.Enabled OrElse form.miStop.Enabled OrElse form.miFirstFrame.Enabled OrElse form.miLastFrame.Enabled)

        ' OnClick is protected, so reflection raises it as a user click on the panel would.
        ' Playback resumes and runs to the end.
        form.movePanel.GetType().GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form.movePanel, {EventArgs.Empty})
        Assert.True(form.miFirstFrame.Enabled AndAlso form.miLastFrame.Enabled)
        WaitFor(Function() form.statusTextPanel.Text = "Ready")
        Assert.True(form.miPlay.Enabled)
        Assert.False(EditorOf(form).IsPlaying)
    End Sub

    <Fact>
    Public Sub ZoomFromTheViewMenuAndTheToolbarList()
        form = Editor()
        Open(form, movie)
        ' At 50%, 80x60 becomes 40x30. The toolbar list mirrors the menu, with index 1 for 50% and
        ' index 0 for 25% (20x15), and each side updates the other.
        form.miZoom50.PerformClick()
        Assert.Equal(New Size(40, 30), form.movePanel.Size)
        Assert.True(form.miZoom50.Checked)
        Assert.False(form.miZoom100.Checked)
        Assert.Equal(MovieSizes.MovieSize_50, EditorOf(form).MovieSize)
        Dim zoomList = Field(Of ToolStripComboBox)(form, "tbtnZoom")
        Assert.Equal(1, zoomList.SelectedIndex)

        zoomList.SelectedIndex = 0
        Assert.True(form.miZoom25.Checked)
        Assert.False(form.miZoom50.Checked)
        Assert.Equal(New Size(20, 15), form.movePanel.Size)
        Assert.Equal(MovieSizes.MovieSize_25, EditorOf(form).MovieSize)
    End Sub

    <Fact>
    Public Sub SaveSaveAsAndTheFileFormats()
        form = Editor()
        Open(form, movie)
        ' Save writes back to the opened file and turns itself off. Save As writes the copy
        ' without asking for a format.
        Change()
        Assert.True(form.miSave.Enabled)
        form.miSave.PerformClick()
        Assert.Equal(105, FrameCount(movie))
        Assert.False(form.miSave.Enabled)

        Dim copy = Path.Combine(dir, "copy.fbr"), fbr20 = Path.Combine(dir, "f20.fbr"), classic = Path.Combine(dir, "old.fbr")
        Modal.ChooseFile(copy)
        form.miSaveAs.PerformClick()
        Assert.Equal(105, FrameCount(copy))
        Modal.ChooseFile(fbr20)
        ' The format form is answered by checking rb20 and setting OK. The chosen format then
        ' shows as a line in movie.txt.
        Modal.OnNext(Sub(f)
                         DirectCast(f, FileFormatForm).rb20.Checked = True
                         f.DialogResult = DialogResult.OK
                     End Sub)
        form.miSaveAsFormat.PerformClick()
        Assert.Contains("format fbFileFormatFBR20", Entry(fbr20, "movie.txt"))
        ' Save As Old needs no form and still keeps all 105 frames.
        Modal.ChooseFile(classic)
        form.miSaveAsOld.PerformClick()
        Assert.Contains("format fbClassicFileFormat", Entry(classic, "movie.txt"))
        Assert.Equal(105, FrameCount(classic))
    End Sub

    ''' <summary>
    ''' Blank bitmaps of one size encode to identical PNG bytes, so below frames 0 and 1 carry the
    ''' same image and frame 2 a different one.
    ''' </summary>
    Private Shared Function Png(size As Integer) As Byte()
        Using b As New Bitmap(size, size), m As New MemoryStream()
            b.Save(m, Imaging.ImageFormat.Png)
            Return m.ToArray()
        End Using
    End Function

    <Fact>
    Public Sub OptimiseDropsRepeatedImagesAndApplyEffectsToggles()
        MakeMovie(movie, FrameLines(3), "frame0.png", Png(2), "frame1.png", Png(2), "frame2.png", Png(3))
        form = Editor()
        Open(form, movie)
        ' Optimise marks the movie changed. After saving, the repeat in frame 1 is gone, while the
        ' first image and the distinct one remain.
        form.miOptimise.PerformClick()
        Assert.True(form.miSave.Enabled)
        form.miSave.PerformClick()
        Assert.NotNull(Entry(movie, "frame0.png"))
        Assert.Null(Entry(movie, "frame1.png"))
        Assert.NotNull(Entry(movie, "frame2.png"))

        ' Each click flips the menu check and the editor's ApplyEffects together.
        form.miApplyEffects.PerformClick()
        Assert.True(form.miApplyEffects.Checked AndAlso EditorOf(form).ApplyEffects)
        form.miApplyEffects.PerformClick()
        Assert.False(form.miApplyEffects.Checked OrElse EditorOf(form).ApplyEffects)
    End Sub

    <Fact>
    Public Sub ExtractSoundsWritesTheMovieOrItsFirstHalfAsWav()
        ' 10 frames at 50 fps: 0.2 s, 200 samples at 1000 Hz; sounds at frames 0 and 1 (20 samples later) mix.
        MakeMovie(movie, FrameLines(10), "sounds.txt", "frame=0" & vbTab & "file=s.wav" & vbLf & "frame=1" & vbTab & "file=s.wav" & vbLf,
                  "s.wav", Wav(Enumerable.Repeat(1000S, 30).ToArray()))
        form = Editor()
        Open(form, movie)
        Dim whole = Path.Combine(dir, "whole.wav"), half = Path.Combine(dir, "half.wav")
        Modal.ChooseFile(whole)
        Modal.Answer(DialogResult.OK)
        form.miExtractSounds.PerformClick()
        Assert.Contains("Sounds from the movie have been saved.", LastShown())
        Dim bytes = File.ReadAllBytes(whole)
        Assert.Equal(44 + 2 * 200, bytes.Length)
        ' The output is a 44-byte header plus 2 bytes per sample. Trace: sample 0 has only the
        ' first sound (1000), and sample 20 has both (2000). Sample 30 comes after the first
        ' sound's 30 samples, so only the second is left (1000). Sample 50 is at 20+30, where the
        ' second has ended (0).
        Assert.Equal({1000S, 2000S, 1000S, 0S}, {0, 20, 30, 50}.Select(Function(i) BitConverter.ToInt16(bytes, 44 + 2 * i)))

        Modal.ChooseFile(half)
        Modal.Answer(DialogResult.OK)
        form.miExtractSoundsRange.PerformClick()
        ' The range variant writes 120 samples, which at 20 samples per frame is 6 of the 10
        ' frames.
        Assert.Equal(44 + 2 * 120, New FileInfo(half).Length)
    End Sub

    <Fact>
    Public Sub ExtractSoundsOfAMovieWithoutSoundsFails()
        form = Editor()
        ' The default movie has no sounds.txt, so extraction reports failure.
        Open(form, movie)
        Modal.ChooseFile(Path.Combine(dir, "none.wav"))
        Modal.Answer(DialogResult.OK)
        form.miExtractSounds.PerformClick()
        Assert.Contains("Couldn't export sounds.", LastShown())
    End Sub

    <Fact>
    Public Sub SaveCurrentFrameWritesAJpegOfTheMovieSize()
        form = Editor()
        Open(form, movie)
        Dim jpeg = Path.Combine(dir, "frame.jpg")
        ' The saved JPEG matches the movie's 80x60 from movie.txt.
        Modal.ChooseFile(jpeg)
        form.miSaveCurFrame.PerformClick()
        Using saved = Image.FromFile(jpeg)
            Assert.Equal(New Size(80, 60), saved.Size)
            Assert.Equal(Imaging.ImageFormat.Jpeg, saved.RawFormat)
        End Using
    End Sub

    <Fact>
    Public Sub CurrentFrameInfoShowsCursorPositionAndHotspot()
        ' The action line has id 3 and four little-endian 32-bit values. Frame 1's info shows the
        ' cursor from "frame 11 21" and the hotspot from the first two values, 2 and 3.
        MakeMovie(movie, "frame 10 20" & vbLf & "action 3 0 " & Hex32(2, 3, 16, 16) & vbLf & "frame 11 21" & vbLf)
        form = Editor()
        Open(form, movie)
        form.FbTrackCotrol.SelectedFrame = 1
        Modal.Answer(DialogResult.OK)
        form.miCurrentFrameInfo.PerformClick()
        Assert.Contains("Cursor position: 11, 21" & vbCrLf & "Cursor hotspot: 2, 3", LastShown())
    End Sub

    <Fact>
    Public Sub ChangedRectanglesListsOnlyFullRectangleActions()
        ' Listed: id 15 with a full rectangle (a value above Int32.MaxValue stays positive).
        ' Skipped: id 15 too short to hold one, and a 32-byte action of another id.
        MakeMovie(movie, "frame 0 0" & vbLf &
                  "action 15 0 " & Hex32(0, 1, 2, 30, 40) & vbLf &
                  "action 15 0 " & Hex32(0) & vbLf &
                  "action 2 0 " & Hex32(0, 5, 5, 5, 5) & vbLf &
                  "action 15 0 " & Hex32(0, &HFFFFFFFFL, 5, 6, 7) & vbLf & "frame 0 0" & vbLf)
        form = Editor()
        Open(form, movie)
        Modal.Answer(DialogResult.OK)
        form.miChangedRectangles.PerformClick()
        ' Each listed rectangle is the four values after the leading 0, so 0xFFFFFFFF prints
        ' unsigned. The expected text ends with a bare Lf after CrLf separators.
        Assert.Contains("(x, y, width, height):" & vbCrLf & "1 2 30 40" & vbCrLf & "4294967295 5 6 7" & vbLf, LastShown())

        ' Frame 1 has no action lines, so the no-change message is shown.
        form.FbTrackCotrol.SelectedFrame = 1
        Modal.Answer(DialogResult.OK)
        form.miChangedRectangles.PerformClick()
        Assert.Contains("No rectangles changed since the previous frame.", LastShown())
    End Sub

    <Fact>
    Public Sub DuplicateVideoFrameInserts100Copies()
        form = Editor()
        Open(form, movie)
        ' Duplicating at frame 2 of 5 gives 105 frames and enables Save.
        form.FbTrackCotrol.SelectedFrame = 2
        Change()
        Assert.Contains("100 copies of current frame was inserted.", LastShown())
        Assert.Equal(105, form.FbTrackCotrol.FrameCount)
        Assert.True(form.miSave.Enabled)
    End Sub

    <Fact>
    Public Sub InsertMovieAddsItsFramesAtTheCurrentFrame()
        ' Inserting this 3-frame movie into the 5-frame one gives 8. Overwriting it with text then
        ' makes the second insert fail.
        Dim other = MakeMovie(Path.Combine(dir, "other.fbr"), FrameLines(3))
        form = Editor()
        Open(form, movie)
        Modal.ChooseFile(other)
        Modal.Answer(DialogResult.OK)
        form.miInsertMovie.PerformClick()
        Assert.Contains("The movie has been added.", LastShown())
        Assert.Equal(8, form.FbTrackCotrol.FrameCount)

        File.WriteAllText(other, "not a movie")
        Modal.ChooseFile(other)
        Modal.Answer(DialogResult.OK)
        form.miInsertMovie.PerformClick()
        Assert.Contains("Couldn't add the movie.", LastShown())
    End Sub

    <Fact>
    Public Sub SplitMovieSavesBothPartsAroundTheCurrentFrame()
        form = Editor()
        Open(form, movie)
        ' Two file choices and two answers are queued in the order the dialogs appear. Splitting 5
        ' frames at frame 2 gives 3 and 3, and the second part starts at "frame 12 22", which is
        ' index 2, so the current frame goes into both parts.
        form.FbTrackCotrol.SelectedFrame = 2
        Dim first = Path.Combine(dir, "first.fbr"), second = Path.Combine(dir, "second.fbr")
        Modal.ChooseFile(first)
        Modal.Answer(DialogResult.OK)
        Modal.ChooseFile(second)
        Modal.Answer(DialogResult.OK)
        form.miSplitMovie.PerformClick()
        Assert.Contains("Second part of movie has been saved.", LastShown())
        Assert.Equal(3, FrameCount(first))
        Assert.Equal(3, FrameCount(second))
        Assert.StartsWith("frame 12 22", Entry(second, "frames.txt"))
    End Sub

    <Theory>
    <InlineData(True, "The audio stream has been added.", 1)>
    <InlineData(False, "Couldn't insert the audio stream.", 0)>
    Public Sub InsertAnAudioStreamAddsASoundOnly(isSound As Boolean, message As String, count As Integer)
        Dim sound = Path.Combine(dir, "s.wav")
        ' Wav builds a valid two-sample WAV, while ASCII text is refused. The sound count read
        ' through GetSounds must grow only in the first case.
        File.WriteAllBytes(sound, If(isSound, Wav(1S, 2S), System.Text.Encoding.ASCII.GetBytes("not a sound")))
        form = Editor()
        Open(form, movie)
        Modal.ChooseFile(sound)
        Modal.Answer(DialogResult.OK)
        form.miInsertAudio.PerformClick()
        Assert.Contains(message, LastShown())
        Assert.Equal(count, DirectCast(EditorOf(form).GetSounds(), FBSoundsClass).Count)
    End Sub

    <Fact>
    Public Sub InsertZoomPanAddsOneAtTheCurrentFrameAndKeepsApplyEffects()
        form = Editor()
        Open(form, movie)
        form.FbTrackCotrol.SelectedFrame = 2
        ' Apply Effects is on before the zoom-pan is inserted and must stay on. The saved
        ' zoompans.txt records the current frame as frame=2.
        form.miApplyEffects.PerformClick()
        form.miInsertZoomPan.PerformClick()
        Assert.True(EditorOf(form).ApplyEffects)
        Assert.True(form.miSave.Enabled)
        form.miSave.PerformClick()
        Assert.Contains("frame=2", Entry(movie, "zoompans.txt"))
    End Sub

    <Fact>
    Public Sub ViewLogShowsTheLicenceLines()
        form = Editor()
        Dim text As String = Nothing
        ' The callback reads the log and closes the form before PerformClick returns. The text is
        ' an empty first line, then the licence lines logged while Editor built the window.
        Modal.OnNext(Sub(f)
                         text = DirectCast(f, LogsForm).tbLogs.Text
                         f.Close()
                     End Sub)
        form.miViewLog.PerformClick()
        Assert.Equal(vbCrLf & "Licence has been received." & vbCrLf & "Professional licence", text)
    End Sub

    <Fact>
    Public Sub TheLogIsClearedOnceItHoldsMoreThan10000Lines()
        form = Editor()
        ' logs is the form's private ArrayList, already holding the startup lines. The loop adds
        ' one line per index from its count up to 10000, ending with 10001 entries; the next call
        ' clears the list and keeps only the new line.
        Dim logs = Field(Of ArrayList)(form, "logs")
        For i = logs.Count To 10000
            form.fbLog_LogInfo("line")
        Next
        Assert.Equal(10001, logs.Count)
        form.fbLog_LogInfo("last")
        Assert.Equal({"last"}, logs.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub AboutShowsTheSdkVersion()
        form = Editor()
        Dim text As String = Nothing
        ' The label must show the version of the assembly that defines FBEditorClass.
        Modal.OnNext(Sub(f)
                         text = DirectCast(f, AboutForm).lblSDKVersion.Text
                         f.Close()
                     End Sub)
        form.miAbout.PerformClick()
        Assert.Equal("SDK version: " & GetType(FBEditorClass).Assembly.GetName().Version.ToString(), text)
    End Sub
End Class
