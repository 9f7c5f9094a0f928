''' <summary>
''' About window that, on load, appends the editor's SDK version string to its version label.
''' </summary>
Public Class AboutForm
	#Region "Class member variables"

	'Private variables
	Private fbEditor as MidaRa.FBEditorClass

	#End Region

	Private Sub AboutForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' Appends to the label's designer text rather than replacing it.
		lblSDKVersion.Text = lblSDKVersion.text + fbEditor.GetSDKVersion()
	End Sub 'AboutForm_Load


	#Region "Class constructor"

	Public Sub New (fbEditor As MidaRa.FBEditorClass)
		MyBase.New()

		InitializeComponent()

		' Stored here because the Load handler reads this field when the form first shows.
		Me.fbEditor = fbEditor
	End Sub 'New

	#End Region

End Class
