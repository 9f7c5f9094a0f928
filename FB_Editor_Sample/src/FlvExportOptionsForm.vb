''' <summary>
''' A dialog that edits an FLV export parameter object and one editor flag. On load each parameter
''' is copied into a control, and clicking OK writes every control back. The width and height
''' spinners serve both percent and pixel modes. UpdateSizeControls resets their ranges and values
''' whenever the mode changes, and the size getters return 0 for the mode that is not selected. Load
''' and UpdateSizeControls read fields that only the three-argument constructor sets.
''' </summary>
Public Class FlvExportOptionsForm
    Inherits System.Windows.Forms.Form

    Private Editor As MidaRa.FBEditorClass
    Dim movie As MidaRa.FBMovie
    Dim fbExportParams As MidaRa.FBExportToFLVParams

#Region " Windows Form Designer generated code "

    Public Sub New(ByVal movie As MidaRa.FBMovie, ByVal fbExportParams As MidaRa.FBExportToFLVParamsClass, ByVal Editor As MidaRa.FBEditorClass)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.movie = movie
        Me.fbExportParams = fbExportParams
        Me.Editor = Editor
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region

    Public Function IsPercentChecked() As Boolean
        Return Me.rbPercent.Checked
    End Function
    ''' <summary>
    ''' Returns 0 unless percent mode is selected; btnOk_Click checks IsPercentChecked first, so it
    ''' never stores this zero.
    ''' </summary>
    Public Function GetOutWidthPercent() As Double
        If Me.rbPercent.Checked Then
            Return Convert.ToDouble(Me.nudWidth.Value)
        End If
        Return 0
    End Function
    Public Function GetOutHeightPercent() As Double
        If Me.rbPercent.Checked Then
            Return Convert.ToDouble(Me.nudHeight.Value)
        End If
        Return 0
    End Function
    Public Function GetOutWidth() As Integer
        If Me.rbPixels.Checked Then
            Return Convert.ToInt32(Me.nudWidth.Value)
        End If
        Return 0
    End Function
    Public Function GetOutHeight() As Integer
        If Me.rbPixels.Checked Then
            Return Convert.ToInt32(Me.nudHeight.Value)
        End If
        Return 0
    End Function

    Private Sub FlvExportOptionsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This runs before the other fields are set, so the size spinners get their ranges and
        ' starting values: 100% in percent mode, or the clamped movie size in pixel mode.
        UpdateSizeControls()
        chkKeepAspectRatio.Checked = fbExportParams.OutputSizeKeepAspectRatio

        ' NumericUpDown.Value throws if the stored value lies outside the spinner's designer
        ' Minimum and Maximum.
        nudQuality.Value = fbExportParams.Quality
        ' A stored rate of zero or less is shown as 1, so pressing OK saves the spinner's value
        ' instead of keeping the zero.
        If fbExportParams.KeyFrameRate > 0 Then
            nudKeyFrameRate.Value = fbExportParams.KeyFrameRate
        Else
            nudKeyFrameRate.Value = 1
        End If
        nudFrameRateCustom.Value = fbExportParams.FrameRateCustom
        chkUseBestFormat.Checked = fbExportParams.UseBestFormat

        nudFLVBitrate.Value = fbExportParams.FLVBitrate
        chkUseQMinQMax.Checked = fbExportParams.UseQMinQMax


        nudQMin.Value = fbExportParams.QMin
        nudQMax.Value = fbExportParams.QMax
        chkUseLibavcodec.Checked = Editor.UseLibavcodec
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        fbExportParams.OutputSizeKeepAspectRatio = chkKeepAspectRatio.Checked

        ' Only one pair of size fields is written; the other pair keeps whatever the parameter
        ' object already held.
        If Me.IsPercentChecked Then
            ' CSng narrows the Double to Single, so values such as 33.33 lose some precision.
            fbExportParams.OutputSizePercentXFloat = CSng(Me.GetOutWidthPercent)
            fbExportParams.OutputSizePercentYFloat = CSng(Me.GetOutHeightPercent)
        Else
            fbExportParams.OutputSizeX = Me.GetOutWidth
            fbExportParams.OutputSizeY = Me.GetOutHeight
        End If


        fbExportParams.Quality = Convert.ToInt32(nudQuality.Value)
        fbExportParams.KeyFrameRate = Convert.ToInt32(nudKeyFrameRate.Value)
        fbExportParams.FrameRateCustom = Convert.ToInt32(nudFrameRateCustom.Value)
        fbExportParams.UseBestFormat = chkUseBestFormat.Checked

        fbExportParams.FLVBitrate = Convert.ToInt32(nudFLVBitrate.Value)
        fbExportParams.UseQMinQMax = chkUseQMinQMax.Checked


        fbExportParams.QMin = Convert.ToInt32(nudQMin.Value)
        fbExportParams.QMax = Convert.ToInt32(nudQMax.Value)
        Editor.UseLibavcodec = chkUseLibavcodec.Checked
    End Sub

    ''' <summary>
    ''' Switching modes raises CheckedChanged on both radio buttons, so UpdateSizeControls runs
    ''' twice; this is harmless because it gives the same result each time.
    ''' </summary>
    Private Sub rbPercent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbPercent.CheckedChanged
        UpdateSizeControls()
    End Sub
    Private Sub rbPixels_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbPixels.CheckedChanged
        UpdateSizeControls()
    End Sub
    Private Sub UpdateSizeControls()
        If Me.rbPercent.Checked Then
            nudWidth.Minimum = 10
            nudHeight.Minimum = 10
            nudWidth.Maximum = 200
            nudHeight.Maximum = 200

            nudWidth.DecimalPlaces = 2
            nudHeight.DecimalPlaces = 2

            ' Entering percent mode throws away any pixel size typed earlier and starts again at
            ' 100%.
            nudWidth.Value = 100
            nudHeight.Value = 100
        Else
            nudWidth.Minimum = 100
            nudHeight.Minimum = 100
            nudWidth.Maximum = 2000
            nudHeight.Maximum = 2000

            nudWidth.DecimalPlaces = 0
            nudHeight.DecimalPlaces = 0

            ' Clamps the movie size into 100..2000. For example, a width of 2400 becomes Min(2000,
            ' 2400) = 2000, and a width of 64 becomes Max(100, 64) = 100.
            nudWidth.Value = Math.Max(nudWidth.Minimum, Math.Min(nudWidth.Maximum, CDec(movie.Width)))
            nudHeight.Value = Math.Max(nudHeight.Minimum, Math.Min(nudHeight.Maximum, CDec(movie.Height)))
        End If
    End Sub
End Class
