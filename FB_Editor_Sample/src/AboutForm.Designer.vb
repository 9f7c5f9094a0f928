Partial Class AboutForm
	Inherits System.Windows.Forms.Form

	#Region "Code Generator Generated Private Variables"

	Private components As System.ComponentModel.IContainer

	#End Region

	#Region "Code Generator Generated Form Methods"

	Protected Overloads Overrides Sub Dispose(ByVal disposing as Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	Friend WithEvents lblSDKVersion As System.Windows.Forms.Label
	Friend WithEvents lblCopyright As System.Windows.Forms.Label
	Friend WithEvents lblTitle As System.Windows.Forms.Label
	Friend WithEvents btnOk As System.Windows.Forms.Button
	Private Sub InitializeComponent()
		Me.lblSDKVersion = New System.Windows.Forms.Label
		Me.lblCopyright = New System.Windows.Forms.Label
		Me.lblTitle = New System.Windows.Forms.Label
		Me.btnOk = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'lblSDKVersion
		'
		Me.lblSDKVersion.Location = New System.Drawing.Point(17, 73)
		Me.lblSDKVersion.Name = "lblSDKVersion"
		Me.lblSDKVersion.Size = New System.Drawing.Size(352, 24)
		Me.lblSDKVersion.TabIndex = 8
		Me.lblSDKVersion.Text = "SDK version: "
		Me.lblSDKVersion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'lblCopyright
		'
		Me.lblCopyright.Location = New System.Drawing.Point(18, 41)
		Me.lblCopyright.Name = "lblCopyright"
		Me.lblCopyright.Size = New System.Drawing.Size(352, 24)
		Me.lblCopyright.TabIndex = 7
		Me.lblCopyright.Text = "Copyright 2010 Contoso Corp."
		Me.lblCopyright.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'lblTitle
		'
		Me.lblTitle.Location = New System.Drawing.Point(17, 9)
		Me.lblTitle.Name = "lblTitle"
		Me.lblTitle.Size = New System.Drawing.Size(352, 24)
		Me.lblTitle.TabIndex = 6
		Me.lblTitle.Text = "FlashBack SDK VB Visual Studio 2008 Editor Sample"
		Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'btnOk
		'
		Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.btnOk.Location = New System.Drawing.Point(294, 105)
		Me.btnOk.Name = "btnOk"
		Me.btnOk.Size = New System.Drawing.Size(75, 23)
		Me.btnOk.TabIndex = 5
		Me.btnOk.Text = "OK"
		'
		'AboutForm
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(381, 140)
		Me.Controls.Add(Me.lblSDKVersion)
		Me.Controls.Add(Me.lblCopyright)
		Me.Controls.Add(Me.lblTitle)
		Me.Controls.Add(Me.btnOk)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "AboutForm"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "About BB FlashBack SDK – VB Visual Studio 2008 Editor Sample"
		Me.ResumeLayout(False)

	End Sub

	#End Region

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub

End Class
