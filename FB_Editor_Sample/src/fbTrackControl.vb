Public Class fbTrackControl
    Inherits System.Windows.Forms.UserControl

    Public Delegate Sub TrackBarValueChangedHandle(ByVal currentFrame As Integer)
    Public Event OnTrackBarValueChanged As TrackBarValueChangedHandle

    Public Sub New()
        InitializeComponent()
    End Sub

    Private rate As Double

    '/// <summary>
    '/// This property represents the frame index of
    '/// the video that is redered to the screen.
    '/// </summary> 
    Public Property SelectedFrame() As Integer
        Get
            Return trackBar.Value
        End Get
        Set(ByVal Value As Integer)
            Try
                Dim unchanged As Boolean = (trackBar.Value = Value)
                trackBar.Value = Value
                If trackBar.Enabled And unchanged Then
                    ' Setting Value raises ValueChanged only when the value differs. This call
                    ' updates the label and raises the event when the frame is unchanged.
                    trackBar_ValueChanged(Me, Nothing)
                End If
            Catch ex As NullReferenceException
            End Try
        End Set
    End Property

    'Rate at which movie is played (frames per second)
    Public Property MovieRate() As Double
        Get
            MovieRate = rate
        End Get
        Set(ByVal Value As Double)
            rate = Value
        End Set
    End Property

    Public Property FrameCount() As Integer
        Get
            Return trackBar.Maximum + 1
        End Get
        Set(ByVal Value As Integer)
            ' Maximum is the last frame index, so 100 frames give Maximum 99.
            trackBar.Maximum = Value - 1
        End Set
    End Property

    Private Sub trackBar_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles trackBar.ValueChanged
        ' Time is frame / frames per second: frame 150 at 30 fps shows "5.00 s".
        lblTime.Text = Math.Round((trackBar.Value) / rate, 2).ToString("F2") & " s"
        RaiseEvent OnTrackBarValueChanged(trackBar.Value)
    End Sub

    Private Sub trackBar_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trackBar.MouseDown
        ' Clicks in the 13 px left and 15 px right margins are ignored. X maps linearly onto
        ' 0..Maximum across the remaining width - 28 pixels.
        If e.X >= 13 And e.X < trackBar.ClientSize.Width - 15 Then
            trackBar.Value = CInt((e.X - 13) * (trackBar.Maximum) / (trackBar.ClientSize.Width - 28))
        End If
    End Sub

End Class
