' Edits an export-parameters object and reads dimensions from a movie, both handed in by the
' two-argument constructor. Load copies the parameters into the controls, the CheckedChanged
' handlers keep the dependent controls in step, and the OK click writes the controls back into
' that same object. Load and UpdateSizeControls dereference both fields, so the parameterless
' constructor leaves the form unusable until they are set. The width and height boxes hold either
' percentages or pixels, depending on which radio button is checked.
Imports MidaRa

Public Class FlashExportOptionsForm

    ''' <summary>
    ''' The two ColorFormat values this form reads and writes: BI_RGB marks lossless output and
    ''' BI_JPG marks lossy output.
    ''' </summary>
    Const BI_RGB As Integer = 0
    Const BI_JPG As Integer = 4

    Dim movie As FBMovie
    Dim fbExportParams As FBExportToSWFParamsClass

    Public Sub New(ByVal movie As FBMovie, _
                   ByVal fbExportParams As FBExportToSWFParamsClass)
        InitializeComponent()
        Me.movie = movie
        Me.fbExportParams = fbExportParams
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Function IsPercentChecked() As Boolean
        Return rbPercent.Checked
    End Function

    ''' <summary>
    ''' Returns the box's Decimal value as a Double only in percent mode, and 0 otherwise, so
    ''' callers can tell which size pair is active.
    ''' </summary>
    Public Function GetOutWidthPercent() As Double
        If rbPercent.Checked Then
            Return nudWidth.Value
        Else
            Return 0
        End If
    End Function

    Public Function GetOutHeightPercent() As Double
        If rbPercent.Checked Then
            Return nudHeight.Value
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' The Decimal value is converted implicitly to Integer in pixel mode; percent mode yields 0.
    ''' </summary>
    Public Function GetOutWidth() As Integer
        If rbPixels.Checked Then
            Return nudWidth.Value
        Else
            Return 0
        End If
    End Function

    Public Function GetOutHeight() As Integer
        If rbPixels.Checked Then
            Return nudHeight.Value
        Else
            Return 0
        End If
    End Function

    Public ReadOnly Property IsLossyOutput() As Boolean
        Get
            Return rbLossy.Checked
        End Get
    End Property

    Public ReadOnly Property JpegQuality() As Integer
        Get
            Return nudJpegQuality.Value
        End Get
    End Property

    Private Sub FlashExportOptionsForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The first item is "Top", the second "Bottom".
        cbToolbarPosition.SelectedIndex = If(fbExportParams.ControlBarPosMode = FBControlBarPosMode.FBControlBarPosMode_Bottom, 1, 0)
        ' Any ScaleMode other than ShowAll leaves the box unchecked, and OK then writes ExactFit.
        chkScaleMode.Checked = (fbExportParams.ScaleMode = FBScreenScaleMode.FBScreenScaleMode_ShowAll)

        ' The size boxes are reset here to 100 percent or to the clamped movie size; the saved
        ' OutputSize values are not read back.
        UpdateControls()
        UpdateSizeControls()
        chkSingleSwf.Checked = fbExportParams.SingleSwf
        chkShowCursor.Checked = fbExportParams.ShowMousePointer
        chkShowFBLogo.Checked = fbExportParams.ShowFBLogo

        nudCompressLevel.Value = fbExportParams.CompressLevel
        ' Any ColorFormat other than BI_RGB counts as lossy. A change in these radio buttons
        ' raises CheckedChanged, which refills the bits list.
        rbLossless.Checked = (fbExportParams.ColorFormat = BI_RGB)
        rbLossy.Checked = Not rbLossless.Checked
        chkKeepAspectRatio.Checked = fbExportParams.OutputSizeKeepAspectRatio

        ' Setting rbLossless to the value it already has raises no CheckedChanged, so the list is
        ' refilled explicitly, then the saved BitsCount selected where the list holds it.
        UpdateBitsCount()
        ' IndexOf gives -1 when the saved depth is not offered, for example 24 in lossless mode,
        ' and Math.Max turns that into index 0, which selects 8.
        lbBitsCount.SelectedIndex = Math.Max(0, lbBitsCount.Items.IndexOf(fbExportParams.BitsCount))
    End Sub

    Private Sub UpdateControls()
        nudJpegQuality.Enabled = rbLossy.Checked
    End Sub

    ''' <summary>
    ''' Switching the format radio buttons raises CheckedChanged on both buttons, so the list is
    ''' rebuilt twice and ends with its first entry selected.
    ''' </summary>
    Private Sub rbLossless_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbLossless.CheckedChanged
        UpdateControls()
        UpdateBitsCount()
    End Sub

    ''' <summary>
    ''' Refilling resets the selection to the first entry.
    ''' </summary>
    Private Sub UpdateBitsCount()
        lbBitsCount.Items.Clear()

        ' Lossless offers 8, 16 or 32 bits and lossy offers 8 or 24, so 8 is the default in both
        ' modes.
        Dim losslessBits() As Integer = {8, 16, 32}
        Dim lossyBits() As Integer = {8, 24}

        Dim formatBits() As Integer
        If rbLossless.Checked Then
            formatBits = losslessBits
        Else
            formatBits = lossyBits
        End If

        Dim iIndex As Integer
        For iIndex = 0 To formatBits.Length - 1
            lbBitsCount.Items.Add(formatBits(iIndex))
        Next

        lbBitsCount.SelectedIndex = 0
    End Sub

    Private Sub rbLossy_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbLossy.CheckedChanged
        UpdateControls()
        UpdateBitsCount()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If chkScaleMode.Checked Then
            fbExportParams.ScaleMode = FBScreenScaleMode.FBScreenScaleMode_ShowAll
        Else
            fbExportParams.ScaleMode = FBScreenScaleMode.FBScreenScaleMode_ExactFit
        End If

        If cbToolbarPosition.SelectedIndex = 0 Then
            fbExportParams.ControlBarPosMode = FBControlBarPosMode.FBControlBarPosMode_Top
        Else
            fbExportParams.ControlBarPosMode = FBControlBarPosMode.FBControlBarPosMode_Bottom
        End If

        ' This provisional value is overwritten further down by the list selection, which is the
        ' value that remains.
        fbExportParams.BitsCount = 8

        If IsLossyOutput Then
            fbExportParams.ColorFormat = BI_JPG
        Else
            fbExportParams.ColorFormat = BI_RGB
        End If

        fbExportParams.JPEGQuality = JpegQuality
        fbExportParams.ScaleToPercents = IsPercentChecked()
        fbExportParams.CompressLevel = nudCompressLevel.Value
        fbExportParams.OutputSizeKeepAspectRatio = chkKeepAspectRatio.Checked
        ' Only the active size pair is written, and the inactive pair keeps whatever value it had
        ' before.
        If IsPercentChecked() Then
            fbExportParams.OutputSizePercentXFloat = GetOutWidthPercent()
            fbExportParams.OutputSizePercentYFloat = GetOutHeightPercent()
        Else
            fbExportParams.OutputSizeX = GetOutWidth()
            fbExportParams.OutputSizeY = GetOutHeight()
        End If
        fbExportParams.SingleSwf = chkSingleSwf.Checked

        fbExportParams.ShowMousePointer = chkShowCursor.Checked
        fbExportParams.ShowFBLogo = chkShowFBLogo.Checked

        ' CInt unboxes the Integer that UpdateBitsCount placed in the list.
        fbExportParams.BitsCount = CInt(lbBitsCount.SelectedItem)
    End Sub

    Private Sub rbPercent_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbPercent.CheckedChanged
        UpdateSizeControls()
    End Sub

    Private Sub rbPixels_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbPixels.CheckedChanged
        UpdateSizeControls()
    End Sub

    ''' <summary>
    ''' Each mode switch resets the values. Percent mode allows 10 to 200 with two decimals and
    ''' starts at 100, and pixel mode allows 100 to 2000 as whole numbers. The range is set before
    ''' Value so that the new value falls inside it.
    ''' </summary>
    Private Sub UpdateSizeControls()
        If rbPercent.Checked Then
            nudWidth.Minimum = 10
            nudHeight.Minimum = 10
            nudWidth.Maximum = 200
            nudHeight.Maximum = 200

            nudWidth.DecimalPlaces = 2
            nudHeight.DecimalPlaces = 2

            nudWidth.Value = 100
            nudHeight.Value = 100
        Else
            nudWidth.Minimum = 100
            nudHeight.Minimum = 100
            nudWidth.Maximum = 2000
            nudHeight.Maximum = 2000

            nudWidth.DecimalPlaces = 0
            nudHeight.DecimalPlaces = 0
            ' Assigning a Value outside Minimum..Maximum throws, so the movie size is clamped
            ' first: a 2560x80 movie shows as 2000x100.
            nudWidth.Value = Math.Max(nudWidth.Minimum, Math.Min(nudWidth.Maximum, CDec(movie.Width)))
            nudHeight.Value = Math.Max(nudHeight.Minimum, Math.Min(nudHeight.Maximum, CDec(movie.Height)))
        End If
    End Sub
End Class
