Partial Class EventDialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents closeButton As System.Windows.Forms.Button
    Friend WithEvents addAtWillButton As System.Windows.Forms.Button
    Friend WithEvents editButton As System.Windows.Forms.Button
    Friend WithEvents deleteButton As System.Windows.Forms.Button
    Friend WithEvents curAddButton As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents listBox As System.Windows.Forms.ListBox
    Private Sub InitializeComponent()
        Me.closeButton = New System.Windows.Forms.Button
        Me.addAtWillButton = New System.Windows.Forms.Button
        Me.editButton = New System.Windows.Forms.Button
        Me.deleteButton = New System.Windows.Forms.Button
        Me.curAddButton = New System.Windows.Forms.Button
        Me.listBox = New System.Windows.Forms.ListBox
        Me.SuspendLayout()
        '
        'closeButton
        '
        Me.closeButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.closeButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.closeButton.Location = New System.Drawing.Point(492, 168)
        Me.closeButton.Name = "closeButton"
        Me.closeButton.Size = New System.Drawing.Size(103, 23)
        Me.closeButton.TabIndex = 4
        Me.closeButton.Text = "Close"
        '
        'addAtWillButton
        '
        Me.addAtWillButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.addAtWillButton.Location = New System.Drawing.Point(492, 48)
        Me.addAtWillButton.Name = "addAtWillButton"
        Me.addAtWillButton.Size = New System.Drawing.Size(103, 23)
        Me.addAtWillButton.TabIndex = 1
        Me.addAtWillButton.Text = "Add at will"
        '
        'editButton
        '
        Me.editButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.editButton.Enabled = False
        Me.editButton.Location = New System.Drawing.Point(492, 112)
        Me.editButton.Name = "editButton"
        Me.editButton.Size = New System.Drawing.Size(103, 23)
        Me.editButton.TabIndex = 3
        Me.editButton.Text = "Edit"
        '
        'deleteButton
        '
        Me.deleteButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.deleteButton.Enabled = False
        Me.deleteButton.Location = New System.Drawing.Point(492, 80)
        Me.deleteButton.Name = "deleteButton"
        Me.deleteButton.Size = New System.Drawing.Size(103, 23)
        Me.deleteButton.TabIndex = 2
        Me.deleteButton.Text = "Delete"
        '
        'curAddButton
        '
        Me.curAddButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.curAddButton.Location = New System.Drawing.Point(492, 16)
        Me.curAddButton.Name = "curAddButton"
        Me.curAddButton.Size = New System.Drawing.Size(103, 23)
        Me.curAddButton.TabIndex = 0
        Me.curAddButton.Text = "Add"
        '
        'listBox
        '
        Me.listBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.listBox.Location = New System.Drawing.Point(16, 18)
        Me.listBox.Name = "listBox"
        Me.listBox.Size = New System.Drawing.Size(456, 173)
        Me.listBox.TabIndex = 5
        '
        'EventDialog
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(610, 207)
        Me.Controls.Add(Me.closeButton)
        Me.Controls.Add(Me.addAtWillButton)
        Me.Controls.Add(Me.editButton)
        Me.Controls.Add(Me.deleteButton)
        Me.Controls.Add(Me.curAddButton)
        Me.Controls.Add(Me.listBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EventDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "EventDialog"
        Me.ResumeLayout(False)

    End Sub

End Class
