' Runs a Windows Forms front end over an editor component: it loads one recording at a time, shows
' it in movePanel, plays, pauses and seeks it, and passes edits, saves, exports and sound or frame
' extractions to fbEditor and fbMovie. The constructor refuses to build the form unless the
' licence check passes, then wires the editor's callbacks. Editor callbacks mostly queue UI work
' through BeginInvoke, while menu and toolbar handlers share click routines. UpdateControls
' enables controls by whether a movie is loaded and UpdateControls_MoviePlay by PlayMode. After
' any edit that can change frames, size or the saved state, UpdateControls is called again.
Imports System.Text
Imports MidaRa
Imports BBLogs
Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region " Fields. "
    ''' <summary>
    ''' The members take VB's default values 0, 1 and 2, which TestLicence maps onto the integer
    ''' that GetLicenceInfo returns.
    ''' </summary>
    Enum LicenseType
        Basic
        Professional
        Advantage
    End Enum
    ''' <summary>
    ''' Only the play, pause and stop handlers and opening a movie assign PlayMode;
    ''' UpdateControls_MoviePlay reads it to decide which transport controls are enabled.
    ''' </summary>
    Enum MoviePlayMode
        Playing
        Paused
        Stopped
    End Enum
    ''' <summary>
    ''' Lets PlayingFinished be queued with BeginInvoke from the editor's play callback.
    ''' </summary>
    Private Delegate Sub PlayingFinishedHandle()
    Private Delegate Sub SetTrackBarValueHandle(ByVal value As Integer)
    Private fbEditor As FBEditorClass
    Private fbLog As FBLog
    Private fbMovie As FBMovie
    ''' <summary>
    ''' Set when the editor asks to pause until the user clicks. fbEditor_OnClick clears it and
    ''' resumes, and miZoom_Click reads it so that a click-paused movie is not restarted by a zoom
    ''' change.
    ''' </summary>
    Private pausedTillClick As Boolean
    ''' <summary>
    ''' Holds the most recent export dialog; ExportMovie replaces it on every export.
    ''' </summary>
    Private _export As ExportDialog
    Private PlayMode As MoviePlayMode
    ''' <summary>
    ''' Log lines from fbLog, in arrival order, capped by fbLog_LogInfo and shown by
    ''' miViewLog_Click.
    ''' </summary>
    Private logs As ArrayList
#End Region
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' The list must exist before the log handler is attached, because TestLicence already
        ' writes log lines that fbLog_LogInfo adds to it.
        logs = New ArrayList
        fbLog = New FBLogClass
        AddHandler fbLog.LogInfo, AddressOf fbLog_LogInfo
        Try
            fbEditor = New FBEditorClass
            ' The licence must be set before TestLicence asks the editor for its licence type.
            fbEditor.SetRuntimeLicence("YOUR_RUNTIME_LICENCE_KEY")
            TestLicence()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "BB Flashback Editor")
            ' No form is created without a usable licence: the program ends.
            Throw
        End Try
        ' Editor callbacks are attached only after the licence check has passed, so a refused
        ' start never wires them.
        AddHandler fbEditor.PlayEvent, AddressOf fbEditor_PlayEvent
        AddHandler fbEditor.PauseEvent, AddressOf fbEditor_PauseEvent
        AddHandler fbEditor.OnClick, AddressOf fbEditor_OnClick
        AddHandler fbEditor.ProgressorEvent, AddressOf fbEditor_ProgressorEvent
        AddHandler fbEditor.SetProgressorCaption, AddressOf fbEditor_SetProgressorCaption
    End Sub

    ''' <summary>
    ''' Loads the movie into the editor and shows it in movePanel; False when it can't be loaded.
    ''' </summary>
    Private Function OpenMovie(ByVal fileName As String) As Boolean
        ' A Nothing result means the load failed; fbMovie is then left as Nothing and
        ' UpdateControls is not reached by miOpen_Click.
        fbMovie = fbEditor.Load(fileName)
        If fbMovie Is Nothing Then
            MessageBox.Show("Couldn't open the movie.", "BB Flashback Editor")
            Return False
        End If
        ' Passes the panel's window handle as a 64-bit integer so that the editor draws the movie
        ' into movePanel.
        fbEditor.SetPlayerWindow(movePanel.Handle.ToInt64())
        Return True
    End Function

    ''' <summary>
    ''' True keeps the movie open: a changed movie asks whether to save it, and Cancel keeps it.
    ''' Otherwise the movie is closed and freed.
    ''' </summary>
    Private Function CloseMovie() As Boolean
        ' With no movie loaded there is nothing to keep, so False lets closing the form or the
        ' movie go ahead.
        If fbMovie Is Nothing Then Return False
        If fbMovie.IsChanged Then
            Select Case MessageBox.Show("Save changes to the movie?", "BB Flashback Editor", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                Case Windows.Forms.DialogResult.Cancel
                    Return True
                Case Windows.Forms.DialogResult.Yes
                    fbMovie.Save()
            End Select
        End If
        ' Reached on No, on Yes after saving, and when nothing changed; the editor's resources are
        ' freed before the reference is dropped.
        fbEditor.FreeResources()
        fbMovie = Nothing
        Return False
    End Function
    ''' <summary>
    ''' Clears the list only once it holds more than 10000 lines. With 10001 stored, the next call
    ''' empties it and adds one line, so the list holds at most 10001 entries.
    ''' </summary>
    Public Sub fbLog_LogInfo(ByVal s As String)
        If logs.Count > 10000 Then
            logs.Clear()
        End If
        logs.Add(s)
    End Sub

    Private Function TestLicence() As LicenseType
        Dim licenceType As Integer
        ' GetLicenceInfo returns success and passes the type back through its ByRef argument; a
        ' failed call ends the start-up through the constructor's Catch.
        If Not fbEditor.GetLicenceInfo(licenceType) Then Throw New Exception("You should have valid licence to run this sample.")
        fbLog.AddInfo("Licence has been received.")
        ' Basic and any value outside the enum throw, so only Professional and Advantage return
        ' normally.
        Select Case CType(licenceType, LicenseType)
            Case LicenseType.Basic
                fbLog.AddInfo("Basic licence")
                Throw New Exception("Wrong license type, please purchase professional " & vbLf & " or advantage product license for using BB Flashback SDK")
            Case LicenseType.Professional
                fbLog.AddInfo("Professional licence")
            Case LicenseType.Advantage
                fbLog.AddInfo("Advanced licence")
            Case Else
                Throw New Exception("Unknown license type")
        End Select
        Return licenceType
    End Function
    ''' <summary>
    ''' Setting the ByRef pause tells the editor to pause. The enabled-state changes are queued with
    ''' BeginInvoke so they run on the form's thread after this handler returns.
    ''' </summary>
    Private Sub fbEditor_PauseEvent(ByRef pause As Boolean)
        pausedTillClick = True
        pause = True
        Me.BeginInvoke(New System.EventHandler(AddressOf EditorPausedTillClick), New Object() {Me, New EventArgs()})
    End Sub

    ''' <summary>
    ''' A click matters only while pausedTillClick is set. Playback is resumed through the same
    ''' routine as the Play button, queued with BeginInvoke, so PlayMode and the controls update
    ''' with it.
    ''' </summary>
    Private Sub fbEditor_OnClick()
        If pausedTillClick Then
            pausedTillClick = False
            Me.BeginInvoke(New System.EventHandler(AddressOf miPlay_Click), New Object() {Me, New EventArgs()})
            miFirstFrame.Enabled = True
            miLastFrame.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Leaves only Play enabled while waiting for a click, so the user can also resume from the
    ''' menu or toolbar.
    ''' </summary>
    Private Sub EditorPausedTillClick(ByVal sender As Object, ByVal e As System.EventArgs)
        miPlay.Enabled = True
        tbtnPlay.Enabled = True
        miPause.Enabled = False
        tbtnPause.Enabled = False
        tbtnStop.Enabled = False
        miStop.Enabled = False
        miFirstFrame.Enabled = False
        miLastFrame.Enabled = False
        statusTextPanel.Text = "Paused"
    End Sub
    ''' <summary>
    ''' Called once the last frame has played: stops the editor, re-enables Play and editing, and
    ''' moves the track bar back to frame 0.
    ''' </summary>
    Private Sub PlayingFinished()
        fbEditor.Stop()
        statusTextPanel.Text = "Ready"
        miStop.Enabled = False
        tbtnStop.Enabled = False
        miPause.Enabled = False
        tbtnPause.Enabled = False
        miPlay.Enabled = True
        tbtnPlay.Enabled = True
        miEdit.Enabled = True
        tbtnInsertEvent.Enabled = True
        FbTrackCotrol.Enabled = True
        FbTrackCotrol.SelectedFrame = 0
    End Sub

    Private Sub miOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miOpen.Click, tbtnOpen.Click
        ' Any result other than OK, including Cancel, leaves the current state untouched.
        If Not dlgOpenFile.ShowDialog = Windows.Forms.DialogResult.OK Then Exit Sub
        If Not OpenMovie(dlgOpenFile.FileName) Then
            Exit Sub
        End If
        ' A newly opened movie starts stopped; PlayMode must be set before
        ' UpdateControls_MoviePlay reads it.
        PlayMode = MoviePlayMode.Stopped
        UpdateControls()
        UpdateControls_MoviePlay()
    End Sub

    ''' <summary>
    ''' Sets every control's enabled state from whether fbMovie is loaded, and reloads the track
    ''' bar's frame count, rate and size from the movie.
    ''' </summary>
    Private Sub UpdateControls()
        Dim movieExists As Boolean = fbMovie IsNot Nothing
        miOpen.Enabled = Not movieExists
        miClose.Enabled = movieExists
        miOptimise.Enabled = movieExists
        miApplyEffects.Enabled = movieExists
        If movieExists Then
            ' Save is available only for a loaded movie that has unsaved changes; tbtnSave copies
            ' this value further down, so this line must come first.
            miSave.Enabled = fbMovie.IsChanged
        Else
            miSave.Enabled = False
        End If
        miSaveAs.Enabled = movieExists
        miSaveAsOld.Enabled = movieExists
        miSaveAsFormat.Enabled = movieExists
        miExport.Enabled = movieExists
        miExtractSounds.Enabled = movieExists
        miExtractSoundsRange.Enabled = movieExists
        miEdit.Enabled = movieExists
        miView.Enabled = movieExists
        miPlayGroup.Enabled = movieExists
        miCurrentFrame.Enabled = movieExists
        FbTrackCotrol.Enabled = movieExists
        If movieExists Then
            ' With no movie the track bar is given 1 frame and a rate of 0 instead of values read
            ' from a missing movie.
            FbTrackCotrol.FrameCount = fbEditor.GetFrames().Count
        Else : FbTrackCotrol.FrameCount = 1
        End If
        If movieExists Then
            FbTrackCotrol.MovieRate = fbMovie.FramesPerSec
        Else : FbTrackCotrol.MovieRate = 0
        End If
        FbTrackCotrol.SelectedFrame = 0
        If movieExists Then
            ' Removed first, so that a movie that stays open keeps one handler.
            RemoveHandler FbTrackCotrol.OnTrackBarValueChanged, AddressOf fbTrackCotrol_OnTrackBarValueChanged
            AddHandler FbTrackCotrol.OnTrackBarValueChanged, AddressOf fbTrackCotrol_OnTrackBarValueChanged
        Else : RemoveHandler FbTrackCotrol.OnTrackBarValueChanged, AddressOf fbTrackCotrol_OnTrackBarValueChanged
        End If
        If movieExists Then
            ' The panel gets the movie's full size here; the zoom handler scales it later.
            movePanel.Width = fbMovie.Width
            movePanel.Height = fbMovie.Height
        Else
            movePanel.Width = 0
            movePanel.Height = 0
        End If
        movePanel.Visible = movieExists
        tbtnOpen.Enabled = Not movieExists
        tbtnClose.Enabled = movieExists
        tbtnSave.Enabled = miSave.Enabled
        tbtnInsertEvent.Enabled = movieExists
        tbtnZoom.Enabled = movieExists
        tbtnPlay.Enabled = movieExists
        ClearStatusBar()
    End Sub
    ''' <summary>
    ''' For Playing, Play and the track bar are off while Pause and Stop are on. For Paused, Play
    ''' and Stop are on. For Stopped, only Play is on. Editing stays off only while playing.
    ''' </summary>
    Private Sub UpdateControls_MoviePlay()
        miPlay.Enabled = PlayMode <> MoviePlayMode.Playing
        tbtnPlay.Enabled = miPlay.Enabled
        miPause.Enabled = PlayMode = MoviePlayMode.Playing
        tbtnPause.Enabled = miPause.Enabled
        miStop.Enabled = PlayMode <> MoviePlayMode.Stopped
        tbtnStop.Enabled = miStop.Enabled

        FbTrackCotrol.Enabled = PlayMode <> MoviePlayMode.Playing
        miEdit.Enabled = PlayMode <> MoviePlayMode.Playing
        tbtnInsertEvent.Enabled = PlayMode <> MoviePlayMode.Playing
    End Sub
    Private Sub ClearStatusBar()
        statusTextPanel.Text = "Ready"
        progressBar.Value = 0
    End Sub
    Private Sub miExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miExit.Click
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Moves the track bar to each played frame. When current equals Count - 1, the last frame has
    ''' played (with Count 300 that is frame 299), so PlayingFinished is queued on the form's
    ''' thread.
    ''' </summary>
    Private Sub fbEditor_PlayEvent(ByVal current As Integer, ByVal Count As Integer)
        SetTrackBarValue(current)
        If current = Count - 1 Then
            Dim d As New PlayingFinishedHandle(AddressOf PlayingFinished)
            Me.BeginInvoke(d)
        End If
    End Sub

    ''' <summary>
    ''' Maximum is set before Value so the new value stays inside the bar's range, because a
    ''' ProgressBar rejects a Value above Maximum. DoEvents lets the form repaint during a long
    ''' editor operation. cancel is set to False on every call.
    ''' </summary>
    Private Sub fbEditor_ProgressorEvent(ByVal Count As Integer, ByVal current As Integer, ByRef cancel As Boolean)
        progressBar.Maximum = Count
        progressBar.Value = current
        Application.DoEvents()
        cancel = False
        ' When current reaches Count, the bar and the status text are reset; with Count 50, the
        ' call that reports 50 clears them.
        If current = Count Then
            progressBar.Value = 0
            statusTextPanel.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' DoEvents lets the new caption paint while the editor is still busy.
    ''' </summary>
    Private Sub fbEditor_SetProgressorCaption(ByVal caption As String)
        statusTextPanel.Text = caption
        Application.DoEvents()
    End Sub

    Private Sub SetTrackBarValue(ByVal value As Integer)
        FbTrackCotrol.SelectedFrame = value
    End Sub

    Private Sub miClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miClose.Click, tbtnClose.Click
        ' True means the user chose Cancel at the save prompt, so the movie and the controls stay
        ' as they are.
        If CloseMovie() Then Exit Sub
        UpdateControls()
    End Sub

    ''' <summary>
    ''' Saves to the movie's current file, then refreshes so that Save becomes disabled when
    ''' IsChanged clears.
    ''' </summary>
    Private Sub SaveFile()
        fbMovie.Save()
        UpdateControls()
    End Sub

    ''' <summary>
    ''' Checks only the chosen zoom item and tells the editor to draw at that size. It then scales
    ''' movePanel from the movie's full size; at 75% an 800 x 600 movie gives a 600 x 450 panel.
    ''' Convert.ToInt32 rounds, so 25% of 1023 gives 256.
    ''' </summary>
    Private Sub miZoom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miZoom25.Click, miZoom50.Click, miZoom75.Click, miZoom100.Click
        Dim senderItem As MenuItem = sender
        For Each item As MenuItem In miView.MenuItems
            item.Checked = False
        Next
        senderItem.Checked = True
        Dim isPlaying As Boolean = False
        ' Playback that was running before the change, and not waiting for a click, is started
        ' again at the end, after MovieSize has been set.
        If fbEditor.IsPlaying And pausedTillClick = False Then
            isPlaying = True
        End If
        Dim zoom As Double
        zoom = 1.0
        If fbMovie IsNot Nothing Then
            ' Matches on the menu text, so an item whose text is not one of these four leaves
            ' MovieSize unchanged and the panel at full size.
            Select Case senderItem.Text
                Case "25%"
                    fbEditor.MovieSize = MovieSizes.MovieSize_25
                    zoom = 0.25
                    ' Keeps the toolbar zoom list in step with the menu;
                    ' tbtnZoom_SelectedIndexChanged maps this index back to the same menu item.
                    tbtnZoom.SelectedIndex = 0
                Case "50%"
                    fbEditor.MovieSize = MovieSizes.MovieSize_50
                    zoom = 0.5
                    tbtnZoom.SelectedIndex = 1
                Case "75%"
                    fbEditor.MovieSize = MovieSizes.MovieSize_75
                    zoom = 0.75
                    tbtnZoom.SelectedIndex = 2
                Case "100%"
                    fbEditor.MovieSize = MovieSizes.MovieSize_100
                    zoom = 1
                    tbtnZoom.SelectedIndex = 3
            End Select
            movePanel.Height = Convert.ToInt32(fbMovie.Height * zoom)
            movePanel.Width = Convert.ToInt32(fbMovie.Width * zoom)
        End If
        If isPlaying = True Then fbEditor.Play()
    End Sub

    ''' <summary>
    ''' PlayMode is set before the controls update because UpdateControls_MoviePlay reads it.
    ''' </summary>
    Private Sub miPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miPlay.Click, tbtnPlay.Click
        PlayMode = MoviePlayMode.Playing
        UpdateControls_MoviePlay()
        fbEditor.Play()
        statusTextPanel.Text = "Playing..."

    End Sub
    Private Sub miStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miStop.Click, tbtnStop.Click
        PlayMode = MoviePlayMode.Stopped
        UpdateControls_MoviePlay()
        fbEditor.Stop()
        statusTextPanel.Text = "Stopped"
        FbTrackCotrol.SelectedFrame = 0
    End Sub

    ''' <summary>
    ''' Pausing calls the editor's Stop as stopping does; it differs only in PlayMode and in keeping
    ''' the track bar where it is instead of going back to frame 0.
    ''' </summary>
    Private Sub miPause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miPause.Click, tbtnPause.Click
        PlayMode = MoviePlayMode.Paused
        UpdateControls_MoviePlay()
        fbEditor.Stop()
        statusTextPanel.Text = "Paused"
    End Sub

    Private Sub miFirstFrame_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miFirstFrame.Click
        FbTrackCotrol.SelectedFrame = 0
    End Sub

    Private Sub miLastFrame_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miLastFrame.Click
        ' Seeks through the track bar's value change, so fbTrackCotrol_OnTrackBarValueChanged
        ' performs the actual GotoFrame.
        FbTrackCotrol.SelectedFrame = FbTrackCotrol.FrameCount - 1
    End Sub

    Private Sub MainForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' A True from CloseMovie (Cancel at the save prompt) keeps the form open; otherwise the
        ' movie is freed before the form closes.
        e.Cancel = CloseMovie()
    End Sub

    Private Sub miShowAllMarkers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miShowAllMarkers.Click
        ' Each list dialog works on the shared editor and movie; only an OK result refreshes the
        ' controls, since edits may change the frame count or the saved state.
        Dim dlg As New EventDialog(fbEditor, fbMovie, EventDialog.EventDialogType.Marker)
        Dim result As DialogResult = dlg.ShowDialog()
        If result = Windows.Forms.DialogResult.OK Then
            UpdateControls()
        End If
    End Sub

    Private Sub miShowAllTextBoxes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miShowAllTextBoxes.Click
        Dim dlg As New EventDialog(fbEditor, fbMovie, EventDialog.EventDialogType.Text)
        Dim result As DialogResult = dlg.ShowDialog()
        If result = Windows.Forms.DialogResult.OK Then
            UpdateControls()
        End If
    End Sub

    Private Sub miShowAllBitmaps_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miShowAllBitmaps.Click
        Dim dlg As New EventDialog(fbEditor, fbMovie, EventDialog.EventDialogType.Bitmap)
        Dim result As DialogResult = dlg.ShowDialog()
        If result = Windows.Forms.DialogResult.OK Then
            UpdateControls()
        End If
    End Sub

    Private Sub miShowAllSounds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miShowAllSounds.Click
        Dim dlg As New EventDialog(fbEditor, fbMovie, EventDialog.EventDialogType.Sound)
        Dim result As DialogResult = dlg.ShowDialog()
        If result = Windows.Forms.DialogResult.OK Then
            UpdateControls()
        End If
    End Sub

    Private Sub miInsertMarker_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miInsertMarker.Click, tiInsertMarker.Click
        ' With ShowOptions set, the insert call is given the chance to ask for the marker's
        ' settings; only a True result refreshes the controls.
        Dim markerProp As FBMarkerProperties = New FBMarkerPropertiesClass
        markerProp.ShowOptions = True
        If fbEditor.InsertMarker(markerProp) Then
            UpdateControls()
        End If
    End Sub

    Private Sub miInsertTextbox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miInsertTextBox.Click, tiInsertTextBox.Click
        Dim textProp As FBTextBoxProperties = New FBTextBoxPropertiesClass
        textProp.ShowOptions = True
        If fbEditor.InsertTextBox(textProp) Then
            UpdateControls()
        End If

    End Sub

    Private Sub miInsertBitmap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miInsertBitmap.Click, tiInsertBitmap.Click
        Dim bmpProp As FBBitmapProperties = New FBBitmapPropertiesClass
        bmpProp.ShowOptions = True
        If fbEditor.InsertImage(bmpProp) Then
            UpdateControls()
        End If
    End Sub

    Private Sub miInsertSound_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miInsertSound.Click, tiInsertSound.Click
        Dim soundProp As FBSoundProperties = New FBSoundPropertiesClass
        soundProp.ShowOptions = True
        If fbEditor.InsertSound(soundProp) Then
            UpdateControls()
        End If
    End Sub

    Private Sub miAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miAbout.Click
        ' Receives the editor so that the about form can query it.
        Dim af = New AboutForm(fbEditor)
        af.ShowDialog()
    End Sub
    ''' <summary>
    ''' OK is reported as success, and any other result, including a cancelled dialog, is reported
    ''' as a failed export.
    ''' </summary>
    Private Sub ShowExportReport(ByVal dialogResult As DialogResult)
        If dialogResult = Windows.Forms.DialogResult.OK Then
            MessageBox.Show("The export has successfully finished", "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("The export has failed", "Export", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Asks for the target file, runs the export of that type in ExportDialog and reports its outcome.
    ''' </summary>
    Private Sub ExportMovie(ByVal type As ExportDialog.ExportType, ByVal filter As String)
        ' The filter must be set before the file dialog opens; cancelling it ends the export
        ' before any ExportDialog is created.
        exportFileDialog.Filter = filter
        If exportFileDialog.ShowDialog() <> Windows.Forms.DialogResult.OK Then Return
        _export = New ExportDialog
        ' InitParams must run before ShowDialog so the dialog knows the target file, format, movie
        ' and editor.
        _export.InitParams(exportFileDialog.FileName, type, fbMovie, fbEditor)
        ShowExportReport(_export.ShowDialog())
    End Sub

    Private Sub miExportToAvi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miExportToAvi.Click
        ExportMovie(ExportDialog.ExportType.ExportToAvi, "AVI files (*.avi)|*.avi")
    End Sub

    Private Sub miExportToWMV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miExportToWMV.Click
        ExportMovie(ExportDialog.ExportType.ExportToWmv, "WMV files (*.wmv)|*.wmv")
    End Sub

    Private Sub miExportToExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miExportToExe.Click
        ExportMovie(ExportDialog.ExportType.ExportToExe, "EXE files (*.exe)|*.exe")
    End Sub

    Private Sub miExportToFlash_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miExportToFlash.Click
        ExportMovie(ExportDialog.ExportType.ExportToFlash, "Flash files (*.swf)|*.swf")
    End Sub

    Private Sub miExportToFlash2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miExportToFlash2.Click
        ExportMovie(ExportDialog.ExportType.ExportToFlash2, "Flash files (*.swf)|*.swf")
    End Sub

    Private Sub miExportToFlash3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miExportToFlash3.Click
        ExportMovie(ExportDialog.ExportType.ExportToFlash3, "Flash files (*.swf)|*.swf")
    End Sub

    Private Sub miExportToFLV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miExportToFLV.Click
        ExportMovie(ExportDialog.ExportType.ExportToFLV, "FLV files (*.flv)|*.flv")
    End Sub

    ''' <summary>
    ''' The extraction call returns an integer; any nonzero value is reported as success and 0 as
    ''' failure.
    ''' </summary>
    Private Sub ShowExtractSoundReport(ByVal res As Integer)

        If res <> 0 Then
            MessageBox.Show("Sounds from the movie have been saved.", "Extract sound", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Couldn't export sounds.", "Extract sound", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub miSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miSave.Click, tbtnSave.Click
        SaveFile()
    End Sub

    Private Sub miSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miSaveAs.Click
        ' Proposes the name from the last open-file dialog, which miInsertMovie_Click also uses,
        ' so after inserting a movie the proposal is that movie's name.
        dlgSaveFile.FileName = dlgOpenFile.FileName
        If dlgSaveFile.ShowDialog() <> Windows.Forms.DialogResult.OK Then Return
        fbMovie.SaveAs(dlgSaveFile.FileName)
        UpdateControls()
    End Sub

    Private Sub miSaveAsFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miSaveAsFormat.Click
        dlgSaveFile.FileName = dlgOpenFile.FileName
        If dlgSaveFile.ShowDialog() <> Windows.Forms.DialogResult.OK Then Return
        ' The format is chosen after the file name; cancelling either dialog saves nothing.
        Dim f As New FileFormatForm
        If f.ShowDialog() <> Windows.Forms.DialogResult.OK Then Return
        fbMovie.SaveAsUsingFormat(dlgSaveFile.FileName, f.FileFormats)
        UpdateControls()
    End Sub

    Private Sub miSaveAsOld_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miSaveAsOld.Click
        dlgSaveFile.FileName = dlgOpenFile.FileName
        If dlgSaveFile.ShowDialog() <> Windows.Forms.DialogResult.OK Then Return
        ' Writes a copy in the classic file format, with no format dialog.
        fbMovie.SaveAsUsingFormat(dlgSaveFile.FileName, FBFileFormats.fbClassicFileFormat)
        UpdateControls()
    End Sub


    Private Sub miViewLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miViewLog.Click
        Dim lf As New LogsForm
        Dim i As Integer
        For i = 0 To logs.Count - 1
            ' Each entry is prefixed by CR LF, so the text opens with an empty line and shows one
            ' entry per line.
            lf.tbLogs.Text += vbCr + vbLf + logs.Item(i)
        Next
        lf.ShowDialog()
    End Sub
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starts the open dialog three folders above the executable's folder; for an executable in
        ' A\B\C\D the dialog opens in A\Movies.
        dlgOpenFile.InitialDirectory = System.IO.Path.GetDirectoryName(Application.ExecutablePath) + "\..\..\..\Movies\"
    End Sub

    Private Sub miApplyEffects_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miApplyEffects.Click
        ' The menu check is the only record of the setting; it is toggled first and then copied
        ' into the editor.
        miApplyEffects.Checked = Not miApplyEffects.Checked
        fbEditor.ApplyEffects = miApplyEffects.Checked
    End Sub

    Private Sub fbTrackCotrol_OnTrackBarValueChanged(ByVal currentFrame As Integer)
        ' During playback the track bar only follows the player, so seeking happens only while
        ' stopped or paused.
        If Not fbEditor.IsPlaying Then
            fbEditor.GotoFrame(currentFrame)
            ' For a 120-frame movie, frame 0 disables First Frame and frame 119 disables Last
            ' Frame.
            miFirstFrame.Enabled = Not currentFrame = 0
            miLastFrame.Enabled = Not currentFrame = fbMovie.Frames - 1
        End If
    End Sub

    Private Sub miOptimise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miOptimise.Click
        ' Optimising can change frames and the saved state, so the controls are rebuilt
        ' afterwards.
        fbEditor.Optimise()
        UpdateControls()
    End Sub

    Private Sub miExtractSounds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miExtractSounds.Click
        ' Sound data is fetched before the save dialog opens and is mixed into one WAV file only
        ' if the user confirms.
        Dim sounds As FBSounds = fbEditor.GetSounds()

        If dlgSaveSounds.ShowDialog() = DialogResult.OK Then
            Dim res As Integer = sounds.MixAndExtractSounds(dlgSaveSounds.FileName, SoundFormat.SoundFormat_WAV, 0, 0, False)
            ClearStatusBar()
            ShowExtractSoundReport(res)


        End If

    End Sub

    Private Sub miExtractSoundsRange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miExtractSoundsRange.Click
        Dim sounds As FBSounds = fbEditor.GetSounds()

        If dlgSaveSounds.ShowDialog() = DialogResult.OK Then
            ' The range runs from frame 0 to half the frame count; with 300 frames that is frames
            ' 0 to 150.
            Dim res As Integer = sounds.MixAndExtractSoundsFrames(dlgSaveSounds.FileName, SoundFormat.SoundFormat_WAV, 0, 0, False, 0, 0.5 * fbMovie.Frames)
            ClearStatusBar()
            ShowExtractSoundReport(res)
        End If

    End Sub

    Private Sub miSaveCurFrame_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miSaveCurFrame.Click
        If dlgSaveFrame.ShowDialog <> Windows.Forms.DialogResult.OK Then Return
        ' Cursor drawing is turned off so the saved frame shows no mouse pointer; it is switched
        ' back on in the failure branch and after saving.
        fbEditor.DrawMouseCursor = False
        ' The bitmap takes the movie's full size whatever the current zoom.
        Dim dstBmp As New System.Drawing.Bitmap(fbMovie.Width, fbMovie.Height)
        Using g As Graphics = Graphics.FromImage(dstBmp)

            ' The editor draws into the bitmap through the device context taken from g; on failure
            ' the context is released and the bitmap disposed before returning.
            If Not fbEditor.CopyCurrentFrame(g.GetHdc.ToInt32) Then
                g.ReleaseHdc()
                MessageBox.Show("CopyCurrentFrame failed.", "BB Flashback Editor")
                fbEditor.DrawMouseCursor = True
                dstBmp.Dispose()
                Return
            End If
            ' Mono's Graphics.Dispose fails while the device context is still held.
            g.ReleaseHdc()
        End Using

        ' Always written as JPEG, whatever extension the chosen file name has.
        dstBmp.Save(dlgSaveFrame.FileName, System.Drawing.Imaging.ImageFormat.Jpeg)
        dstBmp.Dispose()

        fbEditor.DrawMouseCursor = True

    End Sub

    Private Sub miSaveCursor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miSaveCursor.Click
        Dim frameNum As Integer, cursorW As Integer, cursorH As Integer
        Dim backBmp As FBGDIBitmap, dstBmp As System.Drawing.Bitmap, capBmp As System.Drawing.Bitmap
        Dim dstG As System.Drawing.Graphics


        If dlgSaveCursor.ShowDialog() = DialogResult.OK Then
            ' The cursor is read from the frame the editor is showing; its size is asked for first
            ' and sizes the GDI bitmap it is drawn into.
            frameNum = fbEditor.CurrentFrame
            Dim fb As FBFrames = fbEditor.GetFrames

            fb.GetCursorSize(frameNum, cursorW, cursorH)


            backBmp = New FBGDIBitmap
            backBmp.Create(cursorW, cursorH, 32)
            ' Draws the cursor at the top left of the 32-bit GDI bitmap through its device
            ' context.
            fb.DrawCursor(frameNum, 0, 0, backBmp.GetContext)


            dstBmp = New System.Drawing.Bitmap(cursorW, cursorH, System.Drawing.Imaging.PixelFormat.Format32bppRgb)
            dstG = Graphics.FromImage(dstBmp)
            ' Wraps the GDI bitmap's handle as a managed image so it can be drawn onto the 32bpp
            ' RGB bitmap and saved as GIF.
            capBmp = System.Drawing.Image.FromHbitmap(New System.IntPtr(backBmp.GetHandle))

            dstG.DrawImage(capBmp, 0, 0)
            dstBmp.Save(dlgSaveCursor.FileName, System.Drawing.Imaging.ImageFormat.Gif)
            capBmp.Dispose()
            dstG.Dispose()
            dstBmp.Dispose()
        End If

    End Sub

    Private Sub miCurrentFrameInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miCurrentFrameInfo.Click
        Dim cFrameNum As Integer
        Dim posX As Integer, posY As Integer
        Dim sb As StringBuilder

        cFrameNum = fbEditor.CurrentFrame
        Dim fb As FBFrames = fbEditor.GetFrames
        sb = New StringBuilder
        ' posX and posY are reused: the first call fills them with the cursor position, the second
        ' with its hotspot.
        fb.GetCursorPosition(cFrameNum, posX, posY)
        sb.AppendFormat("Cursor position: {0}, {1}" & vbCrLf, posX, posY)

        fb.GetCursorHotSpot(cFrameNum, posX, posY)
        sb.AppendFormat("Cursor hotspot: {0}, {1}" & vbCrLf, posX, posY)

        MessageBox.Show(sb.ToString, "BB Flashback Editor")


    End Sub
    ''' <summary>
    ''' Builds a 32-bit little-endian value from the four bytes starting at index; bytes 01 02 00 00
    ''' give 1 + 2 * 256 = 513. A Long holds it, so the top bit never makes it negative.
    ''' </summary>
    Public Function GetUint(ByVal data() As Byte, ByVal index As Integer) As Long
        Dim value As Long
        Dim i As Integer
        value = 0
        For i = 0 To 3
            value += CLng(data(index + i)) << (i * 8)
        Next
        Return value
    End Function

    Private Sub miChangedRectangles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miChangedRectangles.Click
        Dim actionsCount As Integer
        Dim cFrameNum As Integer
        Dim actionType As Integer, i As Integer, actionSize As Integer
        Dim data() As Byte

        Dim sb As New StringBuilder
        Dim msg As String
        cFrameNum = fbEditor.CurrentFrame
        Dim fb As FBFrames = fbEditor.GetFrames
        actionsCount = 0
        ' actionsCount starts at 0, so if the call reports no actions the loop is skipped and the
        ' "no rectangles" message is shown.
        fb.GetFrameActionsCount(cFrameNum, actionsCount)
        ' A single buffer of 10001 bytes (indices 0 to 10000) is reused for every action of the
        ' frame.
        ReDim data(10000)
        For i = 0 To actionsCount - 1
            ' The buffer is passed through an Object because the library call takes one by
            ' reference. Assigning it back picks up whatever array the call left there.
            Dim fbData As Object = data
            fb.GetFrameAction(cFrameNum, i, fbData, actionSize, actionType)
            data = fbData
            ' The last field read lies at offsets 28 to 31, so only actions of at least 32 bytes
            ' are decoded.
            If actionSize >= (8 * 4) Then
                Dim tmpUint As Long
                tmpUint = GetUint(data, 4)

                ' Only actions whose value at offset 4 equals 15 are reported; their four values
                ' at offsets 16, 20, 24 and 28 are listed as x, y, width and height.
                If tmpUint = 15 Then
                    Dim rectL As Long, rectT As Long, rectW As Long, rectH As Long
                    rectL = GetUint(data, 16)
                    rectT = GetUint(data, 20)
                    rectW = GetUint(data, 24)
                    rectH = GetUint(data, 28)
                    sb.AppendFormat(vbCrLf & "{0} {1} {2} {3}", rectL, rectT, rectW, rectH)
                End If
            End If
        Next

        ' An empty builder means no action passed both checks.
        If (sb.Length = 0) Then
            msg = "No rectangles changed since the previous frame."
        Else
            msg = "The rectangles that have changed since the previous frame (x, y, width, height):" & sb.ToString
        End If
        MessageBox.Show(msg, "BB Flashback Editor")
    End Sub

    Private Sub miInsertAudio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miInsertAudio.Click
        Dim sounds As FBSounds = fbEditor.GetSounds

        If dlgOpenAudio.ShowDialog = DialogResult.OK Then
            ' Unlike the Insert Sound menu item, the file comes from the open dialog and
            ' ShowOptions is off. The controls are refreshed whether the insert succeeds or not.
            Dim soundProp As FBSoundPropertiesClass = New FBSoundPropertiesClass
            soundProp.Filename = dlgOpenAudio.FileName
            soundProp.ShowOptions = False
            If fbEditor.InsertSound(soundProp) Then
                MessageBox.Show("The audio stream has been added.", "BB Flashback Editor")
            Else
                MessageBox.Show("Couldn't insert the audio stream.", "BB Flashback Editor")
            End If
            UpdateControls()
        End If
    End Sub

    Private Sub miDuplicateVideoFrame_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miDuplicateVideoFrame.Click
        ' Inserts 100 copies at the editor's current frame; UpdateControls then gives the track
        ' bar the new frame count.
        If fbMovie.InsertFrames(fbEditor.CurrentFrame, 100, False) Then
            MessageBox.Show("100 copies of current frame was inserted.", "BB Flashback Editor")
        Else
            MessageBox.Show("InsertFrames failed.", "BB Flashback Editor")
        End If
        UpdateControls()

    End Sub

    Private Sub miInsertMovie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miInsertMovie.Click
        If dlgOpenFile.ShowDialog <> Windows.Forms.DialogResult.OK Then Return
        ' The chosen movie is inserted at the current frame of the open movie.
        If fbEditor.InsertMovie(dlgOpenFile.FileName, fbEditor.CurrentFrame) Then
            MessageBox.Show("The movie has been added.", "BB Flashback Editor")
        Else
            MessageBox.Show("Couldn't add the movie.", "BB Flashback Editor")
        End If
        UpdateControls()

    End Sub

    Private Sub miSplitMovie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miSplitMovie.Click
        ' Each half asks for its own file, so cancelling the first still offers the second.
        If dlgSaveFile.ShowDialog = DialogResult.OK Then

            ' Both ranges name the current frame: with 100 frames and frame 40 current, the parts
            ' are 0 to 40 and 40 to 99.
            If fbMovie.SaveFramesAsNewMovie(dlgSaveFile.FileName, 0, fbEditor.CurrentFrame) Then
                MessageBox.Show("First part of movie has been saved.", "BB Flashback Editor")
            Else
                MessageBox.Show("SaveFramesAsNewMovie failed for first part.", "BB Flashback Editor")
            End If
        End If
        If dlgSaveFile.ShowDialog = DialogResult.OK Then

            If fbMovie.SaveFramesAsNewMovie(dlgSaveFile.FileName, fbEditor.CurrentFrame, fbMovie.Frames - 1) Then
                MessageBox.Show("Second part of movie has been saved.", "BB Flashback Editor")
            Else
                MessageBox.Show("SaveFramesAsNewMovie failed for second part", "BB Flashback Editor")
            End If
        End If
    End Sub

    Private Sub miInsertZoomPan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miInsertZoomPan.Click
        Dim zoomProp As New FBZoomPanPropertiesClass

        ' The zoom-pan settings are given through the editor's dialog and inserted at the current
        ' frame; the controls are refreshed either way.
        If Not fbEditor.InsertZoomPanWithDialog(fbEditor.CurrentFrame, zoomProp) Then
            MessageBox.Show("InsertZoomPanWithDialog failed.", "BB Flashback Editor")
        End If
        UpdateControls()
        ' Copies the menu's check back into the editor so that the menu and the editor agree once
        ' the dialog has closed.
        fbEditor.ApplyEffects = miApplyEffects.Checked
    End Sub

    Private Sub tbtnZoom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbtnZoom.SelectedIndexChanged
        ' Each index 0 to 3 is sent to the menu handler with the matching item; any other index,
        ' such as -1 for no selection, does nothing.
        Select Case tbtnZoom.SelectedIndex
            Case 0
                miZoom_Click(miZoom25, e)
            Case 1
                miZoom_Click(miZoom50, e)
            Case 2
                miZoom_Click(miZoom75, e)
            Case 3
                miZoom_Click(miZoom100, e)
        End Select
    End Sub

End Class
