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
    Friend WithEvents panel1 As System.Windows.Forms.Panel
    Friend WithEvents label As System.Windows.Forms.Label
    Friend WithEvents panel2 As System.Windows.Forms.Panel
    Friend WithEvents trackBar As System.Windows.Forms.TrackBar
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.panel1 = New System.Windows.Forms.Panel
        Me.label = New System.Windows.Forms.Label
        Me.panel2 = New System.Windows.Forms.Panel
        Me.trackBar = New System.Windows.Forms.TrackBar
        Me.panel1.SuspendLayout()
        Me.panel2.SuspendLayout()
        CType(Me.trackBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panel1
        '
        Me.panel1.Controls.Add(Me.label)
        Me.panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.panel1.Location = New System.Drawing.Point(447, 0)
        Me.panel1.Name = "panel1"
        Me.panel1.Size = New System.Drawing.Size(65, 49)
        Me.panel1.TabIndex = 0
        '
        'label
        '
        Me.label.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label.AutoSize = True
        Me.label.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.label.Location = New System.Drawing.Point(1, 14)
        Me.label.Name = "label"
        Me.label.Size = New System.Drawing.Size(41, 18)
        Me.label.TabIndex = 1
        Me.label.Text = "0,00 s"
        '
        'panel2
        '
        Me.panel2.Controls.Add(Me.trackBar)
        Me.panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panel2.Location = New System.Drawing.Point(0, 0)
        Me.panel2.Name = "panel2"
        Me.panel2.Size = New System.Drawing.Size(447, 49)
        Me.panel2.TabIndex = 4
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
        Me.Controls.Add(Me.panel2)
        Me.Controls.Add(Me.panel1)
        Me.Name = "fbTrackControl"
        Me.Size = New System.Drawing.Size(512, 49)
        Me.panel1.ResumeLayout(False)
        Me.panel2.ResumeLayout(False)
        CType(Me.trackBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
