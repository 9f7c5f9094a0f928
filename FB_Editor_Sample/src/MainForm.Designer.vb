Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents dlgOpenFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents mainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents menuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents miExportToAvi As System.Windows.Forms.MenuItem
    Friend WithEvents miExportToWMV As System.Windows.Forms.MenuItem
    Friend WithEvents miExportToFlash As System.Windows.Forms.MenuItem
    Friend WithEvents miSave As System.Windows.Forms.MenuItem
    Friend WithEvents miSaveAs As System.Windows.Forms.MenuItem
    Friend WithEvents miExit As System.Windows.Forms.MenuItem
    Friend WithEvents miInsertBitmap As System.Windows.Forms.MenuItem
    Friend WithEvents miInsertSound As System.Windows.Forms.MenuItem
    Friend WithEvents menuItem21 As System.Windows.Forms.MenuItem
    Friend WithEvents miShowAllMarkers As System.Windows.Forms.MenuItem
    Friend WithEvents miShowAllTextBoxes As System.Windows.Forms.MenuItem
    Friend WithEvents miShowAllBitmaps As System.Windows.Forms.MenuItem
    Friend WithEvents miShowAllSounds As System.Windows.Forms.MenuItem
    Friend WithEvents miZoom100 As System.Windows.Forms.MenuItem
    Friend WithEvents menuItem33 As System.Windows.Forms.MenuItem
    Friend WithEvents imageList As System.Windows.Forms.ImageList
    Friend WithEvents miAbout As System.Windows.Forms.MenuItem
    Friend WithEvents miFile As System.Windows.Forms.MenuItem
    Friend WithEvents miOpen As System.Windows.Forms.MenuItem
    Friend WithEvents miClose As System.Windows.Forms.MenuItem
    Friend WithEvents miEdit As System.Windows.Forms.MenuItem
    Friend WithEvents miInsertMarker As System.Windows.Forms.MenuItem
    Friend WithEvents miInsertTextBox As System.Windows.Forms.MenuItem
    Friend WithEvents miView As System.Windows.Forms.MenuItem
    Friend WithEvents miZoom25 As System.Windows.Forms.MenuItem
    Friend WithEvents miZoom50 As System.Windows.Forms.MenuItem
    Friend WithEvents miZoom75 As System.Windows.Forms.MenuItem
    Friend WithEvents miPlayGroup As System.Windows.Forms.MenuItem
    Friend WithEvents miPlay As System.Windows.Forms.MenuItem
    Friend WithEvents miStop As System.Windows.Forms.MenuItem
    Friend WithEvents miPause As System.Windows.Forms.MenuItem
    Friend WithEvents miFirstFrame As System.Windows.Forms.MenuItem
    Friend WithEvents miLastFrame As System.Windows.Forms.MenuItem
    Friend WithEvents miLog As System.Windows.Forms.MenuItem
    Friend WithEvents miViewLog As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents miHelp As System.Windows.Forms.MenuItem
    Friend WithEvents progressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents statusBar As System.Windows.Forms.StatusBar
    Friend WithEvents statusTextPanel As System.Windows.Forms.StatusBarPanel
    Friend WithEvents progressPanel As System.Windows.Forms.StatusBarPanel
    Friend WithEvents miOptimise As System.Windows.Forms.MenuItem
    Friend WithEvents miApplyEffects As System.Windows.Forms.MenuItem
    Friend WithEvents miSaveAsFormat As System.Windows.Forms.MenuItem
    Friend WithEvents miSaveAsOld As System.Windows.Forms.MenuItem
    Friend WithEvents miExport As System.Windows.Forms.MenuItem
    Friend WithEvents miExtractSounds As System.Windows.Forms.MenuItem
    Friend WithEvents miExtractSoundsRange As System.Windows.Forms.MenuItem
    Friend WithEvents miExportToFlash3 As System.Windows.Forms.MenuItem
    Friend WithEvents miExportToFlash2 As System.Windows.Forms.MenuItem
    Friend WithEvents miExportToExe As System.Windows.Forms.MenuItem
    Friend WithEvents miExportToFLV As System.Windows.Forms.MenuItem
    Friend WithEvents miCurrentFrame As System.Windows.Forms.MenuItem
    Friend WithEvents miSaveCurFrame As System.Windows.Forms.MenuItem
    Friend WithEvents miSaveCursor As System.Windows.Forms.MenuItem
    Friend WithEvents miCurrentFrameInfo As System.Windows.Forms.MenuItem
    Friend WithEvents miChangedRectangles As System.Windows.Forms.MenuItem
    Friend WithEvents miInsertAudio As System.Windows.Forms.MenuItem
    Friend WithEvents miDuplicateVideoFrame As System.Windows.Forms.MenuItem
    Friend WithEvents miInsertMovie As System.Windows.Forms.MenuItem
    Friend WithEvents miSplitMovie As System.Windows.Forms.MenuItem
    Friend WithEvents miInsertZoomPan As System.Windows.Forms.MenuItem
    Friend WithEvents exportFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents dlgSaveFile As System.Windows.Forms.SaveFileDialog
    Friend WithEvents dlgSaveSounds As System.Windows.Forms.SaveFileDialog
    Friend WithEvents dlgSaveFrame As System.Windows.Forms.SaveFileDialog
    Friend WithEvents dlgSaveCursor As System.Windows.Forms.SaveFileDialog
    Private WithEvents toolStrip As System.Windows.Forms.ToolStrip
    Private WithEvents tbtnOpen As System.Windows.Forms.ToolStripButton
    Private WithEvents tbtnClose As System.Windows.Forms.ToolStripButton
    Private WithEvents tbtnSave As System.Windows.Forms.ToolStripButton
    Private WithEvents toolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tbtnInsertEvent As System.Windows.Forms.ToolStripDropDownButton
    Private WithEvents tiInsertMarker As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tiInsertTextBox As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tiInsertBitmap As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tiInsertSound As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tbtnZoom As System.Windows.Forms.ToolStripComboBox
    Private WithEvents toolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tbtnPlay As System.Windows.Forms.ToolStripButton
    Private WithEvents tbtnPause As System.Windows.Forms.ToolStripButton
    Private WithEvents tbtnStop As System.Windows.Forms.ToolStripButton
    Friend WithEvents FbTrackCotrol As fbTrackControl
    Friend WithEvents graphicPanel As System.Windows.Forms.Panel
    Friend WithEvents movePanel As System.Windows.Forms.Panel
    Friend WithEvents dlgOpenAudio As System.Windows.Forms.OpenFileDialog
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.exportFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.dlgOpenFile = New System.Windows.Forms.OpenFileDialog()
        Me.mainMenu = New System.Windows.Forms.MainMenu(Me.components)
        Me.miFile = New System.Windows.Forms.MenuItem()
        Me.miOpen = New System.Windows.Forms.MenuItem()
        Me.miClose = New System.Windows.Forms.MenuItem()
        Me.menuItem11 = New System.Windows.Forms.MenuItem()
        Me.miOptimise = New System.Windows.Forms.MenuItem()
        Me.miApplyEffects = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.miSave = New System.Windows.Forms.MenuItem()
        Me.miSaveAs = New System.Windows.Forms.MenuItem()
        Me.miSaveAsFormat = New System.Windows.Forms.MenuItem()
        Me.miSaveAsOld = New System.Windows.Forms.MenuItem()
        Me.MenuItem7 = New System.Windows.Forms.MenuItem()
        Me.miExport = New System.Windows.Forms.MenuItem()
        Me.miExportToAvi = New System.Windows.Forms.MenuItem()
        Me.miExportToFlash = New System.Windows.Forms.MenuItem()
        Me.miExportToFlash3 = New System.Windows.Forms.MenuItem()
        Me.miExportToFlash2 = New System.Windows.Forms.MenuItem()
        Me.miExportToWMV = New System.Windows.Forms.MenuItem()
        Me.miExportToExe = New System.Windows.Forms.MenuItem()
        Me.miExportToFLV = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.miExtractSounds = New System.Windows.Forms.MenuItem()
        Me.miExtractSoundsRange = New System.Windows.Forms.MenuItem()
        Me.MenuItem12 = New System.Windows.Forms.MenuItem()
        Me.miExit = New System.Windows.Forms.MenuItem()
        Me.miEdit = New System.Windows.Forms.MenuItem()
        Me.miInsertMarker = New System.Windows.Forms.MenuItem()
        Me.miInsertTextBox = New System.Windows.Forms.MenuItem()
        Me.miInsertBitmap = New System.Windows.Forms.MenuItem()
        Me.miInsertSound = New System.Windows.Forms.MenuItem()
        Me.menuItem21 = New System.Windows.Forms.MenuItem()
        Me.miShowAllMarkers = New System.Windows.Forms.MenuItem()
        Me.miShowAllTextBoxes = New System.Windows.Forms.MenuItem()
        Me.miShowAllBitmaps = New System.Windows.Forms.MenuItem()
        Me.miShowAllSounds = New System.Windows.Forms.MenuItem()
        Me.miView = New System.Windows.Forms.MenuItem()
        Me.miZoom25 = New System.Windows.Forms.MenuItem()
        Me.miZoom50 = New System.Windows.Forms.MenuItem()
        Me.miZoom75 = New System.Windows.Forms.MenuItem()
        Me.miZoom100 = New System.Windows.Forms.MenuItem()
        Me.miPlayGroup = New System.Windows.Forms.MenuItem()
        Me.miPlay = New System.Windows.Forms.MenuItem()
        Me.miPause = New System.Windows.Forms.MenuItem()
        Me.miStop = New System.Windows.Forms.MenuItem()
        Me.menuItem33 = New System.Windows.Forms.MenuItem()
        Me.miFirstFrame = New System.Windows.Forms.MenuItem()
        Me.miLastFrame = New System.Windows.Forms.MenuItem()
        Me.miCurrentFrame = New System.Windows.Forms.MenuItem()
        Me.miSaveCurFrame = New System.Windows.Forms.MenuItem()
        Me.miSaveCursor = New System.Windows.Forms.MenuItem()
        Me.miCurrentFrameInfo = New System.Windows.Forms.MenuItem()
        Me.miChangedRectangles = New System.Windows.Forms.MenuItem()
        Me.miInsertAudio = New System.Windows.Forms.MenuItem()
        Me.miDuplicateVideoFrame = New System.Windows.Forms.MenuItem()
        Me.miInsertMovie = New System.Windows.Forms.MenuItem()
        Me.miSplitMovie = New System.Windows.Forms.MenuItem()
        Me.miInsertZoomPan = New System.Windows.Forms.MenuItem()
        Me.miLog = New System.Windows.Forms.MenuItem()
        Me.miViewLog = New System.Windows.Forms.MenuItem()
        Me.miHelp = New System.Windows.Forms.MenuItem()
        Me.miAbout = New System.Windows.Forms.MenuItem()
        Me.imageList = New System.Windows.Forms.ImageList(Me.components)
        Me.dlgSaveFile = New System.Windows.Forms.SaveFileDialog()
        Me.progressBar = New System.Windows.Forms.ProgressBar()
        Me.statusBar = New System.Windows.Forms.StatusBar()
        Me.statusTextPanel = New System.Windows.Forms.StatusBarPanel()
        Me.progressPanel = New System.Windows.Forms.StatusBarPanel()
        Me.dlgSaveSounds = New System.Windows.Forms.SaveFileDialog()
        Me.dlgSaveFrame = New System.Windows.Forms.SaveFileDialog()
        Me.dlgSaveCursor = New System.Windows.Forms.SaveFileDialog()
        Me.dlgOpenAudio = New System.Windows.Forms.OpenFileDialog()
        Me.toolStrip = New System.Windows.Forms.ToolStrip()
        Me.tbtnOpen = New System.Windows.Forms.ToolStripButton()
        Me.tbtnClose = New System.Windows.Forms.ToolStripButton()
        Me.tbtnSave = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbtnInsertEvent = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tiInsertMarker = New System.Windows.Forms.ToolStripMenuItem()
        Me.tiInsertTextBox = New System.Windows.Forms.ToolStripMenuItem()
        Me.tiInsertBitmap = New System.Windows.Forms.ToolStripMenuItem()
        Me.tiInsertSound = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbtnZoom = New System.Windows.Forms.ToolStripComboBox()
        Me.toolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbtnPlay = New System.Windows.Forms.ToolStripButton()
        Me.tbtnPause = New System.Windows.Forms.ToolStripButton()
        Me.tbtnStop = New System.Windows.Forms.ToolStripButton()
        Me.graphicPanel = New System.Windows.Forms.Panel()
        Me.movePanel = New System.Windows.Forms.Panel()
        Me.FbTrackCotrol = New FB_Editor_Sample.fbTrackControl()
        CType(Me.statusTextPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.progressPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.toolStrip.SuspendLayout()
        Me.graphicPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'dlgOpenFile
        '
        Me.dlgOpenFile.Filter = "BB FlashBack movie files (*.fbr)|*.fbr|All files (*.*)|*.*"
        '
        'mainMenu
        '
        Me.mainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.miFile, Me.miEdit, Me.miView, Me.miPlayGroup, Me.miCurrentFrame, Me.miLog, Me.miHelp})
        '
        'miFile
        '
        Me.miFile.Index = 0
        Me.miFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.miOpen, Me.miClose, Me.menuItem11, Me.miOptimise, Me.miApplyEffects, Me.MenuItem5, Me.miSave, Me.miSaveAs, Me.miSaveAsFormat, Me.miSaveAsOld, Me.MenuItem7, Me.miExport, Me.MenuItem1, Me.miExtractSounds, Me.miExtractSoundsRange, Me.MenuItem12, Me.miExit})
        Me.miFile.Text = "File"
        '
        'miOpen
        '
        Me.miOpen.Index = 0
        Me.miOpen.Text = "Open"
        '
        'miClose
        '
        Me.miClose.Enabled = False
        Me.miClose.Index = 1
        Me.miClose.Text = "Close"
        '
        'menuItem11
        '
        Me.menuItem11.Index = 2
        Me.menuItem11.Text = "-"
        '
        'miOptimise
        '
        Me.miOptimise.Enabled = False
        Me.miOptimise.Index = 3
        Me.miOptimise.Text = "Optimize"
        '
        'miApplyEffects
        '
        Me.miApplyEffects.Enabled = False
        Me.miApplyEffects.Index = 4
        Me.miApplyEffects.Text = "Apply Effects"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 5
        Me.MenuItem5.Text = "-"
        '
        'miSave
        '
        Me.miSave.Enabled = False
        Me.miSave.Index = 6
        Me.miSave.Text = "Save"
        '
        'miSaveAs
        '
        Me.miSaveAs.Enabled = False
        Me.miSaveAs.Index = 7
        Me.miSaveAs.Text = "Save as..."
        '
        'miSaveAsFormat
        '
        Me.miSaveAsFormat.Enabled = False
        Me.miSaveAsFormat.Index = 8
        Me.miSaveAsFormat.Text = "Save as Using Format..."
        '
        'miSaveAsOld
        '
        Me.miSaveAsOld.Enabled = False
        Me.miSaveAsOld.Index = 9
        Me.miSaveAsOld.Text = "Save as in Old Format..."
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 10
        Me.MenuItem7.Text = "-"
        '
        'miExport
        '
        Me.miExport.Enabled = False
        Me.miExport.Index = 11
        Me.miExport.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.miExportToAvi, Me.miExportToFlash, Me.miExportToFlash3, Me.miExportToFlash2, Me.miExportToWMV, Me.miExportToExe, Me.miExportToFLV})
        Me.miExport.Text = "Export"
        '
        'miExportToAvi
        '
        Me.miExportToAvi.Index = 0
        Me.miExportToAvi.Text = "to AVI..."
        '
        'miExportToFlash
        '
        Me.miExportToFlash.Index = 1
        Me.miExportToFlash.Text = "to Flash..."
        '
        'miExportToFlash3
        '
        Me.miExportToFlash3.Index = 2
        Me.miExportToFlash3.Text = "to Flash (Show FB Options Dialog)..."
        '
        'miExportToFlash2
        '
        Me.miExportToFlash2.Index = 3
        Me.miExportToFlash2.Text = "to Flash (Set of Ranges Sample)..."
        '
        'miExportToWMV
        '
        Me.miExportToWMV.Index = 4
        Me.miExportToWMV.Text = "to WMV..."
        '
        'miExportToExe
        '
        Me.miExportToExe.Index = 5
        Me.miExportToExe.Text = "to EXE..."
        '
        'miExportToFLV
        '
        Me.miExportToFLV.Index = 6
        Me.miExportToFLV.Text = "to FLV..."
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 12
        Me.MenuItem1.Text = "-"
        '
        'miExtractSounds
        '
        Me.miExtractSounds.Enabled = False
        Me.miExtractSounds.Index = 13
        Me.miExtractSounds.Text = "Extract Sounds..."
        '
        'miExtractSoundsRange
        '
        Me.miExtractSoundsRange.Enabled = False
        Me.miExtractSoundsRange.Index = 14
        Me.miExtractSoundsRange.Text = "Extract Sounds (Range Sample)..."
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 15
        Me.MenuItem12.Text = "-"
        '
        'miExit
        '
        Me.miExit.Index = 16
        Me.miExit.Text = "Exit"
        '
        'miEdit
        '
        Me.miEdit.Enabled = False
        Me.miEdit.Index = 1
        Me.miEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.miInsertMarker, Me.miInsertTextBox, Me.miInsertBitmap, Me.miInsertSound, Me.menuItem21, Me.miShowAllMarkers, Me.miShowAllTextBoxes, Me.miShowAllBitmaps, Me.miShowAllSounds})
        Me.miEdit.Text = "Edit"
        '
        'miInsertMarker
        '
        Me.miInsertMarker.Index = 0
        Me.miInsertMarker.Text = "Insert Marker..."
        '
        'miInsertTextBox
        '
        Me.miInsertTextBox.Index = 1
        Me.miInsertTextBox.Text = "Insert Textbox..."
        '
        'miInsertBitmap
        '
        Me.miInsertBitmap.Index = 2
        Me.miInsertBitmap.Text = "Insert Bitmap..."
        '
        'miInsertSound
        '
        Me.miInsertSound.Index = 3
        Me.miInsertSound.Text = "Insert Sound..."
        '
        'menuItem21
        '
        Me.menuItem21.Index = 4
        Me.menuItem21.Text = "-"
        '
        'miShowAllMarkers
        '
        Me.miShowAllMarkers.Index = 5
        Me.miShowAllMarkers.Text = "Show All Markers..."
        '
        'miShowAllTextBoxes
        '
        Me.miShowAllTextBoxes.Index = 6
        Me.miShowAllTextBoxes.Text = "Show All Textboxes..."
        '
        'miShowAllBitmaps
        '
        Me.miShowAllBitmaps.Index = 7
        Me.miShowAllBitmaps.Text = "Show All Bitmaps..."
        '
        'miShowAllSounds
        '
        Me.miShowAllSounds.Index = 8
        Me.miShowAllSounds.Text = "Show All Sounds..."
        '
        'miView
        '
        Me.miView.Enabled = False
        Me.miView.Index = 2
        Me.miView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.miZoom25, Me.miZoom50, Me.miZoom75, Me.miZoom100})
        Me.miView.Text = "View"
        '
        'miZoom25
        '
        Me.miZoom25.Index = 0
        Me.miZoom25.Text = "25%"
        '
        'miZoom50
        '
        Me.miZoom50.Index = 1
        Me.miZoom50.Text = "50%"
        '
        'miZoom75
        '
        Me.miZoom75.Index = 2
        Me.miZoom75.Text = "75%"
        '
        'miZoom100
        '
        Me.miZoom100.Checked = True
        Me.miZoom100.Index = 3
        Me.miZoom100.Text = "100%"
        '
        'miPlayGroup
        '
        Me.miPlayGroup.Enabled = False
        Me.miPlayGroup.Index = 3
        Me.miPlayGroup.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.miPlay, Me.miPause, Me.miStop, Me.menuItem33, Me.miFirstFrame, Me.miLastFrame})
        Me.miPlayGroup.Text = "Play"
        '
        'miPlay
        '
        Me.miPlay.Index = 0
        Me.miPlay.Text = "Play"
        '
        'miPause
        '
        Me.miPause.Index = 1
        Me.miPause.Text = "Pause"
        '
        'miStop
        '
        Me.miStop.Index = 2
        Me.miStop.Text = "Stop"
        '
        'menuItem33
        '
        Me.menuItem33.Index = 3
        Me.menuItem33.Text = "-"
        '
        'miFirstFrame
        '
        Me.miFirstFrame.Index = 4
        Me.miFirstFrame.Text = "First Frame"
        '
        'miLastFrame
        '
        Me.miLastFrame.Index = 5
        Me.miLastFrame.Text = "Last Frame"
        '
        'miCurrentFrame
        '
        Me.miCurrentFrame.Enabled = False
        Me.miCurrentFrame.Index = 4
        Me.miCurrentFrame.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.miSaveCurFrame, Me.miSaveCursor, Me.miCurrentFrameInfo, Me.miChangedRectangles, Me.miInsertAudio, Me.miDuplicateVideoFrame, Me.miInsertMovie, Me.miSplitMovie, Me.miInsertZoomPan})
        Me.miCurrentFrame.Text = "Current Frame"
        '
        'miSaveCurFrame
        '
        Me.miSaveCurFrame.Index = 0
        Me.miSaveCurFrame.Text = "Save Current Frame..."
        '
        'miSaveCursor
        '
        Me.miSaveCursor.Index = 1
        Me.miSaveCursor.Text = "Save Cursor..."
        '
        'miCurrentFrameInfo
        '
        Me.miCurrentFrameInfo.Index = 2
        Me.miCurrentFrameInfo.Text = "Current Frame Info..."
        '
        'miChangedRectangles
        '
        Me.miChangedRectangles.Index = 3
        Me.miChangedRectangles.Text = "Changed Rectangles..."
        '
        'miInsertAudio
        '
        Me.miInsertAudio.Index = 4
        Me.miInsertAudio.Text = "Insert an Audio Stream..."
        '
        'miDuplicateVideoFrame
        '
        Me.miDuplicateVideoFrame.Index = 5
        Me.miDuplicateVideoFrame.Text = "Duplicate Video Frame"
        '
        'miInsertMovie
        '
        Me.miInsertMovie.Index = 6
        Me.miInsertMovie.Text = "Insert Movie..."
        '
        'miSplitMovie
        '
        Me.miSplitMovie.Index = 7
        Me.miSplitMovie.Text = "Split Movie..."
        '
        'miInsertZoomPan
        '
        Me.miInsertZoomPan.Index = 8
        Me.miInsertZoomPan.Text = "Insert Zoom/Pan..."
        '
        'miLog
        '
        Me.miLog.Index = 5
        Me.miLog.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.miViewLog})
        Me.miLog.Text = "Log"
        '
        'miViewLog
        '
        Me.miViewLog.Index = 0
        Me.miViewLog.Text = "View Log..."
        '
        'miHelp
        '
        Me.miHelp.Index = 6
        Me.miHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.miAbout})
        Me.miHelp.Text = "Help"
        '
        'miAbout
        '
        Me.miAbout.Index = 0
        Me.miAbout.Text = "About..."
        '
        'imageList
        '
        Me.imageList.ImageStream = CType(resources.GetObject("imageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imageList.TransparentColor = System.Drawing.Color.Transparent
        Me.imageList.Images.SetKeyName(0, "")
        Me.imageList.Images.SetKeyName(1, "")
        Me.imageList.Images.SetKeyName(2, "")
        Me.imageList.Images.SetKeyName(3, "")
        Me.imageList.Images.SetKeyName(4, "")
        Me.imageList.Images.SetKeyName(5, "")
        Me.imageList.Images.SetKeyName(6, "")
        Me.imageList.Images.SetKeyName(7, "")
        Me.imageList.Images.SetKeyName(8, "")
        Me.imageList.Images.SetKeyName(9, "")
        Me.imageList.Images.SetKeyName(10, "")
        Me.imageList.Images.SetKeyName(11, "")
        Me.imageList.Images.SetKeyName(12, "")
        Me.imageList.Images.SetKeyName(13, "")
        Me.imageList.Images.SetKeyName(14, "")
        Me.imageList.Images.SetKeyName(15, "")
        '
        'dlgSaveFile
        '
        Me.dlgSaveFile.DefaultExt = "fbr"
        Me.dlgSaveFile.Filter = "BB FlashBack movie files (*.fbr)|*.fbr"
        '
        'progressBar
        '
        Me.progressBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.progressBar.Location = New System.Drawing.Point(450, 411)
        Me.progressBar.Name = "progressBar"
        Me.progressBar.Size = New System.Drawing.Size(198, 22)
        Me.progressBar.TabIndex = 3
        '
        'statusBar
        '
        Me.statusBar.Location = New System.Drawing.Point(0, 409)
        Me.statusBar.Name = "statusBar"
        Me.statusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.statusTextPanel, Me.progressPanel})
        Me.statusBar.ShowPanels = True
        Me.statusBar.Size = New System.Drawing.Size(664, 24)
        Me.statusBar.TabIndex = 2
        '
        'statusTextPanel
        '
        Me.statusTextPanel.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.statusTextPanel.Name = "statusTextPanel"
        Me.statusTextPanel.Text = "Ready"
        Me.statusTextPanel.Width = 447
        '
        'progressPanel
        '
        Me.progressPanel.MinWidth = 70
        Me.progressPanel.Name = "progressPanel"
        Me.progressPanel.Width = 200
        '
        'dlgSaveSounds
        '
        Me.dlgSaveSounds.DefaultExt = "wav"
        Me.dlgSaveSounds.Filter = "WAV (*.wav)|*.wav"
        '
        'dlgSaveFrame
        '
        Me.dlgSaveFrame.DefaultExt = "jpg"
        Me.dlgSaveFrame.Filter = "JPEG files (*.jpg)|*.jpg"
        '
        'dlgSaveCursor
        '
        Me.dlgSaveCursor.DefaultExt = "gif"
        Me.dlgSaveCursor.Filter = "GIF files (*.gif)|*.gif"
        '
        'dlgOpenAudio
        '
        Me.dlgOpenAudio.DefaultExt = "wav"
        Me.dlgOpenAudio.Filter = "WAV files (*.wav)|*.wav"
        '
        'toolStrip
        '
        Me.toolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbtnOpen, Me.tbtnClose, Me.tbtnSave, Me.toolStripSeparator5, Me.tbtnInsertEvent, Me.tbtnZoom, Me.toolStripSeparator6, Me.tbtnPlay, Me.tbtnPause, Me.tbtnStop})
        Me.toolStrip.Location = New System.Drawing.Point(0, 0)
        Me.toolStrip.Name = "toolStrip"
        Me.toolStrip.Size = New System.Drawing.Size(664, 25)
        Me.toolStrip.TabIndex = 12
        Me.toolStrip.Text = "toolStrip1"
        '
        'tbtnOpen
        '
        Me.tbtnOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnOpen.Image = CType(resources.GetObject("tbtnOpen.Image"), System.Drawing.Image)
        Me.tbtnOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnOpen.Name = "tbtnOpen"
        Me.tbtnOpen.Size = New System.Drawing.Size(23, 22)
        Me.tbtnOpen.Text = "toolStripButton1"
        Me.tbtnOpen.ToolTipText = "Open"
        '
        'tbtnClose
        '
        Me.tbtnClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnClose.Enabled = False
        Me.tbtnClose.Image = CType(resources.GetObject("tbtnClose.Image"), System.Drawing.Image)
        Me.tbtnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnClose.Name = "tbtnClose"
        Me.tbtnClose.Size = New System.Drawing.Size(23, 22)
        Me.tbtnClose.Text = "toolStripButton2"
        Me.tbtnClose.ToolTipText = "Close"
        '
        'tbtnSave
        '
        Me.tbtnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnSave.Enabled = False
        Me.tbtnSave.Image = CType(resources.GetObject("tbtnSave.Image"), System.Drawing.Image)
        Me.tbtnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnSave.Name = "tbtnSave"
        Me.tbtnSave.Size = New System.Drawing.Size(23, 22)
        Me.tbtnSave.Text = "toolStripButton3"
        Me.tbtnSave.ToolTipText = "Save"
        '
        'toolStripSeparator5
        '
        Me.toolStripSeparator5.Name = "toolStripSeparator5"
        Me.toolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'tbtnInsertEvent
        '
        Me.tbtnInsertEvent.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnInsertEvent.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tiInsertMarker, Me.tiInsertTextBox, Me.tiInsertBitmap, Me.tiInsertSound})
        Me.tbtnInsertEvent.Enabled = False
        Me.tbtnInsertEvent.Image = CType(resources.GetObject("tbtnInsertEvent.Image"), System.Drawing.Image)
        Me.tbtnInsertEvent.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnInsertEvent.Name = "tbtnInsertEvent"
        Me.tbtnInsertEvent.Size = New System.Drawing.Size(29, 22)
        Me.tbtnInsertEvent.Text = "toolStripDropDownButton1"
        Me.tbtnInsertEvent.ToolTipText = "Insert"
        '
        'tiInsertMarker
        '
        Me.tiInsertMarker.Image = CType(resources.GetObject("tiInsertMarker.Image"), System.Drawing.Image)
        Me.tiInsertMarker.Name = "tiInsertMarker"
        Me.tiInsertMarker.Size = New System.Drawing.Size(183, 22)
        Me.tiInsertMarker.Text = "Insert Marker..."
        '
        'tiInsertTextBox
        '
        Me.tiInsertTextBox.Image = CType(resources.GetObject("tiInsertTextBox.Image"), System.Drawing.Image)
        Me.tiInsertTextBox.Name = "tiInsertTextBox"
        Me.tiInsertTextBox.Size = New System.Drawing.Size(183, 22)
        Me.tiInsertTextBox.Text = "Insert Textbox..."
        '
        'tiInsertBitmap
        '
        Me.tiInsertBitmap.Image = CType(resources.GetObject("tiInsertBitmap.Image"), System.Drawing.Image)
        Me.tiInsertBitmap.Name = "tiInsertBitmap"
        Me.tiInsertBitmap.Size = New System.Drawing.Size(183, 22)
        Me.tiInsertBitmap.Text = "Insert Bitmap..."
        '
        'tiInsertSound
        '
        Me.tiInsertSound.Image = CType(resources.GetObject("tiInsertSound.Image"), System.Drawing.Image)
        Me.tiInsertSound.Name = "tiInsertSound"
        Me.tiInsertSound.Size = New System.Drawing.Size(183, 22)
        Me.tiInsertSound.Text = "Insert Sound..."
        '
        'tbtnZoom
        '
        Me.tbtnZoom.AutoSize = False
        Me.tbtnZoom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tbtnZoom.Enabled = False
        Me.tbtnZoom.Items.AddRange(New Object() {"25%", "50%", "75%", "100%"})
        Me.tbtnZoom.Name = "tbtnZoom"
        Me.tbtnZoom.Size = New System.Drawing.Size(50, 24)
        '
        'toolStripSeparator6
        '
        Me.toolStripSeparator6.Name = "toolStripSeparator6"
        Me.toolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'tbtnPlay
        '
        Me.tbtnPlay.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnPlay.Enabled = False
        Me.tbtnPlay.Image = CType(resources.GetObject("tbtnPlay.Image"), System.Drawing.Image)
        Me.tbtnPlay.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnPlay.Name = "tbtnPlay"
        Me.tbtnPlay.Size = New System.Drawing.Size(23, 22)
        Me.tbtnPlay.Text = "toolStripButton1"
        Me.tbtnPlay.ToolTipText = "Play"
        '
        'tbtnPause
        '
        Me.tbtnPause.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnPause.Enabled = False
        Me.tbtnPause.Image = CType(resources.GetObject("tbtnPause.Image"), System.Drawing.Image)
        Me.tbtnPause.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnPause.Name = "tbtnPause"
        Me.tbtnPause.Size = New System.Drawing.Size(23, 22)
        Me.tbtnPause.Text = "toolStripButton3"
        Me.tbtnPause.ToolTipText = "Pause"
        '
        'tbtnStop
        '
        Me.tbtnStop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnStop.Enabled = False
        Me.tbtnStop.Image = CType(resources.GetObject("tbtnStop.Image"), System.Drawing.Image)
        Me.tbtnStop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnStop.Name = "tbtnStop"
        Me.tbtnStop.Size = New System.Drawing.Size(23, 22)
        Me.tbtnStop.Text = "toolStripButton2"
        Me.tbtnStop.ToolTipText = "Stop"
        '
        'graphicPanel
        '
        Me.graphicPanel.AutoScroll = True
        Me.graphicPanel.Controls.Add(Me.movePanel)
        Me.graphicPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.graphicPanel.Location = New System.Drawing.Point(0, 65)
        Me.graphicPanel.Name = "graphicPanel"
        Me.graphicPanel.Size = New System.Drawing.Size(664, 344)
        Me.graphicPanel.TabIndex = 14
        '
        'movePanel
        '
        Me.movePanel.Location = New System.Drawing.Point(0, 0)
        Me.movePanel.Name = "movePanel"
        Me.movePanel.Size = New System.Drawing.Size(176, 128)
        Me.movePanel.TabIndex = 0
        Me.movePanel.Visible = False
        '
        'FbTrackCotrol
        '
        Me.FbTrackCotrol.Dock = System.Windows.Forms.DockStyle.Top
        Me.FbTrackCotrol.Enabled = False
        Me.FbTrackCotrol.FrameCount = 1
        Me.FbTrackCotrol.Location = New System.Drawing.Point(0, 25)
        Me.FbTrackCotrol.MovieRate = 0.0R
        Me.FbTrackCotrol.Name = "FbTrackCotrol"
        Me.FbTrackCotrol.SelectedFrame = 0
        Me.FbTrackCotrol.Size = New System.Drawing.Size(664, 40)
        Me.FbTrackCotrol.TabIndex = 13
        '
        'MainForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(664, 433)
        Me.Controls.Add(Me.graphicPanel)
        Me.Controls.Add(Me.FbTrackCotrol)
        Me.Controls.Add(Me.toolStrip)
        Me.Controls.Add(Me.progressBar)
        Me.Controls.Add(Me.statusBar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.mainMenu
        Me.Name = "MainForm"
        Me.Text = "BB FlashBack SDK - VB Visual Studio 2008 Editor Sample"
        CType(Me.statusTextPanel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.progressPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.toolStrip.ResumeLayout(False)
        Me.toolStrip.PerformLayout()
        Me.graphicPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
