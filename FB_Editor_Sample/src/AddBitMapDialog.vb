''' <summary>
''' Form that adds a bitmap to the editor's movie or, when given a bitmap ID other than -1, edits
''' that bitmap. The constructor fills the controls from the editor and, when editing, from the
''' bitmap's stored properties. loadButton picks an image file and fills the size fields.
''' insertButton builds a property object from the controls and inserts it at the selected frame.
''' The fields fbEditor, fileName and existingBitMapID carry state from the constructor and from
''' loading through to the insert step.
''' </summary>
Public Class AddBitMapDialog
    Inherits System.Windows.Forms.Form
    Dim fbEditor As MidaRa.FBEditorClass
    Dim fileName As String
    ''' <summary>
    ''' -1 means a new bitmap is being added; any other value is the ID under edit, stored at the
    ''' end of the constructor.
    ''' </summary>
    Dim existingBitMapID As Integer = -1

    Public Sub New(ByVal editor As MidaRa.FBEditorClass, ByVal rate As Integer, ByVal BitMapID As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        fbEditor = editor
        FbTrackControl.FrameCount = fbEditor.GetFrames.Count
        FbTrackControl.MovieRate = rate
        ' Defaults to the editor's current frame; this is replaced by the bitmap's own frame when
        ' editing.
        FbTrackControl.SelectedFrame = editor.CurrentFrame
        If (Not BitMapID = -1) Then
            Dim bitmapProperties As MidaRa.FBBitmapProperties
            bitmapProperties = New MidaRa.FBBitmapPropertiesClass
            editor.GetBitmaps.GetPropertiesByID(BitMapID, bitmapProperties)
            insertButton.Text = "Apply"
            FbTrackControl.SelectedFrame = bitmapProperties.Frame
            fileName = bitmapProperties.Name
            ' The image is reloaded from the stored Name path, so that file must still exist or
            ' FromFile throws.
            pictureBox.Image = System.Drawing.Image.FromFile(fileName)
            pauseCheckBox.Checked = bitmapProperties.WaitClick
            leftPositionTextBox.Text = bitmapProperties.OriginX.ToString
            topPositionTextBox.Text = bitmapProperties.OriginY.ToString
            widthMaskedTextBox.Text = bitmapProperties.Width.ToString
            heightMaskedTextBox.Text = bitmapProperties.Height.ToString
            opacityTrackBar.Value = bitmapProperties.Opacity
            ' Duration is kept in milliseconds and shown in seconds, e.g. 2500 is shown as 2.5.
            showDurationNumericUpDown.Value = bitmapProperties.Duration / 1000
            insertButton.Enabled = True
        End If
        existingBitMapID = BitMapID
    End Sub

    Private Sub insertButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles insertButton.Click
        Dim newProperties As MidaRa.FBBitmapProperties
        newProperties = New MidaRa.FBBitmapPropertiesClass
        ' Starts from the editor's default image properties, so any field the dialog does not set
        ' keeps its default.
        fbEditor.GetDefaultImageProperties(newProperties)

        ' Converts seconds to milliseconds, e.g. 1.5 becomes 1500.
        newProperties.Duration = 1000 * showDurationNumericUpDown.Value
        ' Convert.ToInt32 throws on empty or non-numeric text: nothing is changed and the dialog
        ' stays open to correct it.
        Try
            newProperties.Height = System.Convert.ToInt32(heightMaskedTextBox.Text)
            newProperties.Width = System.Convert.ToInt32(widthMaskedTextBox.Text)

            newProperties.WaitClick = pauseCheckBox.Checked
            newProperties.OriginX = System.Convert.ToInt32(leftPositionTextBox.Text)
            newProperties.OriginY = System.Convert.ToInt32(topPositionTextBox.Text)
        Catch ex As FormatException
            MessageBox.Show(ex.Message)
            Return
        End Try
        newProperties.Opacity = opacityTrackBar.Value
        newProperties.Duration = (showDurationNumericUpDown.Value * 1000)
        newProperties.ShowOptions = False
        ' fileName is set only by loadButton_Click or by the constructor when editing, the same
        ' two places that enable insertButton.
        newProperties.Name = fileName
        Dim oldProperties As MidaRa.FBBitmapProperties = New MidaRa.FBBitmapPropertiesClass
        If (Not existingBitMapID = -1) Then
            ' An existing bitmap is edited by deleting it and inserting a new one built from the
            ' dialog's values; the old one is put back if the editor refuses the new one.
            fbEditor.GetBitmaps.GetPropertiesByID(existingBitMapID, oldProperties)
            fbEditor.GetBitmaps.DeleteByID(existingBitMapID)
        End If
        Dim oldFrame As Integer
        oldFrame = fbEditor.CurrentFrame
        ' The code sets the editor's current frame before each InsertImage call, so the bitmap
        ' lands on the frame chosen in the track control.
        fbEditor.CurrentFrame = FbTrackControl.SelectedFrame
        If (fbEditor.InsertImage(newProperties)) Then
            DialogResult = System.Windows.Forms.DialogResult.OK
        Else
            If (Not existingBitMapID = -1) Then
                fbEditor.CurrentFrame = oldProperties.Frame
                oldProperties.ShowOptions = False
                fbEditor.InsertImage(oldProperties)
            End If
            DialogResult = System.Windows.Forms.DialogResult.Cancel
        End If
        ' Restores the user's frame on both the success and the failure paths.
        fbEditor.CurrentFrame = oldFrame
        Close()
    End Sub

    Private Sub loadButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles loadButton.Click
        Dim result As System.Windows.Forms.DialogResult
        result = openFileDialog.ShowDialog
        If result = System.Windows.Forms.DialogResult.OK Then
            ' Disposes the previous image to release it before a new one replaces it.
            If pictureBox.Image IsNot Nothing Then pictureBox.Image.Dispose()
            pictureBox.Image = System.Drawing.Image.FromFile(openFileDialog.FileName)
            ' The size fields default to the image's pixel size and can be edited before
            ' inserting.
            heightMaskedTextBox.Text = pictureBox.Image.Height.ToString
            widthMaskedTextBox.Text = pictureBox.Image.Width.ToString
            insertButton.Enabled = True
            fileName = openFileDialog.FileName
        End If
    End Sub

    Private Sub pauseCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pauseCheckBox.CheckedChanged
        ' A paused bitmap waits for a click, so the duration controls are disabled while this box
        ' is checked.
        showDuringLabel.Enabled = Not pauseCheckBox.Checked
        showDurationNumericUpDown.Enabled = Not pauseCheckBox.Checked
        showDuringLabel.Enabled = Not pauseCheckBox.Checked
        secondsLabel.Enabled = Not pauseCheckBox.Checked
    End Sub

    Private Sub opacityTrackBar_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opacityTrackBar.ValueChanged
        ' For example, a value of 75 shows "75%".
        opacityLabel.Text = opacityTrackBar.Value.ToString & "%"
    End Sub

End Class
