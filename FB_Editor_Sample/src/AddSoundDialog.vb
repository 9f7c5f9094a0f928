' Lets the user pick a sound file, preview it through the Windows MCI command interface and insert
' it into the editor given to the constructor. Preview opens the file under one fixed alias, loops
' it until a message box is dismissed, then stops and closes it.
Imports System.Runtime.InteropServices
Imports System.Text

Partial Public Class AddSoundDialog
    Inherits System.Windows.Forms.Form

#Region " Private Members "

    Private fbEditor As MidaRa.FBEditorClass

#End Region

    ''' <summary>
    ''' Commands go in as text; each call here passes no return buffer and no callback window.
    ''' </summary>
    Declare Unicode Function mciSendString Lib "winmm.dll" Alias "mciSendStringW" ( _
                     ByVal strCommand As String, ByVal strReturn As StringBuilder, _
                     ByVal iReturnLength As Int32, ByVal hwndCallback As IntPtr) As Int64

    Public Sub New(ByVal editor As MidaRa.FBEditorClass)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Insert any initialization after the InitializeComponent() call.
        fbEditor = editor
    End Sub

    Private Sub playButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles playButton.Click
        If soundFileNameTextBox.Text <> "" Then
            ' Quotes keep a path with spaces as one argument.
            Dim cmd As String = "open """ & soundFileNameTextBox.Text & """ type mpegvideo alias MediaFile"
            Call mciSendString(cmd, Nothing, 0, IntPtr.Zero)
            Call mciSendString("play MediaFile REPEAT", Nothing, 0, IntPtr.Zero)
            ' The modal box blocks this handler, so playback loops until OK; stop and close then
            ' free the alias for the next preview.
            MessageBox.Show("Press OK for stop playing", "Sound is playing", MessageBoxButtons.OK)
            Call mciSendString("stop MediaFile", Nothing, 0, IntPtr.Zero)
            Call mciSendString("close MediaFile", Nothing, 0, IntPtr.Zero)
        End If
    End Sub

    Private Sub openSoundFileButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles openSoundFileButton.Click
        If openFileDialog.ShowDialog = DialogResult.OK Then
            ' Insert stays disabled until a file is chosen.
            insertButton.Enabled = True
            soundFileNameTextBox.Text = openFileDialog.FileName
        End If
    End Sub

    Private Sub insertButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles insertButton.Click
        Dim sndProps As New MidaRa.FBSoundPropertiesClass

        sndProps.Filename = soundFileNameTextBox.Text
        sndProps.ShowOptions = False
        fbEditor.InsertSound(sndProps)
        ' Setting DialogResult closes the dialog when it is shown modally.
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
