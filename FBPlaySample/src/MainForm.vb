' A Windows Forms host for an embedded ActiveX movie player. The user picks a file, which is set
' as the player's Filename and loaded. Start, Pause and Stop buttons then drive playback, while a
' property grid and a status text box show the player's state. Each action ends in
' UpdateControlsAndStatus, which sets the buttons from the player's IsMovieLoaded and Pause
' properties plus the form's own started flag, then rewrites the status text. A pause event on the
' last frame is handled as a stop.
Imports System
Imports System.Collections
Imports System.Windows.Forms
Imports System.Text

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    <System.STAThread()> _
    Public Shared Sub Main()
        System.Windows.Forms.Application.Run(My.Forms.MainForm)
    End Sub

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' True only from a successful Play until a stop. Pause alone cannot tell a stopped movie from
    ''' a playing one, so this flag separates them.
    ''' </summary>
    Dim started As Boolean = False

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Attached here with AddHandler rather than a Handles clause, so pause events reach the
        ' form only after it has loaded.
        AddHandler axFBPlayer.OnPause, AddressOf axFBPlayer_OnPause
        UpdateControlsAndStatus()

        ' 'Samples for the Zoom ComboBox
        Dim zoomValues() As Integer = {25, 50, 75, 100}
        Dim zoomArray As New ArrayList(zoomValues)
        cbZoom.Items.AddRange(zoomArray.ToArray)
        ' Items are boxed Integers, so selecting 100 matches the fourth item. Moving the selection
        ' from none to index 3 raises SelectedIndexChanged, which sets the player's Zoom to 100.
        cbZoom.SelectedItem = 100

        ' 'Samples below to load movies from the Movies folder in the projects install folder
        openFileDialog.InitialDirectory = System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath) & "\..\..\..\Movies\"
    End Sub

    Private Sub btnAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbout.Click
        Dim dlg As AboutForm = New AboutForm
        dlg.ShowDialog()
    End Sub

    Private Sub btnFilePath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilePath.Click
        If openFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            tbFilePath.Text = openFileDialog.FileName
            ' Filename must be set before LoadFile, which loads whatever the player currently
            ' names. The grid is refreshed so it shows the new Filename. Zoom is reapplied after
            ' loading.
            axFBPlayer.Filename = tbFilePath.Text
            pgPlayer.Refresh()
            LoadFile()
            UpdateZoom()
            UpdateControlsAndStatus()
        End If
    End Sub

    Private Sub UpdateControlsAndStatus()
        UpdateControls()
        UpdateStatus()
    End Sub

    Private Sub UpdateControls()
        ' With a movie loaded and not started, only Start is enabled. While playing, Pause and
        ' Stop are enabled and the grid is locked. When paused, the grid unlocks and the button
        ' reads Continue.
        If (axFBPlayer.IsMovieLoaded = True) Then
            btnStart.Enabled = Not started
            btnPause.Enabled = started
            btnStop.Enabled = started
            Dim isPaused As Boolean = axFBPlayer.Pause
            'Disable the Property grid during playback to keeps sanity
            pgPlayer.Enabled = isPaused Or (Not started)
            If (isPaused) Then
                btnPause.Text = "Continue"
            Else
                btnPause.Text = "Pause"
            End If
        Else
            btnStart.Enabled = False
            btnPause.Enabled = False
            btnStop.Enabled = False
            pgPlayer.Enabled = True
            btnPause.Text = "Pause"
        End If
    End Sub

    Private Sub UpdateStatus()
        Dim sb As New System.Text.StringBuilder
        sb.Append("Filename: " + axFBPlayer.Filename.ToString + ControlChars.CrLf)
        sb.Append("IsMovieLoaded: " + axFBPlayer.IsMovieLoaded.ToString + ControlChars.CrLf)
        sb.Append("Pause: " + axFBPlayer.Pause.ToString + ControlChars.CrLf)
        sb.Append("Length: " + axFBPlayer.Length.ToString + ControlChars.CrLf)
        sb.Append("Frames: " + axFBPlayer.Frames.ToString + ControlChars.CrLf)
        sb.Append("FramesPerSec: " + axFBPlayer.FramesPerSec.ToString + ControlChars.CrLf)
        sb.Append("MovieWidth: " + axFBPlayer.MovieWidth.ToString + ControlChars.CrLf)
        sb.Append("MovieHeight: " + axFBPlayer.MovieHeight.ToString + ControlChars.CrLf)
        sb.Append("CurrentFrame: " + axFBPlayer.CurrentFrame.ToString + ControlChars.CrLf)
        sb.Append("CurrentTime: " + axFBPlayer.CurrentTime.ToString + ControlChars.CrLf)
        sb.Append("Zoom: " + axFBPlayer.Zoom.ToString + ControlChars.CrLf)
        sb.Append("IsToolbarVisible: " + axFBPlayer.IsToolbarVisible.ToString + ControlChars.CrLf)
        sb.Append("IsToolbarDocked: " + axFBPlayer.IsToolbarDocked.ToString + ControlChars.CrLf)
        tbStatus.Text = sb.ToString
    End Sub

    Private Sub LoadFile()
        Try
            ' Both a False result and an exception only show a message. The started flag and the
            ' controls are left as they were.
            If axFBPlayer.LoadFile = False Then
                MessageBox.Show("axFBPlayer.LoadFile failed.")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click
        tcMain.SelectedTab = tpPlayer
        ' started takes Play's result, so a failed Play leaves Start enabled for another try.
        started = axFBPlayer.Play()
        If started = False Then
            MessageBox.Show("axFBPlayer.Start failed")
        End If
        UpdateControlsAndStatus()
    End Sub

    Private Sub btnPause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPause.Click
        tcMain.SelectedTab = tpPlayer
        ' Toggles the player's own pause state; UpdateControls then sets the button caption to
        ' match.
        axFBPlayer.Pause = Not axFBPlayer.Pause
        UpdateControlsAndStatus()
    End Sub

    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        tcMain.SelectedTab = tpPlayer
        axFBPlayer.Stop()
        started = False
        UpdateControlsAndStatus()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub tcMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcMain.SelectedIndexChanged
        ' The status text is rebuilt when its tab is opened, because nothing refreshes it during
        ' playback.
        If tcMain.SelectedTab Is tpStatus Then
            UpdateStatus()
        End If
    End Sub

    Private Sub pgPlayer_PropertyValueChanged(ByVal s As System.Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs) Handles pgPlayer.PropertyValueChanged
        ' Only a Filename edit triggers a reload; edits to any other property cause no reload or
        ' status refresh here.
        If e.ChangedItem.Label = "Filename" Then
            tbFilePath.Text = axFBPlayer.Filename
            LoadFile()
            UpdateControlsAndStatus()
        End If
    End Sub

    Private Sub cbZoom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbZoom.SelectedIndexChanged
        UpdateZoom()
    End Sub

    Private Sub UpdateZoom()
        ' An empty selection converts to 0 through CType.
        axFBPlayer.Zoom = CType(cbZoom.SelectedItem, Integer)
    End Sub

    'If Stop method is called, it will automatically ends the player and will be reported as a Pause event.
    'We detect this is happening, to update the form and controls and act as if a Stop method has been called.
    Private Sub axFBPlayer_OnPause(ByVal sender As System.Object, ByVal e As AxRendaTra._IFBPlayerEvents_OnPauseEvent)
        ' Frames - 1 is the last zero-based frame. With 250 frames, a pause at frame 249 runs the
        ' stop handler, which resets started and the buttons. A pause on any earlier frame does
        ' nothing here.
        If axFBPlayer.CurrentFrame = axFBPlayer.Frames - 1 Then
            btnStop_Click(Me, Nothing)  'If FB Studio disables its Loop feature, this will be used as a End event.
        End If
    End Sub

End Class
