''' <summary>E7: the exports through MainForm's Export menu, on a hand-made movie of 30 frames.</summary>
Public Class ExportTests
    Implements IDisposable

    Private ReadOnly dir As String = TempDir()
    Private ReadOnly form As MainForm = Editor()
    Private ReadOnly steps As New List(Of Integer)

    Public Sub New()
        Open(form, MakeMovie(Path.Combine(dir, "a.fbr"), FrameLines(30)))
        AddHandler EditorOf(form).ProgressorEvent, Sub(count As Integer, current As Integer, ByRef cancel As Boolean) steps.Add(current)
        Modal.Shown.Clear()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        Directory.Delete(dir, True)
    End Sub

    ''' <summary>Answers the export report once the export dialog has closed itself.</summary>
    Private Sub AnswerReport()
        Modal.OnNext(Sub(f)
                         If TypeOf f Is ExportDialog Then AnswerReport() Else f.DialogResult = DialogResult.OK
                     End Sub)
    End Sub

    ''' <summary>Runs Export > item: picks the target, then answers the options form (OK clicks its button).</summary>
    Private Function Export(item As String, Optional options As DialogResult = DialogResult.None, Optional setUp As Action(Of Form) = Nothing) As String
        Dim target = Path.Combine(dir, "out." & item)
        Modal.ChooseFile(target)
        If options = DialogResult.OK Then
            Modal.OnNext(Sub(f)
                             If setUp IsNot Nothing Then setUp(f)
                             Modal.All(f).OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                         End Sub)
        End If
        If options = DialogResult.Cancel Then Modal.Answer(DialogResult.Cancel)
        AnswerReport()
        Field(Of MenuItem)(form, "miExportTo" & item).PerformClick()
        Return target
    End Function

    ''' <summary>The exported frames (by their number in the movie).</summary>
    Private Shared Function Frames(file As String) As IEnumerable(Of Integer)
        Return Entry(file, "frames.txt").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(l) CInt(l.Split(" "c)(1)) - 10)
    End Function

    Private ReadOnly Property DialogTexts As String
        Get
            Return Modal.Texts(Field(Of ExportDialog)(form, "_export"))
        End Get
    End Property

    <Theory>
    <InlineData("Avi", "AVI", DialogResult.None)>
    <InlineData("WMV", "WMV", DialogResult.None)>
    <InlineData("Exe", "EXE", DialogResult.None)>
    <InlineData("Flash", "SWF", DialogResult.OK)>
    <InlineData("Flash3", "SWF", DialogResult.None)>
    <InlineData("FLV", "FLV", DialogResult.OK)>
    Public Sub EachExportWritesEveryFrameWithProgress(item As String, format As String, options As DialogResult)
        Dim file = Export(item, options)
        Assert.Equal(Enumerable.Range(0, 30), Frames(file))
        Assert.Contains("format=" & format, Entry(file, "export.txt"))
        Assert.Equal(Enumerable.Range(1, 30), steps)
        Assert.Contains("Completed 100%", DialogTexts)
        Assert.Contains("The export has successfully finished", Modal.Shown.Last())
    End Sub

    ''' <summary>Pixels on this 80x60 movie: the size fields start at their lowest, 100.</summary>
    <Theory>
    <InlineData("rbLossy", "ColorFormat=4")>
    <InlineData("rbPixels", "OutputSizeX=100")>
    Public Sub FlashOptionsFormChoicesReachTheExport(choice As String, expected As String)
        Dim file = Export("Flash", DialogResult.OK, Sub(f) Modal.All(f).OfType(Of RadioButton)().Single(Function(r) r.Name = choice).Checked = True)
        Assert.Contains(expected, Entry(file, "export.txt"))
    End Sub

    ''' <summary>The set of ranges is {0, Frames/4, Frames/2, Frames/4, 0} with 2 pairs (first, length),
    ''' the halves rounded to even: 30 frames give 0-7 and 15-22.</summary>
    <Fact>
    Public Sub FlashSetOfRangesExportsTwoRanges()
        Dim file = Export("Flash2")
        Assert.Equal(Enumerable.Range(0, 8).Concat(Enumerable.Range(15, 8)), Frames(file))
        Assert.Contains("ranges=0,8,15,8", Entry(file, "export.txt"))
        Assert.Equal(Enumerable.Range(1, 16), steps)
    End Sub

    <Theory>
    <InlineData("Flash")>
    <InlineData("FLV")>
    Public Sub DecliningTheOptionsFormSkipsTheExport(item As String)
        Assert.False(File.Exists(Export(item, DialogResult.Cancel)))
        Assert.Empty(steps)
    End Sub

    ''' <summary>The dialog is on screen from the first step; Cancel clicked while step 5 pumps messages
    ''' reaches the export on step 6, which stops it.</summary>
    <Fact>
    Public Sub CancelIsHandedBackOnTheNextProgressStep()
        Dim onScreenAtFirstStep As Boolean
        AddHandler EditorOf(form).ProgressorEvent,
            Sub(count As Integer, current As Integer, ByRef cancel As Boolean)
                Dim dlg = Application.OpenForms.OfType(Of ExportDialog)().Single()
                If current = 1 Then onScreenAtFirstStep = Modal.OnScreen(dlg)
                If current = 5 Then dlg.BeginInvoke(New MethodInvoker(Sub() Modal.All(dlg).OfType(Of Button)().Single().PerformClick()))
            End Sub
        Dim file = Export("Avi")
        Assert.True(onScreenAtFirstStep)
        Assert.Equal(Enumerable.Range(1, 6), steps)
        Assert.False(IO.File.Exists(file))
        Assert.Contains("Completed 20%", DialogTexts)
        Assert.Contains("The export has failed", Modal.Shown.Last())
    End Sub

    <Fact>
    Public Sub ExportIntoAMissingFolderShowsTheErrorAndFails()
        ' The folder is there when chosen and gone when the export writes.
        Dim folder = Directory.CreateDirectory(Path.Combine(dir, "gone")).FullName
        AddHandler EditorOf(form).ProgressorEvent, Sub(count As Integer, current As Integer, ByRef cancel As Boolean) If current = 1 Then Directory.Delete(folder)
        Modal.ChooseFile(Path.Combine(folder, "out.wmv"))
        AnswerReport()
        AnswerReport()
        form.miExportToWMV.PerformClick()
        Assert.Contains(folder, Modal.Shown(Modal.Shown.Count - 2))
        Assert.Contains("The export has failed", Modal.Shown.Last())
    End Sub
End Class
