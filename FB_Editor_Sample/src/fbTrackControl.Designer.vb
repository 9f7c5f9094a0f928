Partial Class fbTrackControl

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    Friend WithEvents timePanel As System.Windows.Forms.Panel
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents trackBarPanel As System.Windows.Forms.Panel
    Friend WithEvents trackBar As System.Windows.Forms.TrackBar
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.timePanel = New System.Windows.Forms.Panel
        Me.lblTime = New System.Windows.Forms.Label
        Me.trackBarPanel = New System.Windows.Forms.Panel
        Me.trackBar = New System.Windows.Forms.TrackBar
        Me.timePanel.SuspendLayout()
        Me.trackBarPanel.SuspendLayout()
        CType(Me.trackBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'timePanel
        '
        Me.timePanel.Controls.Add(Me.lblTime)
        Me.timePanel.Dock = System.Windows.Forms.DockStyle.Right
        Me.timePanel.Location = New System.Drawing.Point(447, 0)
        Me.timePanel.Name = "timePanel"
        Me.timePanel.Size = New System.Drawing.Size(65, 49)
        Me.timePanel.TabIndex = 0
        '
        'lblTime
        '
        Me.lblTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTime.AutoSize = True
        Me.lblTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblTime.Location = New System.Drawing.Point(1, 14)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(41, 18)
        Me.lblTime.TabIndex = 1
        Me.lblTime.Text = "0,00 s"
        '
        'trackBarPanel
        '
        Me.trackBarPanel.Controls.Add(Me.trackBar)
        Me.trackBarPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trackBarPanel.Location = New System.Drawing.Point(0, 0)
        Me.trackBarPanel.Name = "trackBarPanel"
        Me.trackBarPanel.Size = New System.Drawing.Size(447, 49)
        Me.trackBarPanel.TabIndex = 4
        '
        'trackBar
        '
        Me.trackBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trackBar.LargeChange = 0
        Me.trackBar.Location = New System.Drawing.Point(0, 0)
        Me.trackBar.Name = "trackBar"
        Me.trackBar.Size = New System.Drawing.Size(447, 49)
        Me.trackBar.TabIndex = 0
        '
        'fbTrackControl
        '
        Me.Controls.Add(Me.trackBarPanel)
        Me.Controls.Add(Me.timePanel)
        Me.Name = "fbTrackControl"
        Me.Size = New System.Drawing.Size(512, 49)
        Me.timePanel.ResumeLayout(False)
        Me.trackBarPanel.ResumeLayout(False)
        CType(Me.trackBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
