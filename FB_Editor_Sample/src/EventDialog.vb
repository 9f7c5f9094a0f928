''' <summary>
''' A list dialog for one category of editor events (markers, text boxes, bitmaps or sound tracks),
''' picked by the type given to the constructor, where the user adds, edits and deletes items
''' through the editor object. Each action that changes the editor sets the private result field to
''' OK and rebuilds the list through UpdateUI. OnClosing copies result into DialogResult, so the
''' caller sees OK if anything changed during the session and Cancel otherwise. List positions match
''' collection indices one to one, and the delete and edit handlers rely on that.
''' </summary>
Public Class EventDialog
    Inherits System.Windows.Forms.Form

    Public Enum EventDialogType
        Marker
        Text
        Bitmap
        Sound
    End Enum
    ''' <summary>
    ''' The editor supplies every collection that is read or changed; the movie supplies the frame
    ''' rate for the add dialogs and the IsChanged flag used after editing.
    ''' </summary>
    Private fbEditor As MidaRa.FBEditorClass
    Private fbMovie As MidaRa.FBMovie
    Private dialogType As EventDialogType
    ''' <summary>
    ''' Starts as Cancel and becomes OK after any successful change. Nothing sets it back, so one
    ''' change makes the whole session report OK.
    ''' </summary>
    Private result As DialogResult = DialogResult.Cancel

    Public Sub New(ByVal editor As MidaRa.FBEditorClass, ByVal movie As MidaRa.FBMovie, ByVal type As EventDialogType)
        ' The Me.InitializeComponent call is required for Windows Forms designer support.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent call.
        fbEditor = editor
        fbMovie = movie
        dialogType = type
        ' Only a starting value; OnClosing overwrites it with result.
        Me.DialogResult = DialogResult.Cancel
    End Sub
    Private Sub EventDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The list is filled before the caption is set, so a selection exists as soon as the form
        ' shows.
        UpdateUI()

        Select Case dialogType
            Case EventDialogType.Marker
                Me.Text = "Markers dialog"
            Case EventDialogType.Text
                Me.Text = "Textboxs dialog"
            Case EventDialogType.Bitmap
                Me.Text = "Bitmaps dialog"
            Case EventDialogType.Sound
                Me.Text = "Sound Tracks dialog"
                ' The timed add handler has no sound case, so its button is disabled for sound
                ' tracks.
                addAtWillButton.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Rebuilds the list from scratch in collection order, so list item i is collection item i. The
    ''' text shown is the marker name, the text box text, the bitmap name or the sound file name.
    ''' </summary>
    Private Sub UpdateUI()
        Me.listBox.Items.Clear()

        Select Case dialogType
            Case EventDialogType.Marker
                Dim markers As MidaRa.FBMarkers = fbEditor.GetMarkers()

                For i As Integer = 0 To markers.Count - 1
                    'Instantiate a Marker object
                    Dim mkrProps As New MidaRa.FBMarkerPropertiesClass

                    ' GetProperties fills the properties object passed in for index i; a fresh
                    ' object is made on each pass.
                    markers.GetProperties(i, mkrProps)
                    Me.listBox.Items.Add(mkrProps.Name)
                Next
            Case EventDialogType.Text
                Dim textboxes As MidaRa.FBTextBoxes = fbEditor.GetTextBoxes()

                For i As Integer = 0 To textboxes.Count - 1
                    Dim textboxProps As New MidaRa.FBTextBoxPropertiesClass

                    textboxes.GetProperties(i, textboxProps)
                    Me.listBox.Items.Add(textboxProps.TextBoxText)
                Next
            Case EventDialogType.Bitmap
                Dim bitmaps As MidaRa.FBBitmaps = fbEditor.GetBitmaps()

                For i As Integer = 0 To bitmaps.Count - 1
                    Dim bitmapProps As New MidaRa.FBBitmapPropertiesClass

                    bitmaps.GetProperties(i, bitmapProps)
                    Me.listBox.Items.Add(bitmapProps.Name)
                Next
            Case EventDialogType.Sound
                Dim sounds As MidaRa.FBSounds = fbEditor.GetSounds()

                For i As Integer = 0 To sounds.Count - 1
                    Dim soundProps As MidaRa.FBSoundProperties = New MidaRa.FBSoundPropertiesClass

                    sounds.GetProperties(i, soundProps)
                    Me.listBox.Items.Add(soundProps.Filename)
                Next
        End Select


        ' With at least one item, the first is selected and edit and delete are enabled. With an
        ' empty list the buttons are not changed here.
        If Me.listBox.Items.Count > 0 Then
            Me.listBox.SelectedIndex = 0
            Me.editButton.Enabled = True
            Me.deleteButton.Enabled = True
        End If
    End Sub


    ''' <summary>
    ''' Adds one item of the current category. Markers, text boxes and images use the editor's own
    ''' options page (ShowOptions True). Sounds go through AddSoundDialog. The list is rebuilt only
    ''' when the insert reports success.
    ''' </summary>
    Private Sub curAddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles curAddButton.Click
        Select Case dialogType
            Case EventDialogType.Marker
                Dim newMarkerProps As MidaRa.FBMarkerProperties = New MidaRa.FBMarkerPropertiesClass
                newMarkerProps.ShowOptions = True

                Dim res As Boolean
                res = fbEditor.InsertMarker(newMarkerProps)
                If res = True Then
                    result = DialogResult.OK
                    UpdateUI()
                End If
            Case EventDialogType.Text
                Dim newTextBoxProps As MidaRa.FBTextBoxProperties = New MidaRa.FBTextBoxPropertiesClass
                newTextBoxProps.ShowOptions = True

                Dim res As Boolean
                res = fbEditor.InsertTextBox(newTextBoxProps)
                If (res = True) Then
                    UpdateUI()
                    result = DialogResult.OK
                End If
            Case EventDialogType.Bitmap
                Dim NewBitmapProps As MidaRa.FBBitmapProperties = New MidaRa.FBBitmapPropertiesClass
                NewBitmapProps.ShowOptions = True

                Dim res As Boolean
                res = fbEditor.InsertImage(NewBitmapProps)
                If res = True Then
                    result = DialogResult.OK
                    UpdateUI()
                End If
            Case EventDialogType.Sound
                Dim soundDlg As AddSoundDialog = New AddSoundDialog(fbEditor)
                If soundDlg.ShowDialog() = DialogResult.OK Then
                    result = DialogResult.OK
                    UpdateUI()
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Deletes the selected item from the editor collection and then removes the same position from
    ''' the list, which keeps both in step without a full rebuild. For example, with three items and
    ''' index 1 selected, Delete(1) and RemoveAt(1) both run and the last item moves to index 1.
    ''' </summary>
    Private Sub deleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles deleteButton.Click
        Select Case dialogType
            Case EventDialogType.Marker
                Dim markers As MidaRa.FBMarkers = fbEditor.GetMarkers()
                markers.Delete(Me.listBox.SelectedIndex)
            Case EventDialogType.Text
                Dim textboxes As MidaRa.FBTextBoxes = fbEditor.GetTextBoxes()
                textboxes.Delete(Me.listBox.SelectedIndex)
            Case EventDialogType.Bitmap
                Dim bitmaps As MidaRa.FBBitmaps = fbEditor.GetBitmaps()
                bitmaps.Delete(Me.listBox.SelectedIndex)
            Case EventDialogType.Sound
                Dim sounds As MidaRa.FBSounds = fbEditor.GetSounds()
                sounds.Delete(Me.listBox.SelectedIndex)
        End Select
        Me.listBox.Items.RemoveAt(Me.listBox.SelectedIndex)
        ' Deletion always counts as a change, with no return value checked.
        result = DialogResult.OK
    End Sub
    Private Sub listBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles listBox.SelectedIndexChanged
        ' A SelectedIndex of -1 means nothing is selected, so edit and delete are turned off.
        If Me.listBox.SelectedIndex <> -1 Then
            Me.editButton.Enabled = True
            Me.deleteButton.Enabled = True
        Else
            Me.editButton.Enabled = False
            Me.deleteButton.Enabled = False
        End If
    End Sub
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        ' Publishes the accumulated outcome as the form's result when it closes.
        Me.DialogResult = result
    End Sub

    ''' <summary>
    ''' Adds an item through a per-type dialog that is given the movie's frame rate. The sound case
    ''' is absent, and its button is disabled on load.
    ''' </summary>
    Private Sub addAtWillButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles addAtWillButton.Click
        Select Case dialogType
            Case EventDialogType.Marker
                Dim markerDlg As AddMarkerDialog = New AddMarkerDialog(Me.fbEditor, Me.fbMovie.FramesPerSec, -1)
                If (markerDlg.ShowDialog() = DialogResult.OK) Then
                    result = DialogResult.OK
                    UpdateUI()
                End If
            Case EventDialogType.Text
                Dim textboxDlg As AddTextBoxDialog = New AddTextBoxDialog(Me.fbEditor, Me.fbMovie.FramesPerSec)
                If (textboxDlg.ShowDialog() = DialogResult.OK) Then
                    result = DialogResult.OK
                    UpdateUI()
                End If
            Case EventDialogType.Bitmap
                Dim bitmapDlg As AddBitMapDialog = New AddBitMapDialog(Me.fbEditor, Me.fbMovie.FramesPerSec, -1)
                If (bitmapDlg.ShowDialog() = DialogResult.OK) Then
                    result = DialogResult.OK
                    UpdateUI()
                End If
        End Select


    End Sub

    ''' <summary>
    ''' Turns the selected list position into the item's ID with GetID and opens the editor's own
    ''' property editing for that ID. Any exception is shown in a message box and then rethrown to
    ''' the caller.
    ''' </summary>
    Private Sub editButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles editButton.Click
        Try
            Select Case dialogType
                Case EventDialogType.Marker
                    Dim markers As MidaRa.FBMarkers = fbEditor.GetMarkers()
                    markers.EditPropertiesByID(markers.GetID(Me.listBox.SelectedIndex))
                Case EventDialogType.Text
                    Dim textboxes As MidaRa.FBTextBoxes = fbEditor.GetTextBoxes()
                    textboxes.EditPropertiesByID(textboxes.GetID(Me.listBox.SelectedIndex))
                Case EventDialogType.Bitmap
                    Dim bitmaps As MidaRa.FBBitmaps = fbEditor.GetBitmaps()
                    bitmaps.EditPropertiesByID(bitmaps.GetID(Me.listBox.SelectedIndex))
                Case EventDialogType.Sound
                    Dim sounds As MidaRa.FBSounds = fbEditor.GetSounds()
            End Select
            'If something changed
            If (fbMovie.IsChanged = True) Then
                ' A change is detected through the movie's IsChanged flag rather than a return
                ' value; the list is rebuilt only in that case.
                result = DialogResult.OK
                UpdateUI()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
            Throw
        End Try
    End Sub

    Private Sub closeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles closeButton.Click
        ' Closing goes through OnClosing, which sets the DialogResult.
        Me.Close()
    End Sub

End Class
