Partial Public Class AddMarkerDialog
    Inherits System.Windows.Forms.Form

    Friend WithEvents FbTrackControl As FB_Editor_Sample.fbTrackControl
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents insertButton As System.Windows.Forms.Button
    Friend WithEvents pauseCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents markerNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents label1 As System.Windows.Forms.Label
    Friend WithEvents cancelFormButton As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.FbTrackControl = New FB_Editor_Sample.fbTrackControl
        Me.cancelFormButton = New System.Windows.Forms.Button
        Me.insertButton = New System.Windows.Forms.Button
        Me.pauseCheckBox = New System.Windows.Forms.CheckBox
        Me.markerNameTextBox = New System.Windows.Forms.TextBox
        Me.label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'FbTrackControl
        '
        Me.FbTrackControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.FbTrackControl.FrameCount = 11
        Me.FbTrackControl.Location = New System.Drawing.Point(0, 0)
        Me.FbTrackControl.MovieRate = 0
        Me.FbTrackControl.Name = "FbTrackControl"
        Me.FbTrackControl.SelectedFrame = 0
        Me.FbTrackControl.Size = New System.Drawing.Size(339, 37)
        Me.FbTrackControl.TabIndex = 11
        '
        'cancelFormButton
        '
        Me.cancelFormButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cancelFormButton.Location = New System.Drawing.Point(256, 112)
        Me.cancelFormButton.Name = "cancelFormButton"
        Me.cancelFormButton.Size = New System.Drawing.Size(75, 25)
        Me.cancelFormButton.TabIndex = 13
        Me.cancelFormButton.Text = "Cancel"
        '
        'insertButton
        '
        Me.insertButton.Enabled = False
        Me.insertButton.Location = New System.Drawing.Point(168, 112)
        Me.insertButton.Name = "insertButton"
        Me.insertButton.Size = New System.Drawing.Size(75, 25)
        Me.insertButton.TabIndex = 12
        Me.insertButton.Text = "Insert"
        '
        'pauseCheckBox
        '
        Me.pauseCheckBox.Location = New System.Drawing.Point(14, 80)
        Me.pauseCheckBox.Name = "pauseCheckBox"
        Me.pauseCheckBox.Size = New System.Drawing.Size(196, 17)
        Me.pauseCheckBox.TabIndex = 16
        Me.pauseCheckBox.Text = "Pause movie until mouse clicked"
        '
        'markerNameTextBox
        '
        Me.markerNameTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.markerNameTextBox.Location = New System.Drawing.Point(12, 48)
        Me.markerNameTextBox.Name = "markerNameTextBox"
        Me.markerNameTextBox.Size = New System.Drawing.Size(315, 20)
        Me.markerNameTextBox.TabIndex = 15
        Me.markerNameTextBox.Text = ""
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(10, 32)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(61, 16)
        Me.label1.TabIndex = 14
        Me.label1.Text = "Marker text"
        '
        'AddMarkerDialog
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(339, 143)
        Me.Controls.Add(Me.cancelFormButton)
        Me.Controls.Add(Me.insertButton)
        Me.Controls.Add(Me.pauseCheckBox)
        Me.Controls.Add(Me.markerNameTextBox)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.FbTrackControl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddMarkerDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Insert Marker at"
        Me.ResumeLayout(False)

    End Sub

End Class
