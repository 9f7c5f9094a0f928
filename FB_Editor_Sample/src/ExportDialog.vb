' Runs one export of a movie to a file in the format given to InitParams, and shows progress with
' a way to cancel. InitParams supplies the file name, type, movie and editor that StartExport
' reads, so it has to be called first. StartExport fills format parameters from the movie's
' defaults, sets the progress caption and calls the matching export method. Its Finally block sets
' DialogResult to Cancel when processCancel is set and to OK otherwise. The progress handler
' passes processCancel back as the cancel flag, so the Cancel button can stop a running export.
Partial Public Class ExportDialog
    Inherits System.Windows.Forms.Form

    Private fileName As String
    Public Enum ExportType
        ExportToAvi
        ExportToWmv
        ExportToFlash
        ExportToFlash2
        ExportToFlash3
        ExportToFLV
        ExportToExe
    End Enum
    Private dialogExportType As ExportType
    Private movie As MidaRa.FBMovie
    Private editor As MidaRa.FBEditorClass
    ''' <summary>
    ''' Caption prefix shown on the progress label, set just before each export call.
    ''' </summary>
    Private infoString As String = ""
    ''' <summary>
    ''' Set by the Cancel button, by a declined options form or by an exception. Read by the
    ''' progress handler and by StartExport's Finally block.
    ''' </summary>
    Private processCancel As Boolean = False
    Public Sub New()
        ' The Me.InitializeComponent call is required for Windows Forms designer support.
        Me.InitializeComponent()
        ' Add any initialization after the InitializeComponent call.
        AddHandler Me.Load, AddressOf ExportDialog_Load
        AddHandler Me.Closing, AddressOf ExportDialog_Closing
    End Sub
    Public Sub InitParams(ByVal _fileName As String, ByVal Type As ExportType, ByVal _movie As MidaRa.FBMovie, ByVal _editor As MidaRa.FBEditorClass)
        fileName = _fileName
        dialogExportType = Type
        movie = _movie
        editor = _editor
    End Sub
    Private Sub StartExport()
        Try
            Select Case Me.dialogExportType
                Case ExportType.ExportToExe
                    Dim ExeParams As New MidaRa.FBExportToEXEParamsClass
                    movie.GetDefaultEXEParams(ExeParams)
                    ' EXE, AVI and WMV exports run on default parameters with no options page.
                    ExeParams.ShowOptions = False
                    infoString = "Exporting to EXE... "
                    movie.ExportToEXE(fileName, ExeParams)
                Case ExportType.ExportToAvi
                    Dim AviParams As New MidaRa.FBExportToAVIParamsClass
                    movie.GetDefaultAVIParams(AviParams)
                    AviParams.ShowOptions = False
                    infoString = "Exporting to AVI... "
                    movie.ExportToAVI(fileName, AviParams)
                Case ExportType.ExportToWmv
                    Dim WmvParams As New MidaRa.FBExportToWMVParamsClass
                    movie.GetDefaultWMVParams(WmvParams)
                    WmvParams.ShowOptions = False
                    infoString = "Exporting to WMV... "
                    movie.ExportToWMV(fileName, WmvParams)

                Case ExportType.ExportToFlash
                    ExportToFlash(False)

                Case ExportType.ExportToFlash3
                    ExportToFlash(True)

                Case ExportType.ExportToFlash2
                    Dim FlashParams As New MidaRa.FBExportToSWFParamsClass
                    movie.GetDefaultSWFParams(FlashParams)
                    FlashParams.ShowOptions = False
                    infoString = "Exporting to Flash... "
                    ' Dim frames(4) makes five elements (0 to 4), and frames(4) stays 0. With 100
                    ' movie frames the values are 0, 25, 50, 25. CInt rounds halves to even, so
                    ' the count passed, CInt(5 / 2), is 2.
                    Dim frames(4) As Integer
                    frames(0) = 0
                    frames(1) = CInt(movie.Frames / 4)
                    frames(2) = CInt(movie.Frames / 2)
                    frames(3) = CInt(movie.Frames / 4)
                    movie.ExportFramesSequencesToSWF(fileName, FlashParams, frames, CInt(frames.Length / 2))
                Case ExportType.ExportToFLV
                    Dim FLVParams As New MidaRa.FBExportToFLVParamsClass
                    movie.GetDefaultFLVParams(FLVParams)
                    FLVParams.ShowOptions = False
                    ' The options form fills FLVParams. The export runs only when the form returns
                    ' OK; else the dialog ends as cancelled.
                    Dim opt As New FlvExportOptionsForm(movie, FLVParams, editor)
                    ' Only an OK result sets the caption and exports; any other result leaves
                    ' processCancel set.
                    If (opt.ShowDialog() = DialogResult.OK) Then
                        infoString = "Exporting to FLV... "
                        movie.ExportToFLV(fileName, FLVParams)
                    Else
                        processCancel = True
                    End If
            End Select

        Catch ex As Exception
            ' The error message is shown and the dialog ends as cancelled. Return still runs the
            ' Finally block.
            MessageBox.Show(ex.Message)
            processCancel = True
            Return
        Finally
            ' This runs on every path out of the Try block, so DialogResult is always set once
            ' StartExport returns.
            If processCancel = True Then
                DialogResult = DialogResult.Cancel
            Else
                DialogResult = DialogResult.OK
            End If
        End Try

    End Sub
    ''' <summary>
    ''' With showFBOptions True the options page is requested through ShowOptions. With False the
    ''' sample's own options form is shown instead, and declining it skips the export and cancels
    ''' the dialog.
    ''' </summary>
    Private Sub ExportToFlash(ByVal showFBOptions As Boolean)
        Dim FlashParams As New MidaRa.FBExportToSWFParamsClass
        movie.GetDefaultSWFParams(FlashParams)
        'Show export options page
        FlashParams.ShowOptions = showFBOptions
        infoString = "Exporting to Flash... "
        If Not showFBOptions Then
            ' first show old form
            Dim exportOptions As New FlashExportOptionsForm(movie, FlashParams)
            ' Declining this form returns before ExportToSWF. StartExport's Finally block then
            ' sets Cancel.
            If Not exportOptions.ShowDialog() = DialogResult.OK Then
                processCancel = True
                Return
            End If
        End If
        movie.ExportToSWF(fileName, FlashParams)
    End Sub
    ''' <summary>
    ''' The form becomes visible when progress starts. The percentage is current / Count to two
    ''' decimals; for example, Count 200 and current 50 gives 25%.
    ''' </summary>
    Private Sub editor_ProgressorEvent(ByVal Count As Integer, ByVal current As Integer, ByRef cancel As Boolean)
        Me.Visible = True
        exportProgressBar.Maximum = Count
        exportProgressBar.Value = current
        exportLabel.Text = infoString + _
                            "            Completed " + (Math.Round(100.0 * current / Count, 2).ToString() + "%")
        ' The ByRef cancel hands the flag back to the caller. The DoEvents below also lets a
        ' Cancel click be processed while the export runs.
        cancel = processCancel
        'Allows progressbar to refresh.
        Application.DoEvents()
    End Sub

    Private Sub cancelFormButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelFormButton.Click
        ' The button is disabled so the request is made once. It takes effect at the next progress
        ' callback.
        cancelFormButton.Enabled = False
        processCancel = True
    End Sub

End Class
