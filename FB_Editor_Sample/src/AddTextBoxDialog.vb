#Region " Imported namespaces "
Imports MidaRa
Imports BBLogs
#End Region

''' <summary>
''' Collects text box settings and inserts one into the editor's recording at the frame picked on
''' the track control.
''' </summary>
Public Class AddTextBoxDialog

#Region " Fields "
    Private fbEditor As MidaRa.FBEditorClass
#End Region

#Region " Constructor "
    Sub New(ByVal editor As MidaRa.FBEditorClass, _
        ByVal rate As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.fontNameTextBox.Text = Me.fontDialog.Font.Name & _
            " size " & Me.fontDialog.Font.Size.ToString & "pt"

        Me.fbEditor = editor
        'change track control
        Me.FbTrackControl.FrameCount = CType(editor.GetFrames(), MidaRa.IFBFrames).Count
        Me.FbTrackControl.MovieRate = rate

        'set position to current frame
        Me.FbTrackControl.SelectedFrame = editor.CurrentFrame

    End Sub

#End Region

#Region " Event handling "
    Private Sub fontChooseButton_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles fontChooseButton.Click
        If Me.fontDialog.ShowDialog = DialogResult.OK Then
            Me.fontNameTextBox.Text = Me.fontDialog.Font.Name & _
                " size " & Me.fontDialog.Font.Size.ToString & "pt"
        End If
    End Sub

    Private Sub insertButton_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles insertButton.Click

        'Save the current frame
        Dim previousFrame As Integer = Me.fbEditor.CurrentFrame
        'go to selected frame
        Me.fbEditor.CurrentFrame = Me.FbTrackControl.SelectedFrame

        'Create Textbox properties object
        Dim properties As New MidaRa.FBTextBoxPropertiesClass

        'fill it with defaults
        Me.fbEditor.GetDefaultTextBoxProperties(properties)
        'replace some global defaults with my own values

        'Font name
        properties.FontName = Me.fontDialog.Font.Name
        'Font size
        properties.FontSize = CType(Me.fontDialog.Font.Size, Integer)
        'Font style
        properties.FontStyle = CType(Me.fontDialog.Font.Style, Integer)

        Try
            'width and height
            properties.Width = Convert.ToInt32(Me.widthMaskedTextBox.Text)
            properties.Height = Convert.ToInt32(Me.heightMaskedTextBox.Text)
            'left and top
            properties.OriginX = Convert.ToInt32(Me.leftPositionTextBox.Text)
            properties.OriginY = Convert.ToInt32(Me.topPositionTextBox.Text)
        Catch ex As FormatException
            ' A size or position that is not a number: the dialog stays open to correct it.
            MessageBox.Show(ex.Message)
            Me.fbEditor.CurrentFrame = previousFrame
            Return
        End Try

        'Opacity
        properties.Opacity = Me.opacityTrackBar.Value

        'pause or not
        properties.WaitClick = Me.pauseCheckBox.Checked
        'set time to show
        properties.TextTime = CType( _
            Me.showDurationNumericUpDown.Value * 1000, Integer)
        properties.ShowOptions = False

        'set text to be displayed
        properties.TextBoxText = Me.textBoxText.Text

        'Call an editor object to create a TextBox frame
        Me.fbEditor.InsertTextBox(properties)

        'Return to previous frame
        Me.fbEditor.CurrentFrame = previousFrame

        'close the form
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub pauseCheckBox_CheckedChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles pauseCheckBox.CheckedChanged
        'If the checkbox is on, I don't need to specify, how long
        'to display the text
        Me.showDuringLabel.Enabled = Not Me.pauseCheckBox.Checked
        Me.showDurationNumericUpDown.Enabled = Not Me.pauseCheckBox.Checked
        Me.showDuringLabel.Enabled = Not Me.pauseCheckBox.Checked
        Me.secondsLabel.Enabled = Not Me.pauseCheckBox.Checked
    End Sub

    Private Sub opacityTrackBar_ValueChanged(ByVal sender As Object, _
        ByVal e As System.EventArgs) _
        Handles opacityTrackBar.ValueChanged
        'update opacity display
        Me.opacityLabel.Text = Me.opacityTrackBar.Value.ToString & "%"
    End Sub

    Private Sub leftPositionTextBox_MouseClick(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles leftPositionTextBox.MouseClick

        CType(sender, TextBox).SelectAll()
    End Sub

#End Region

End Class
