Partial Public Class AddMarkerDialog
    Inherits System.Windows.Forms.Form

    Enum DialogType
        InsertType
        EditType
    End Enum

#Region " Private Members "

    Private fbEditor As MidaRa.FBEditorClass
    Private currentMarkerID As Integer
#End Region

    ''' <summary>
    ''' markerID -1 opens the dialog to insert a new marker; any other ID loads that marker for
    ''' editing.
    ''' </summary>
    Public Sub New(ByVal editor As MidaRa.FBEditorClass, ByVal rate As Double, _
    ByVal markerID As Integer)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Insert any initialization after the InitializeComponent() call.
        FbTrackControl.FrameCount = editor.GetFrames.Count
        FbTrackControl.MovieRate = rate
        FbTrackControl.SelectedFrame = editor.CurrentFrame

        If (Not markerID = -1) = True Then
            Dim mProps As MidaRa.FBMarkerProperties = New MidaRa.FBMarkerPropertiesClass
            editor.GetMarkers.GetPropertiesByID(markerID, mProps)
            insertButton.Text = "Apply"
            FbTrackControl.SelectedFrame = mProps.Frame
            ' Setting the text fires TextChanged, which enables the Apply button when the stored
            ' name is not empty.
            markerNameTextBox.Text = mProps.Name
            pauseCheckBox.Checked = mProps.Pause
        End If
        currentMarkerID = markerID
        fbEditor = editor
    End Sub

    Private Sub insertButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles insertButton.Click
        Dim mProps As MidaRa.FBMarkerProperties = New MidaRa.FBMarkerPropertiesClass
        Dim oldProps As MidaRa.FBMarkerProperties = New MidaRa.FBMarkerPropertiesClass
        If Not currentMarkerID = -1 Then
            ' Editing replaces the marker: the old one is deleted and a new one is inserted with
            ' the edited values; the old one is put back if the editor refuses the new one.
            fbEditor.GetMarkers.GetPropertiesByID(Me.currentMarkerID, oldProps)
            fbEditor.GetMarkers.DeleteByID(Me.currentMarkerID)
        End If

        Dim currFrame As Integer = fbEditor.CurrentFrame
        ' The insert uses the frame chosen in the track control; the editor's own frame is saved
        ' here and restored below.
        fbEditor.CurrentFrame = FbTrackControl.SelectedFrame
        ' Insert new marker 
        mProps.Name = markerNameTextBox.Text
        mProps.Pause = pauseCheckBox.Checked
        mProps.ShowOptions = False
        If fbEditor.InsertMarker(mProps) Then
            Me.DialogResult = DialogResult.OK
        Else ' We need cancel editing
            If Not currentMarkerID = -1 Then
                fbEditor.CurrentFrame = oldProps.Frame
                oldProps.ShowOptions = False
                fbEditor.InsertMarker(oldProps)
            End If
            Me.DialogResult = DialogResult.Cancel
        End If
        fbEditor.CurrentFrame = currFrame
        Me.Close()
    End Sub

    Private Sub markerNameTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles markerNameTextBox.TextChanged
        If markerNameTextBox.Text = "" Then
            insertButton.Enabled = False
        Else
            insertButton.Enabled = True
        End If
    End Sub
End Class
