''' <summary>A progress bar that fills from the bottom up.</summary>
Public Class VerticalProgressBar
    Inherits ProgressBar

    Public Sub New()
        ' With UserPaint set, OnPaint below does all the drawing in place of the system's
        ' horizontal bar.
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint, True)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim r As Rectangle = ClientRectangle
        Dim h As Integer = 0
        ' The filled height is the value's share of the range in Long arithmetic, so Value 25 in
        ' 0-100 on a 200-pixel bar gives 50. An empty range draws nothing.
        If Maximum > Minimum Then h = CInt(r.Height * CLng(Value - Minimum) \ (Maximum - Minimum))
        e.Graphics.Clear(BackColor)
        ' Starting at r.Bottom - h makes the bar grow upward.
        e.Graphics.FillRectangle(SystemBrushes.Highlight, r.X, r.Bottom - h, r.Width, h)
        ControlPaint.DrawBorder3D(e.Graphics, r, Border3DStyle.SunkenOuter)
    End Sub
End Class
