Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.openFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.btnStart = New System.Windows.Forms.Button
        Me.btnPause = New System.Windows.Forms.Button
        Me.btnStop = New System.Windows.Forms.Button
        Me.gbFilePath = New System.Windows.Forms.GroupBox
        Me.tbFilePath = New System.Windows.Forms.TextBox
        Me.btnFilePath = New System.Windows.Forms.Button
        Me.tcMain = New System.Windows.Forms.TabControl
        Me.tpPlayer = New System.Windows.Forms.TabPage
        Me.axFBPlayer = New AxRendaTra.AxFBPlayer
        Me.tpOptions = New System.Windows.Forms.TabPage
        Me.pgPlayer = New System.Windows.Forms.PropertyGrid
        Me.tpStatus = New System.Windows.Forms.TabPage
        Me.tbStatus = New System.Windows.Forms.TextBox
        Me.btnAbout = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.gbZoom = New System.Windows.Forms.GroupBox
        Me.cbZoom = New System.Windows.Forms.ComboBox
        Me.gbFilePath.SuspendLayout()
        Me.tcMain.SuspendLayout()
        Me.tpPlayer.SuspendLayout()
        CType(Me.axFBPlayer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpOptions.SuspendLayout()
        Me.tpStatus.SuspendLayout()
        Me.gbZoom.SuspendLayout()
        Me.SuspendLayout()
        '
        'openFileDialog
        '
        Me.openFileDialog.Filter = "FB files|*.fbr"
        '
        'btnStart
        '
        Me.btnStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnStart.Location = New System.Drawing.Point(8, 522)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(75, 23)
        Me.btnStart.TabIndex = 3
        Me.btnStart.Text = "Start"
        '
        'btnPause
        '
        Me.btnPause.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPause.Location = New System.Drawing.Point(89, 522)
        Me.btnPause.Name = "btnPause"
        Me.btnPause.Size = New System.Drawing.Size(75, 23)
        Me.btnPause.TabIndex = 4
        Me.btnPause.Text = "Pause"
        '
        'btnStop
        '
        Me.btnStop.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnStop.Location = New System.Drawing.Point(170, 522)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(75, 23)
        Me.btnStop.TabIndex = 5
        Me.btnStop.Text = "Stop"
        '
        'gbFilePath
        '
        Me.gbFilePath.Controls.Add(Me.tbFilePath)
        Me.gbFilePath.Controls.Add(Me.btnFilePath)
        Me.gbFilePath.Location = New System.Drawing.Point(8, 12)
        Me.gbFilePath.Name = "gbFilePath"
        Me.gbFilePath.Size = New System.Drawing.Size(321, 60)
        Me.gbFilePath.TabIndex = 0
        Me.gbFilePath.TabStop = False
        Me.gbFilePath.Text = "File Path"
        '
        'tbFilePath
        '
        Me.tbFilePath.Location = New System.Drawing.Point(9, 24)
        Me.tbFilePath.Name = "tbFilePath"
        Me.tbFilePath.ReadOnly = True
        Me.tbFilePath.Size = New System.Drawing.Size(264, 20)
        Me.tbFilePath.TabIndex = 0
        Me.tbFilePath.TabStop = False
        '
        'btnFilePath
        '
        Me.btnFilePath.Location = New System.Drawing.Point(278, 22)
        Me.btnFilePath.Name = "btnFilePath"
        Me.btnFilePath.Size = New System.Drawing.Size(32, 23)
        Me.btnFilePath.TabIndex = 1
        Me.btnFilePath.Text = "..."
        '
        'tcMain
        '
        Me.tcMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tcMain.Controls.Add(Me.tpPlayer)
        Me.tcMain.Controls.Add(Me.tpOptions)
        Me.tcMain.Controls.Add(Me.tpStatus)
        Me.tcMain.Location = New System.Drawing.Point(8, 85)
        Me.tcMain.Name = "tcMain"
        Me.tcMain.SelectedIndex = 0
        Me.tcMain.Size = New System.Drawing.Size(672, 421)
        Me.tcMain.TabIndex = 2
        '
        'tpPlayer
        '
        Me.tpPlayer.Controls.Add(Me.axFBPlayer)
        Me.tpPlayer.Location = New System.Drawing.Point(4, 22)
        Me.tpPlayer.Name = "tpPlayer"
        Me.tpPlayer.Size = New System.Drawing.Size(664, 395)
        Me.tpPlayer.TabIndex = 0
        Me.tpPlayer.Text = "Player"
        '
        'axFBPlayer
        '
        Me.axFBPlayer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.axFBPlayer.Location = New System.Drawing.Point(0, 0)
        Me.axFBPlayer.Name = "axFBPlayer"
        Me.axFBPlayer.OcxState = CType(resources.GetObject("axFBPlayer.OcxState"), System.Windows.Forms.AxHost.State)
        Me.axFBPlayer.Size = New System.Drawing.Size(664, 395)
        Me.axFBPlayer.TabIndex = 0
        Me.axFBPlayer.TabStop = False
        '
        'tpOptions
        '
        Me.tpOptions.Controls.Add(Me.pgPlayer)
        Me.tpOptions.Location = New System.Drawing.Point(4, 22)
        Me.tpOptions.Name = "tpOptions"
        Me.tpOptions.Size = New System.Drawing.Size(664, 395)
        Me.tpOptions.TabIndex = 1
        Me.tpOptions.Text = "Options"
        Me.tpOptions.Visible = False
        '
        'pgPlayer
        '
        Me.pgPlayer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pgPlayer.HelpVisible = False
        Me.pgPlayer.LineColor = System.Drawing.SystemColors.ScrollBar
        Me.pgPlayer.Location = New System.Drawing.Point(0, 0)
        Me.pgPlayer.Name = "pgPlayer"
        Me.pgPlayer.SelectedObject = Me.axFBPlayer
        Me.pgPlayer.Size = New System.Drawing.Size(664, 395)
        Me.pgPlayer.TabIndex = 0
        Me.pgPlayer.ToolbarVisible = False
        '
        'tpStatus
        '
        Me.tpStatus.Controls.Add(Me.tbStatus)
        Me.tpStatus.Location = New System.Drawing.Point(4, 22)
        Me.tpStatus.Name = "tpStatus"
        Me.tpStatus.Size = New System.Drawing.Size(664, 395)
        Me.tpStatus.TabIndex = 2
        Me.tpStatus.Text = "Status"
        Me.tpStatus.Visible = False
        '
        'tbStatus
        '
        Me.tbStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbStatus.Location = New System.Drawing.Point(0, 0)
        Me.tbStatus.Multiline = True
        Me.tbStatus.Name = "tbStatus"
        Me.tbStatus.ReadOnly = True
        Me.tbStatus.Size = New System.Drawing.Size(664, 395)
        Me.tbStatus.TabIndex = 500
        Me.tbStatus.TabStop = False
        '
        'btnAbout
        '
        Me.btnAbout.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAbout.Location = New System.Drawing.Point(520, 522)
        Me.btnAbout.Name = "btnAbout"
        Me.btnAbout.Size = New System.Drawing.Size(75, 23)
        Me.btnAbout.TabIndex = 6
        Me.btnAbout.Text = "About ..."
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnClose.Location = New System.Drawing.Point(601, 522)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = "&Close"
        '
        'gbZoom
        '
        Me.gbZoom.Controls.Add(Me.cbZoom)
        Me.gbZoom.Location = New System.Drawing.Point(335, 12)
        Me.gbZoom.Name = "gbZoom"
        Me.gbZoom.Size = New System.Drawing.Size(142, 60)
        Me.gbZoom.TabIndex = 1
        Me.gbZoom.TabStop = False
        Me.gbZoom.Text = "Zoom"
        '
        'cbZoom
        '
        Me.cbZoom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbZoom.FormattingEnabled = True
        Me.cbZoom.Location = New System.Drawing.Point(6, 21)
        Me.cbZoom.Name = "cbZoom"
        Me.cbZoom.Size = New System.Drawing.Size(121, 21)
        Me.cbZoom.TabIndex = 0
        '
        'MainForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(688, 557)
        Me.Controls.Add(Me.gbZoom)
        Me.Controls.Add(Me.btnStart)
        Me.Controls.Add(Me.btnPause)
        Me.Controls.Add(Me.gbFilePath)
        Me.Controls.Add(Me.btnStop)
        Me.Controls.Add(Me.tcMain)
        Me.Controls.Add(Me.btnAbout)
        Me.Controls.Add(Me.btnClose)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(696, 584)
        Me.Name = "MainForm"
        Me.Text = "BB FlashBack SDK - VB Visual Studio 2008 Player Sample"
        Me.gbFilePath.ResumeLayout(False)
        Me.gbFilePath.PerformLayout()
        Me.tcMain.ResumeLayout(False)
        Me.tpPlayer.ResumeLayout(False)
        CType(Me.axFBPlayer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpOptions.ResumeLayout(False)
        Me.tpStatus.ResumeLayout(False)
        Me.tpStatus.PerformLayout()
        Me.gbZoom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents openFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents btnPause As System.Windows.Forms.Button
    Friend WithEvents btnStop As System.Windows.Forms.Button
    Friend WithEvents gbFilePath As System.Windows.Forms.GroupBox
    Friend WithEvents tbFilePath As System.Windows.Forms.TextBox
    Friend WithEvents btnFilePath As System.Windows.Forms.Button
    Friend WithEvents tcMain As System.Windows.Forms.TabControl
    Friend WithEvents tpPlayer As System.Windows.Forms.TabPage
    Friend WithEvents tpOptions As System.Windows.Forms.TabPage
    Friend WithEvents tpStatus As System.Windows.Forms.TabPage
    Friend WithEvents btnAbout As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents axFBPlayer As AxRendaTra.AxFBPlayer
    Private WithEvents tbStatus As System.Windows.Forms.TextBox
    Private WithEvents gbZoom As System.Windows.Forms.GroupBox
    Private WithEvents cbZoom As System.Windows.Forms.ComboBox
    Friend WithEvents pgPlayer As System.Windows.Forms.PropertyGrid

End Class
