Imports System.Drawing

''' <summary>
''' The editor's markers, text boxes, bitmaps and sounds: the Insert and Show All menus,
''' the Add dialogs and the sound preview, through MainForm behind a licence the test grants.
''' A dialog opened from a dialog is opened by a posted click, so the answer before it has returned.
''' </summary>
Public Class ObjectsTests
    Implements IDisposable

    Private ReadOnly dir As String = TempDir()
    Private ReadOnly movie As String = MakeMovie(Path.Combine(dir, "a.fbr"), FrameLines(10),
        "markers.txt", "frame=2" & vbTab & "name=One" & vbLf & "frame=5" & vbTab & "name=Two" & vbLf,
        "textboxes.txt", "frame=3" & vbTab & "textboxtext=Hand" & vbLf)
    ' In a folder of its own: Mono's file dialog, making thumbnails of the images in the folder it
    ' opens in, can deadlock when answered at once.
    Private ReadOnly png As String = Path.Combine(Directory.CreateDirectory(Path.Combine(dir, "img")).FullName, "pic.png")
    Private ReadOnly wav As String = Path.Combine(dir, "tune.wav")
    Private ReadOnly form As MainForm = Editor()

    Public Sub New()
        Using b As New Bitmap(4, 3)
            b.Save(png, Imaging.ImageFormat.Png)
        End Using
        File.WriteAllBytes(wav, Harness.Wav(1S))
        Open(form, movie)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        Directory.Delete(dir, True)
    End Sub

    Private Function Item(name As String) As MenuItem
        Return CType(GetType(MainForm).GetProperty(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form), MenuItem)
    End Function

    ''' <summary>The properties of the movie's marker at index.</summary>
    Private Function Marker(index As Integer) As FBMarkerPropertiesClass
        Marker = New FBMarkerPropertiesClass
        Assert.True(EditorOf(form).GetMarkers().GetProperties(index, Marker))
    End Function

    Private Shared Function Items(d As EventDialog) As String()
        Return d.listBox.Items.Cast(Of String)().ToArray()
    End Function

    ''' <summary>Queues the answers to the dialogs the button opens, then clicks it (posted).</summary>
    Private Shared Sub Opening(button As Button, ParamArray answers() As Action(Of Form))
        For Each a In answers
            Modal.OnNext(a)
        Next
        button.BeginInvoke(New Action(AddressOf button.PerformClick))
    End Sub

    ''' <summary>Opens a Show All dialog and runs steps on it, which end with the given last step
    ''' (it closes the dialog); the dialog's list at the end.</summary>
    Private Function ShowAll(showAllItem As MenuItem, Optional steps As Action(Of EventDialog, Action(Of Form)) = Nothing) As String()
        Dim listed As String() = Nothing
        Dim last As Action(Of Form) = Sub(f)
                                          listed = Items(CType(f, EventDialog))
                                          CType(f, EventDialog).closeButton.PerformClick()
                                      End Sub
        Modal.OnNext(Sub(f) If steps Is Nothing Then last(f) Else steps(CType(f, EventDialog), last))
        showAllItem.PerformClick()
        Return listed
    End Function

    ''' <summary>Fills in an Add dialog (frame 7 where it has a track bar; the image or sound file
    ''' picked with its button) and presses Insert; done (if any) answers the form it returns to.</summary>
    Private Sub Fill(f As Form, done As Action(Of Form))
        Dim insert = Sub(b As Button)
                         If done IsNot Nothing Then Modal.OnNext(done)
                         b.PerformClick()
                     End Sub
        If TypeOf f Is AddMarkerDialog Then
            Dim d = CType(f, AddMarkerDialog)
            d.FbTrackControl.SelectedFrame = 7
            d.markerNameTextBox.Text = "Intro"
            insert(d.insertButton)
        ElseIf TypeOf f Is AddTextBoxDialog Then
            Dim d = CType(f, AddTextBoxDialog)
            d.FbTrackControl.SelectedFrame = 7
            d.textBoxText.Text = "Hello"
            insert(d.insertButton)
        ElseIf TypeOf f Is AddBitMapDialog Then
            Dim d = CType(f, AddBitMapDialog)
            Modal.ChooseFile(png)
            Opening(d.loadButton, Sub(x)
                                      d.FbTrackControl.SelectedFrame = 7
                                      insert(d.insertButton)
                                  End Sub)
        Else
            Dim d = CType(f, AddSoundDialog)
            Modal.ChooseFile(wav)
            Opening(d.openSoundFileButton, Sub(x) insert(d.insertButton))
        End If
    End Sub

    ''' <summary>E9: each Insert item of the menu and of the toolbar adds its item, with default
    ''' values (the SDK's options dialog is not there), at the current frame.</summary>
    <Fact>
    Public Sub InsertMenuAndToolbarItemsAddTheirItems()
        form.FbTrackCotrol.SelectedFrame = 4
        For Each name In {"Marker", "TextBox", "Bitmap", "Sound"}
            Item("miInsert" & name).PerformClick()
            Field(Of ToolStripMenuItem)(form, "tiInsert" & name).PerformClick()
        Next
        Assert.True(form.miSave.Enabled)
        ' Each insert's UpdateControls moves the track bar, and so the editor, back to frame 0.
        Assert.Equal({"Marker", "One", "Marker", "Two"}, ShowAll(form.miShowAllMarkers))
        Assert.Equal(4, Marker(2).Frame)
        Assert.Equal({"Text", "Text", "Hand"}, ShowAll(form.miShowAllTextBoxes))
        Assert.Equal(2, EditorOf(form).GetBitmaps().Count)
        Assert.Equal(2, EditorOf(form).GetSounds().Count)
    End Sub

    ''' <summary>Each insert refreshes the controls; the track bar's frame change still has one handler.</summary>
    <Fact>
    Public Sub TheFrameChangeHandlerIsAttachedOnce()
        Item("miInsertMarker").PerformClick()
        Assert.Single(Field(Of [Delegate])(form.FbTrackCotrol, "OnTrackBarValueChangedEvent").GetInvocationList())
    End Sub

    ''' <summary>E10: Show All lists the items; Add (default values), Add at will (the kind's own
    ''' dialog; for sounds Add opens it) and Delete of the first; the change reaches MainForm
    ''' and the items are there after Save and reopen.</summary>
    <Theory>
    <InlineData("Markers", "Marker|One|Two|Intro")>
    <InlineData("TextBoxes", "Text|Hand|Hello")>
    <InlineData("Bitmaps", "|pic.png")>
    <InlineData("Sounds", "tune.wav|tune.wav")>
    Public Sub ShowAllListsAddsAndDeletes(kind As String, added As String)
        Dim showAllItem = Item("miShowAll" & kind)
        Dim expected = added.Replace("pic.png", png).Replace("tune.wav", wav).Split("|"c)
        Dim shown As String() = Nothing
        Dim listed = ShowAll(showAllItem, Sub(d, last)
                                              Dim delete = Sub(f As Form)
                                                                      shown = Items(d)
                                                                      d.deleteButton.PerformClick()
                                                                      last(f)
                                                                  End Sub
                                              If d.addAtWillButton.Enabled Then
                                                  d.curAddButton.PerformClick()
                                                  Opening(d.addAtWillButton, Sub(f) Fill(f, delete))
                                              Else
                                                  Opening(d.curAddButton, Sub(f) Fill(f, Sub(x) Opening(d.curAddButton, Sub(f2) Fill(f2, delete))))
                                              End If
                                          End Sub)
        Assert.Equal(expected, shown)
        Assert.Equal(expected.Skip(1), listed)
        Assert.True(form.miSave.Enabled)
        form.miSave.PerformClick()
        form.miClose.PerformClick()
        Open(form, movie)
        Assert.Equal(expected.Skip(1), ShowAll(showAllItem))
    End Sub

    ''' <summary>E11: Add Sound previews the picked file (a message box until OK) and inserts it;
    ''' a file gone before the preview reports no crash, and is not inserted.</summary>
    <Theory>
    <InlineData(False, 1)>
    <InlineData(True, 0)>
    Public Sub AddSoundPreviewsAndInsertsTheSound(fileGone As Boolean, inserted As Integer)
        Modal.Shown.Clear()
        ShowAll(form.miShowAllSounds, Sub(d, last)
                                          Opening(d.curAddButton, Sub(f)
                                                                      Dim s = CType(f, AddSoundDialog)
                                                                      Modal.ChooseFile(wav)
                                                                      Opening(s.openSoundFileButton, Sub(x)
                                                                                                         If fileGone Then File.Delete(wav)
                                                                                                         Opening(s.playButton, Sub(box) box.DialogResult = DialogResult.OK, Sub(x2)
                                                                                                                                                                                 Modal.OnNext(last)
                                                                                                                                                                                 s.insertButton.PerformClick()
                                                                                                                                                                             End Sub)
                                                                                                     End Sub)
                                                                  End Sub)
                                      End Sub)
        Assert.Single(Modal.Shown, Function(t) t.Contains("Press OK for stop playing"))
        Assert.Equal(inserted, EditorOf(form).GetSounds().Count)
    End Sub

    ''' <summary>The preview's commands, as its own Declare passes them to winmm.dll: open, play, stop
    ''' and close the picked file; an alias closed or a file missing gives MCI's error.</summary>
    <Fact>
    Public Sub ThePreviewCommandsReachTheSoundDevice()
        Dim send = Function(command As String) AddSoundDialog.mciSendString(command, Nothing, 0, IntPtr.Zero)
        Assert.Equal({0L, 0L, 0L, 0L}, {"open """ & wav & """ type mpegvideo alias MediaFile", "play MediaFile REPEAT", "stop MediaFile", "close MediaFile"}.Select(send))
        Assert.Equal(263L, send("play MediaFile REPEAT"))
        Assert.Equal(275L, send("open """ & wav & ".gone"" type mpegvideo alias MediaFile"))
    End Sub

    ''' <summary>The Add dialogs insert at the frame chosen on their track bar and give the editor
    ''' back its current frame.</summary>
    <Theory>
    <InlineData("markers")>
    <InlineData("textboxes")>
    <InlineData("images")>
    Public Sub AddDialogsInsertAtTheChosenFrameAndRestoreTheCurrentOne(kind As String)
        Dim editor = EditorOf(form)
        editor.CurrentFrame = 3
        Dim dlg As Form = If(kind = "markers", New AddMarkerDialog(editor, 50, -1), If(kind = "textboxes", CType(New AddTextBoxDialog(editor, 50), Form), New AddBitMapDialog(editor, 50, -1)))
        Modal.OnNext(Sub(f) Fill(f, Nothing))
        Assert.Equal(DialogResult.OK, dlg.ShowDialog())
        Assert.Equal(3, editor.CurrentFrame)
        Field(Of FBMovie)(form, "fbMovie").Save()
        Assert.Contains("frame=7", Entry(movie, kind & ".txt").Split(ChrW(10)).Last(Function(l) l <> "").Split(ChrW(9)))
    End Sub

    ''' <summary>A size that is no number is reported; the dialog stays open, the editor keeps its frame.</summary>
    <Fact>
    Public Sub ATextBoxSizeThatIsNoNumberIsReported()
        Dim editor = EditorOf(form)
        editor.CurrentFrame = 3
        Dim dlg As New AddTextBoxDialog(editor, 50)
        Dim frameAfterError As Integer
        Modal.OnNext(Sub(f)
                         dlg.FbTrackControl.SelectedFrame = 7
                         dlg.widthMaskedTextBox.Text = ""
                         Opening(dlg.insertButton, Sub(box) box.DialogResult = DialogResult.OK, Sub(x)
                                                                                               frameAfterError = editor.CurrentFrame
                                                                                               dlg.widthMaskedTextBox.Text = "120"
                                                                                               dlg.insertButton.PerformClick()
                                                                                           End Sub)
                     End Sub)
        Assert.Equal(DialogResult.OK, dlg.ShowDialog())
        Assert.Single(Modal.Shown, Function(t) t.Contains("Input string was not in a correct format."))
        Assert.Equal(3, frameAfterError)
        Assert.Equal(2, editor.GetTextBoxes().Count)
    End Sub

    ''' <summary>AddBitMapDialog given a bitmap's ID shows its values, so Apply keeps them.</summary>
    <Fact>
    Public Sub EditingABitmapKeepsItsValues()
        Dim editor = EditorOf(form)
        editor.InsertImage(New FBBitmapPropertiesClass With {.Name = png, .OriginX = 5, .OriginY = 6, .Width = 40, .Height = 30, .Opacity = 50, .Duration = 2500})
        Dim dlg As New AddBitMapDialog(editor, 50, editor.GetBitmaps().GetID(0))
        Modal.OnNext(Sub(f) dlg.insertButton.PerformClick())
        Assert.Equal(DialogResult.OK, dlg.ShowDialog())
        Dim edited As New FBBitmapPropertiesClass
        editor.GetBitmaps().GetProperties(0, edited)
        Assert.Equal({5, 6, 40, 30, 50, 2500}, {edited.OriginX, edited.OriginY, edited.Width, edited.Height, edited.Opacity, edited.Duration})
    End Sub

    ''' <summary>AddMarkerDialog given a marker's ID edits it: the old one is deleted and one with
    ''' the dialog's values inserted (at the marker's frame unless another is chosen).</summary>
    <Fact>
    Public Sub EditingAMarkerDeletesItAndInsertsTheNewOne()
        Dim editor = EditorOf(form)
        Dim markers = editor.GetMarkers()
        Dim id = markers.GetID(1)
        Dim dlg As New AddMarkerDialog(editor, 50, id)
        Modal.OnNext(Sub(f)
                         Assert.Equal("Two", dlg.markerNameTextBox.Text)
                         dlg.markerNameTextBox.Text = "Renamed"
                         dlg.insertButton.PerformClick()
                     End Sub)
        Assert.Equal(DialogResult.OK, dlg.ShowDialog())
        Assert.False(markers.IDExists(id))
        Assert.Equal("Renamed", Marker(1).Name)
        Assert.Equal(5, Marker(1).Frame)
        Assert.Equal(2, markers.Count)
    End Sub

    ''' <summary>Delete removes the selected item from the movie and the list alike, so each list
    ''' position still names the movie's item at that position.</summary>
    <Fact>
    Public Sub TheListStaysInStepAfterDelete()
        Dim names = Function() Enumerable.Range(0, EditorOf(form).GetMarkers().Count).Select(Function(i) Marker(i).Name).ToArray()
        Dim inStep As String() = Nothing
        Dim listed = ShowAll(form.miShowAllMarkers, Sub(d, last) Opening(d.addAtWillButton, Sub(f) Fill(f, Sub(x)
                                                                                                          d.listBox.SelectedIndex = 1
                                                                                                          d.deleteButton.PerformClick()
                                                                                                          inStep = names()
                                                                                                          last(x)
                                                                                                      End Sub)))
        Assert.Equal({"One", "Intro"}, listed)
        Assert.Equal(listed, inStep)
    End Sub
End Class
