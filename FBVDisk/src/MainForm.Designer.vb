Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.miOpen = New System.Windows.Forms.MenuItem
        Me.miClose = New System.Windows.Forms.MenuItem
        Me.miEditGroup = New System.Windows.Forms.MenuItem
        Me.miCopy = New System.Windows.Forms.MenuItem
        Me.miAdd = New System.Windows.Forms.MenuItem
        Me.miCreate = New System.Windows.Forms.MenuItem
        Me.miEdit = New System.Windows.Forms.MenuItem
        Me.miDelete = New System.Windows.Forms.MenuItem
        Me.miFile = New System.Windows.Forms.MenuItem
        Me.miSave = New System.Windows.Forms.MenuItem
        Me.miSeparator = New System.Windows.Forms.MenuItem
        Me.miExit = New System.Windows.Forms.MenuItem
        Me.openFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.saveFileDialog = New System.Windows.Forms.SaveFileDialog
        Me.lbFiles = New System.Windows.Forms.ListBox
        Me.mainMenu = New System.Windows.Forms.MainMenu(Me.components)
        Me.miHelp = New System.Windows.Forms.MenuItem
        Me.miAbout = New System.Windows.Forms.MenuItem
        Me.SuspendLayout()
        '
        'miOpen
        '
        Me.miOpen.Index = 0
        Me.miOpen.Text = "Open..."
        '
        'miClose
        '
        Me.miClose.Index = 1
        Me.miClose.Text = "Close"
        '
        'miEditGroup
        '
        Me.miEditGroup.Index = 1
        Me.miEditGroup.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.miCopy, Me.miAdd, Me.miCreate, Me.miEdit, Me.miDelete})
        Me.miEditGroup.Text = "Edit"
        '
        'miCopy
        '
        Me.miCopy.Index = 0
        Me.miCopy.Text = "Copy to Computer..."
        '
        'miAdd
        '
        Me.miAdd.Index = 1
        Me.miAdd.Text = "Add from Computer..."
        '
        'miCreate
        '
        Me.miCreate.Index = 2
        Me.miCreate.Text = "Create File..."
        '
        'miEdit
        '
        Me.miEdit.Index = 3
        Me.miEdit.Text = "Edit File..."
        '
        'miDelete
        '
        Me.miDelete.Index = 4
        Me.miDelete.Text = "Delete"
        '
        'miFile
        '
        Me.miFile.Index = 0
        Me.miFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.miOpen, Me.miClose, Me.miSave, Me.miSeparator, Me.miExit})
        Me.miFile.Text = "File"
        '
        'miSave
        '
        Me.miSave.Index = 2
        Me.miSave.Text = "Save"
        '
        'miSeparator
        '
        Me.miSeparator.Index = 3
        Me.miSeparator.Text = "-"
        '
        'miExit
        '
        Me.miExit.Index = 4
        Me.miExit.Text = "Exit"
        '
        'openFileDialog
        '
        Me.openFileDialog.Filter = "FB files|*.fbr"
        '
        'saveFileDialog
        '
        '
        'lbFiles
        '
        Me.lbFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbFiles.Location = New System.Drawing.Point(0, 0)
        Me.lbFiles.Name = "lbFiles"
        Me.lbFiles.Size = New System.Drawing.Size(427, 329)
        Me.lbFiles.TabIndex = 1
        '
        'mainMenu
        '
        Me.mainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.miFile, Me.miEditGroup, Me.miHelp})
        '
        'miHelp
        '
        Me.miHelp.Index = 2
        Me.miHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.miAbout})
        Me.miHelp.Text = "Help"
        '
        'miAbout
        '
        Me.miAbout.Index = 0
        Me.miAbout.Text = "About..."
        '
        'MainForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(427, 333)
        Me.Controls.Add(Me.lbFiles)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.mainMenu
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "BB FlashBack SDK - VB Visual Studio 2008 Virtual Disk Sample"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents miOpen As System.Windows.Forms.MenuItem
    Friend WithEvents miCopy As System.Windows.Forms.MenuItem
    Friend WithEvents miAdd As System.Windows.Forms.MenuItem
    Friend WithEvents miCreate As System.Windows.Forms.MenuItem
    Friend WithEvents miEdit As System.Windows.Forms.MenuItem
    Friend WithEvents miDelete As System.Windows.Forms.MenuItem
    Friend WithEvents miSave As System.Windows.Forms.MenuItem
    Friend WithEvents miSeparator As System.Windows.Forms.MenuItem
    Friend WithEvents miExit As System.Windows.Forms.MenuItem
    Friend WithEvents openFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents saveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents mainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents miFile As System.Windows.Forms.MenuItem
    Friend WithEvents miEditGroup As System.Windows.Forms.MenuItem
    Friend WithEvents miClose As System.Windows.Forms.MenuItem
    Friend WithEvents lbFiles As System.Windows.Forms.ListBox
    Friend WithEvents miHelp As System.Windows.Forms.MenuItem
    Friend WithEvents miAbout As System.Windows.Forms.MenuItem
End Class
