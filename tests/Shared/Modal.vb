Imports System.Collections.Generic
Imports System.Linq

''' <summary>
''' Closes the modal dialogs a test opens: each queued answer is applied to the next modal form
''' (a MessageBox, a form's ShowDialog or a file dialog) on the UI thread.
''' </summary>
Public Module Modal
    Private ReadOnly answers As New Queue(Of Action(Of Form))
    Private WithEvents timer As New Timer With {.Interval = 50}
    Public ReadOnly Shown As New List(Of String)

    Sub New()
        ' Mono's file dialog falls back to the Desktop folder and refuses every name while it is missing.
        IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.Desktop))
    End Sub

    ''' <summary>Queues an action on the next modal form (its text is recorded in Shown).</summary>
    Public Sub OnNext(answer As Action(Of Form))
        answers.Enqueue(answer)
        timer.Start()
    End Sub

    ''' <summary>Answers the next modal form (a message box or dialog) with result.</summary>
    Public Sub Answer(result As DialogResult)
        OnNext(Sub(f) f.DialogResult = result)
    End Sub

    ''' <summary>Answers the next file dialog with the path and its Open/Save button.</summary>
    Public Sub ChooseFile(path As String)
        OnNext(Sub(f)
                   Dim box = All(f).OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown)
                   box.Text = path
                   All(f).OfType(Of Button)().First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
               End Sub)
    End Sub

    ''' <summary>The texts of a form's controls, all levels down (a message box's message first).</summary>
    Public Function Texts(f As Control) As String
        Dim message = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return String.Join(vbLf, If(message Is Nothing, "", message.GetValue(f)), String.Join(vbLf, All(f).Select(Function(c) c.Text)))
    End Function

    ''' <summary>Whether the form's window is mapped on the X display (Mono's own record of it).</summary>
    Public Function OnScreen(f As Form) As Boolean
        Dim hwnd = GetType(Form).Assembly.GetType("System.Windows.Forms.Hwnd")
        Return CBool(hwnd.GetProperty("Mapped").GetValue(hwnd.GetMethod("ObjectFromHandle").Invoke(Nothing, {f.Handle}), Nothing))
    End Function

    ''' <summary>Edits a property in the grid as its editor does (the grid raises PropertyValueChanged).</summary>
    Public Sub EditInGrid(grid As PropertyGrid, label As String, value As Object)
        Dim item = grid.SelectedGridItem
        While item.Parent IsNot Nothing
            item = item.Parent
        End While
        Dim entry = Flatten(item).First(Function(i) i.Label = label)
        Dim args = {value, Nothing}
        Xunit.Assert.True(CBool(entry.GetType().GetMethod("SetValue").Invoke(entry, args)), CStr(args(1)))
    End Sub

    Private Function Flatten(item As GridItem) As IEnumerable(Of GridItem)
        Return {item}.Concat(item.GridItems.Cast(Of GridItem)().SelectMany(AddressOf Flatten))
    End Function

    Public Function All(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(All(x)))
    End Function

    Private Sub timer_Tick(sender As Object, e As EventArgs) Handles timer.Tick
        Dim f = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Modal)
        If f Is Nothing OrElse answers.Count = 0 Then Return
        If answers.Count = 1 Then timer.Stop()
        Shown.Add(f.Text & vbLf & Texts(f))
        answers.Dequeue()(f)
    End Sub
End Module
