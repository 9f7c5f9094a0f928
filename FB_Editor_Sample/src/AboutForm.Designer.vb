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
	Friend WithEvents label2 As System.Windows.Forms.Label
	Friend WithEvents label1 As System.Windows.Forms.Label
	Friend WithEvents btnOk As System.Windows.Forms.Button
	Private Sub InitializeComponent()
		Me.lblSDKVersion = New System.Windows.Forms.Label
		Me.label2 = New System.Windows.Forms.Label
		Me.label1 = New System.Windows.Forms.Label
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
		'label2
		'
		Me.label2.Location = New System.Drawing.Point(18, 41)
		Me.label2.Name = "label2"
		Me.label2.Size = New System.Drawing.Size(352, 24)
		Me.label2.TabIndex = 7
		Me.label2.Text = "Copyright 2010 Contoso Corp."
		Me.label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'label1
		'
		Me.label1.Location = New System.Drawing.Point(17, 9)
		Me.label1.Name = "label1"
		Me.label1.Size = New System.Drawing.Size(352, 24)
		Me.label1.TabIndex = 6
		Me.label1.Text = "FlashBack SDK VB Visual Studio 2008 Editor Sample"
		Me.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
		Me.Controls.Add(Me.label2)
		Me.Controls.Add(Me.label1)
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
