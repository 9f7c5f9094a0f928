Imports System.IO.Compression
Imports System.Reflection

''' <summary>
''' What the editor's tests share: movies written by hand (the stand-in's plain layout), the main
''' window behind a licence the test grants, and reach into its private members.
''' </summary>
Public Module Harness
    Public Function TempDir() As String
        Dim dir = Path.Combine(Path.GetTempPath(), "fbeditor-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Return dir
    End Function

    ''' <summary>"frame X Y" lines: n frames, the cursor of frame i at (10 + i, 20 + i).</summary>
    Public Function FrameLines(n As Integer) As String
        Return String.Concat(Enumerable.Range(0, n).Select(Function(i) $"frame {10 + i} {20 + i}" & vbLf))
    End Function

    ''' <summary>Little-endian 32-bit values as hex, the data of an "action" line.</summary>
    Public Function Hex32(ParamArray values() As Long) As String
        Return String.Concat(values.Select(Function(v) BitConverter.ToString(BitConverter.GetBytes(CUInt(v))).Replace("-", "")))
    End Function

    ''' <summary>Writes an 80x60 movie at 50 fps with the given frames.txt and other entries (name, then text or bytes).</summary>
    Public Function MakeMovie(file As String, frames As String, ParamArray entries() As Object) As String
        If System.IO.File.Exists(file) Then System.IO.File.Delete(file)
        Dim all As New List(Of Object) From {"movie.txt", "width 80" & vbLf & "height 60" & vbLf & "fps 50" & vbLf, "frames.txt", frames}
        all.AddRange(entries)
        Using zip = ZipFile.Open(file, ZipArchiveMode.Create)
            For i = 0 To all.Count - 1 Step 2
                Dim data = If(TypeOf all(i + 1) Is String, Text.Encoding.UTF8.GetBytes(CStr(all(i + 1))), CType(all(i + 1), Byte()))
                Using s = zip.CreateEntry(CStr(all(i))).Open()
                    s.Write(data, 0, data.Length)
                End Using
            Next
        End Using
        Return file
    End Function

    ''' <summary>A 16-bit mono PCM WAV at 1000 Hz holding the given samples.</summary>
    Public Function Wav(ParamArray samples() As Short) As Byte()
        Dim m As New MemoryStream()
        Using w As New BinaryWriter(m)
            w.Write(System.Text.Encoding.ASCII.GetBytes("RIFF")) : w.Write(36 + 2 * samples.Length) : w.Write(System.Text.Encoding.ASCII.GetBytes("WAVEfmt "))
            w.Write(16) : w.Write(1S) : w.Write(1S) : w.Write(1000) : w.Write(2000) : w.Write(2S) : w.Write(16S)
            w.Write(System.Text.Encoding.ASCII.GetBytes("data")) : w.Write(2 * samples.Length)
            For Each s In samples : w.Write(s) : Next
        End Using
        Return m.ToArray()
    End Function

    ''' <summary>An entry's text; Nothing when the movie has no such entry.</summary>
    Public Function Entry(file As String, name As String) As String
        Using zip = ZipFile.OpenRead(file)
            Dim e = zip.GetEntry(name)
            If e Is Nothing Then Return Nothing
            Using r As New StreamReader(e.Open())
                Return r.ReadToEnd()
            End Using
        End Using
    End Function

    Public Function FrameCount(file As String) As Integer
        Return Entry(file, "frames.txt").Split(ChrW(10)).Count(Function(l) l.StartsWith("frame "))
    End Function

    ''' <summary>A shown main window, created while the stand-in grants a Professional licence.</summary>
    Public Function Editor() As MainForm
        FBEditorClass.TestLicenceType = 1
        Try
            Dim form As New MainForm()
            form.Show()
            StartIn(form, Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "fbeditor-dialogs")).FullName)
            Return form
        Finally
            FBEditorClass.TestLicenceType = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Points every file dialog of a form at an existing, near-empty folder (the one the program names
    ''' may not exist, and Mono's dialog then falls back to a Desktop folder that may not exist either;
    ''' a long listing may still run when the dialog has closed, which Mono's dialog doesn't survive).
    ''' </summary>
    Public Sub StartIn(form As Form, folder As String)
        For Each f In form.GetType().GetFields(BindingFlags.NonPublic Or BindingFlags.Instance).Where(Function(x) GetType(FileDialog).IsAssignableFrom(x.FieldType))
            CType(f.GetValue(form), FileDialog).InitialDirectory = folder
        Next
    End Sub

    ''' <summary>File > Open with the file chosen in the dialog.</summary>
    Public Sub Open(form As MainForm, file As String)
        Modal.ChooseFile(file)
        form.miOpen.PerformClick()
    End Sub

    ''' <summary>A private field (or WithEvents control) of an object.</summary>
    Public Function Field(Of T)(target As Object, name As String) As T
        Dim flags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim f = If(target.GetType().GetField(name, flags), target.GetType().GetField("_" & name, flags))
        Return CType(f.GetValue(target), T)
    End Function

    Public Function EditorOf(form As MainForm) As FBEditorClass
        Return Field(Of FBEditorClass)(form, "fbEditor")
    End Function

    ''' <summary>Pumps the form's messages until the condition holds (10 s at most).</summary>
    Public Sub WaitFor(condition As Func(Of Boolean))
        Dim until = DateTime.Now.AddSeconds(10)
        While Not condition() AndAlso DateTime.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        End While
        Assert.True(condition())
    End Sub
End Module
