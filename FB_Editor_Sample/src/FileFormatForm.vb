' A dialog that records a file-format choice: each radio button's CheckedChanged handler writes
' its format into one shared field, and the caller reads the result through FileFormats.
Imports MidaRa

Public Class FileFormatForm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The field starts at FBR15, so FileFormats returns FBR15 even if neither radio button handler
    ''' ever runs.
    ''' </summary>
    Private _fbFileFormats As FBFileFormats = FBFileFormats.fbFileFormatFBR15
    Public ReadOnly Property FileFormats() As FBFileFormats
        Get
            Return _fbFileFormats
        End Get
    End Property

    Private Sub rb15_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb15.CheckedChanged
        _fbFileFormats = FBFileFormats.fbFileFormatFBR15
    End Sub

    Private Sub rb20_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb20.CheckedChanged
        _fbFileFormats = FBFileFormats.fbFileFormatFBR20
    End Sub

End Class
