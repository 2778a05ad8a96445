Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Designer"
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemReload = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPartFileCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemMakeFast = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ExportLevelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExportAllLevelsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator
        Me.ExportSpriteDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExportTitleDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemExportLevel = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemExportAllLevels = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemImportLevel = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemSaveA78 = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemSnapshot = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemUndo = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemRedo = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemCut = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.VerticalFlipToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HorizontalFlipToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator
        Me.RefreshToolStripMenuRefreshDGV = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemView = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemToggleGridlines = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewToolStripMenuItemHeadings = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator
        Me.SetGameColorsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MazeOrderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FruitLocationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EmulateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RunToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemHOM = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator
        Me.SetEmulatorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SetHackoMaticToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator
        Me.DiscussOnlineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DownloadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CrazyOttoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DualPacmanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HanglyManToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.JrPacmanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.JrPacmanPALToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MsPacmanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MsPacmanFastToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MsPacmanArcadeHackToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MsPacAttackToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PacmanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PacmanFastToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PacmanPlusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PacmanCollectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PacmanCollectionPokeyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UltraPacmanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PacPoluxToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PacNestorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GetHeaderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButtonSave = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonRefresh = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripcbLevel = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripcbLives = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripButtonReflectDots = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonExpertMode = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonClearMaze = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonClearAllDots = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonAddDot = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonGrid = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonSelect = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonMazeMode = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonDotMode = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonFill = New System.Windows.Forms.ToolStripButton
        Me.ToolStripColorSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonPlus = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabelBarColor = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripButtonBarColor = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabelOutColor = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripButtonOutColor = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabelDotColor = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripButtonDotColor = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonEmulate = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonEditor = New System.Windows.Forms.ToolStripButton
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabelROM = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabelResult = New System.Windows.Forms.ToolStripStatusLabel
        Me.ProgressBar1 = New System.Windows.Forms.ToolStripProgressBar
        Me.ToolStripStatusLabelMode = New System.Windows.Forms.ToolStripStatusLabel
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.tabGraphics = New System.Windows.Forms.TabPage
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.llFruit = New System.Windows.Forms.LinkLabel
        Me.llIntermission = New System.Windows.Forms.LinkLabel
        Me.llDeath = New System.Windows.Forms.LinkLabel
        Me.llGhost = New System.Windows.Forms.LinkLabel
        Me.llPlayer = New System.Windows.Forms.LinkLabel
        Me.llMazeParts = New System.Windows.Forms.LinkLabel
        Me.llEnergyDots = New System.Windows.Forms.LinkLabel
        Me.llDots = New System.Windows.Forms.LinkLabel
        Me.btnPrevious = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lblInstructions = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblMouseLeft = New System.Windows.Forms.Label
        Me.lblMouseRight = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblColor0 = New System.Windows.Forms.Label
        Me.lblColor1 = New System.Windows.Forms.Label
        Me.lblColor2 = New System.Windows.Forms.Label
        Me.lblColor3 = New System.Windows.Forms.Label
        Me.cbSprite = New System.Windows.Forms.ComboBox
        Me.tbSprite = New System.Windows.Forms.TrackBar
        Me.lblBank = New System.Windows.Forms.Label
        Me.cbBank = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.dgvSprite = New System.Windows.Forms.DataGridView
        Me.cmsMaze = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemAddDotRegion = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemRemoveDotRegion = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemAddMazeSelected = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemClearMazeSelected = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemRefreshDGV = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemRefresh = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator
        Me.CopyEntireLevelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PasteEntireLevelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tabMaze = New System.Windows.Forms.TabPage
        Me.dgvMaze = New System.Windows.Forms.DataGridView
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabText = New System.Windows.Forms.TabPage
        Me.btnGoto = New System.Windows.Forms.Button
        Me.btnFindNext = New System.Windows.Forms.Button
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.dgvText = New System.Windows.Forms.DataGridView
        Me.cmsText = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemTextCut = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemTextCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemTextPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemTextDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator
        Me.GotoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.btnFind = New System.Windows.Forms.Button
        Me.TabTitle = New System.Windows.Forms.TabPage
        Me.lblWarning = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.lblTitleMouseLeft = New System.Windows.Forms.Label
        Me.lblTitleMouseRight = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.lblTitleColor0 = New System.Windows.Forms.Label
        Me.lblTitleColor1 = New System.Windows.Forms.Label
        Me.lblTitleColor2 = New System.Windows.Forms.Label
        Me.lblTitleColor3 = New System.Windows.Forms.Label
        Me.dgvTitle = New System.Windows.Forms.DataGridView
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.tabGraphics.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.tbSprite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvSprite, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsMaze.SuspendLayout()
        Me.tabMaze.SuspendLayout()
        CType(Me.dgvMaze, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabText.SuspendLayout()
        CType(Me.dgvText, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsText.SuspendLayout()
        Me.TabTitle.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.dgvTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.AllowDrop = True
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ToolStripMenuItemEdit, Me.ToolStripMenuItemView, Me.EmulateToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(864, 24)
        Me.MenuStrip1.TabIndex = 3
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.ToolStripMenuItemReload, Me.ToolStripMenuItemPartFileCopy, Me.ToolStripMenuItemMakeFast, Me.ToolStripSeparator3, Me.ToolStripMenuItem1, Me.ToolStripMenuItemExportLevel, Me.ToolStripMenuItemExportAllLevels, Me.ToolStripMenuItemImportLevel, Me.ToolStripSeparator2, Me.SaveToolStripMenuItem, Me.ToolStripMenuItemSaveA78, Me.SaveAsToolStripMenuItem, Me.ToolStripMenuItemSnapshot, Me.ToolStripSeparator1, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Image = Global.PacmanConstructionSet.My.Resources.Resources.openHS
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.OpenToolStripMenuItem.Text = "Open"
        '
        'ToolStripMenuItemReload
        '
        Me.ToolStripMenuItemReload.Enabled = False
        Me.ToolStripMenuItemReload.Image = Global.PacmanConstructionSet.My.Resources.Resources.Upload
        Me.ToolStripMenuItemReload.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripMenuItemReload.Name = "ToolStripMenuItemReload"
        Me.ToolStripMenuItemReload.Size = New System.Drawing.Size(182, 22)
        Me.ToolStripMenuItemReload.Text = "Reload from Disk"
        '
        'ToolStripMenuItemPartFileCopy
        '
        Me.ToolStripMenuItemPartFileCopy.Name = "ToolStripMenuItemPartFileCopy"
        Me.ToolStripMenuItemPartFileCopy.Size = New System.Drawing.Size(182, 22)
        Me.ToolStripMenuItemPartFileCopy.Text = "Partial File Copy"
        '
        'ToolStripMenuItemMakeFast
        '
        Me.ToolStripMenuItemMakeFast.Name = "ToolStripMenuItemMakeFast"
        Me.ToolStripMenuItemMakeFast.Size = New System.Drawing.Size(182, 22)
        Me.ToolStripMenuItemMakeFast.Text = "Apply Fast Hack"
        Me.ToolStripMenuItemMakeFast.ToolTipText = "This will speed up Pacman"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(179, 6)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportLevelToolStripMenuItem, Me.ExportAllLevelsToolStripMenuItem, Me.ToolStripSeparator15, Me.ExportSpriteDataToolStripMenuItem, Me.ExportTitleDataToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(182, 22)
        Me.ToolStripMenuItem1.Text = "Generate Code"
        '
        'ExportLevelToolStripMenuItem
        '
        Me.ExportLevelToolStripMenuItem.Enabled = False
        Me.ExportLevelToolStripMenuItem.Image = Global.PacmanConstructionSet.My.Resources.Resources.EditTableHS
        Me.ExportLevelToolStripMenuItem.Name = "ExportLevelToolStripMenuItem"
        Me.ExportLevelToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.ExportLevelToolStripMenuItem.Text = "Current Level"
        '
        'ExportAllLevelsToolStripMenuItem
        '
        Me.ExportAllLevelsToolStripMenuItem.Enabled = False
        Me.ExportAllLevelsToolStripMenuItem.Image = Global.PacmanConstructionSet.My.Resources.Resources.EditTableHS
        Me.ExportAllLevelsToolStripMenuItem.Name = "ExportAllLevelsToolStripMenuItem"
        Me.ExportAllLevelsToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.ExportAllLevelsToolStripMenuItem.Text = "All Levels"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(141, 6)
        '
        'ExportSpriteDataToolStripMenuItem
        '
        Me.ExportSpriteDataToolStripMenuItem.Enabled = False
        Me.ExportSpriteDataToolStripMenuItem.Image = Global.PacmanConstructionSet.My.Resources.Resources.EditTableHS
        Me.ExportSpriteDataToolStripMenuItem.Name = "ExportSpriteDataToolStripMenuItem"
        Me.ExportSpriteDataToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.ExportSpriteDataToolStripMenuItem.Text = "Sprite Data"
        '
        'ExportTitleDataToolStripMenuItem
        '
        Me.ExportTitleDataToolStripMenuItem.Enabled = False
        Me.ExportTitleDataToolStripMenuItem.Image = Global.PacmanConstructionSet.My.Resources.Resources.EditTableHS
        Me.ExportTitleDataToolStripMenuItem.Name = "ExportTitleDataToolStripMenuItem"
        Me.ExportTitleDataToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.ExportTitleDataToolStripMenuItem.Text = "Title Data"
        '
        'ToolStripMenuItemExportLevel
        '
        Me.ToolStripMenuItemExportLevel.Enabled = False
        Me.ToolStripMenuItemExportLevel.Name = "ToolStripMenuItemExportLevel"
        Me.ToolStripMenuItemExportLevel.Size = New System.Drawing.Size(182, 22)
        Me.ToolStripMenuItemExportLevel.Text = "Export Level (lvl)"
        '
        'ToolStripMenuItemExportAllLevels
        '
        Me.ToolStripMenuItemExportAllLevels.Enabled = False
        Me.ToolStripMenuItemExportAllLevels.Name = "ToolStripMenuItemExportAllLevels"
        Me.ToolStripMenuItemExportAllLevels.Size = New System.Drawing.Size(182, 22)
        Me.ToolStripMenuItemExportAllLevels.Text = "Export All Levels (lvl)"
        '
        'ToolStripMenuItemImportLevel
        '
        Me.ToolStripMenuItemImportLevel.Enabled = False
        Me.ToolStripMenuItemImportLevel.Name = "ToolStripMenuItemImportLevel"
        Me.ToolStripMenuItemImportLevel.Size = New System.Drawing.Size(182, 22)
        Me.ToolStripMenuItemImportLevel.Text = "Import Level (lvl)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(179, 6)
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Enabled = False
        Me.SaveToolStripMenuItem.Image = Global.PacmanConstructionSet.My.Resources.Resources.saveHS
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.SaveToolStripMenuItem.Text = "Save"
        '
        'ToolStripMenuItemSaveA78
        '
        Me.ToolStripMenuItemSaveA78.Enabled = False
        Me.ToolStripMenuItemSaveA78.Image = Global.PacmanConstructionSet.My.Resources.Resources.AtariSaveRom32
        Me.ToolStripMenuItemSaveA78.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.ToolStripMenuItemSaveA78.Name = "ToolStripMenuItemSaveA78"
        Me.ToolStripMenuItemSaveA78.Size = New System.Drawing.Size(182, 22)
        Me.ToolStripMenuItemSaveA78.Text = "Save as .A78"
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Enabled = False
        Me.SaveAsToolStripMenuItem.Image = Global.PacmanConstructionSet.My.Resources.Resources.AtariSaveAsRom32
        Me.SaveAsToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.SaveAsToolStripMenuItem.Text = "Save As"
        '
        'ToolStripMenuItemSnapshot
        '
        Me.ToolStripMenuItemSnapshot.Enabled = False
        Me.ToolStripMenuItemSnapshot.Image = Global.PacmanConstructionSet.My.Resources.Resources.Camera
        Me.ToolStripMenuItemSnapshot.Name = "ToolStripMenuItemSnapshot"
        Me.ToolStripMenuItemSnapshot.Size = New System.Drawing.Size(182, 22)
        Me.ToolStripMenuItemSnapshot.Text = "Take Snapshot"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(179, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'ToolStripMenuItemEdit
        '
        Me.ToolStripMenuItemEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemUndo, Me.ToolStripMenuItemRedo, Me.ToolStripSeparator6, Me.ToolStripMenuItemCut, Me.ToolStripMenuItemCopy, Me.ToolStripMenuItemPaste, Me.ToolStripMenuItemDelete, Me.ToolStripSeparator9, Me.VerticalFlipToolStripMenuItem, Me.HorizontalFlipToolStripMenuItem, Me.ToolStripSeparator17, Me.RefreshToolStripMenuRefreshDGV})
        Me.ToolStripMenuItemEdit.Name = "ToolStripMenuItemEdit"
        Me.ToolStripMenuItemEdit.Size = New System.Drawing.Size(39, 20)
        Me.ToolStripMenuItemEdit.Text = "Edit"
        '
        'ToolStripMenuItemUndo
        '
        Me.ToolStripMenuItemUndo.Enabled = False
        Me.ToolStripMenuItemUndo.Image = Global.PacmanConstructionSet.My.Resources.Resources.Edit_UndoHS
        Me.ToolStripMenuItemUndo.Name = "ToolStripMenuItemUndo"
        Me.ToolStripMenuItemUndo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.ToolStripMenuItemUndo.Size = New System.Drawing.Size(213, 22)
        Me.ToolStripMenuItemUndo.Text = "Undo"
        '
        'ToolStripMenuItemRedo
        '
        Me.ToolStripMenuItemRedo.Enabled = False
        Me.ToolStripMenuItemRedo.Image = Global.PacmanConstructionSet.My.Resources.Resources.Edit_RedoHS
        Me.ToolStripMenuItemRedo.Name = "ToolStripMenuItemRedo"
        Me.ToolStripMenuItemRedo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.ToolStripMenuItemRedo.Size = New System.Drawing.Size(213, 22)
        Me.ToolStripMenuItemRedo.Text = "Redo"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(210, 6)
        '
        'ToolStripMenuItemCut
        '
        Me.ToolStripMenuItemCut.Image = Global.PacmanConstructionSet.My.Resources.Resources.CutHS
        Me.ToolStripMenuItemCut.Name = "ToolStripMenuItemCut"
        Me.ToolStripMenuItemCut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.ToolStripMenuItemCut.Size = New System.Drawing.Size(213, 22)
        Me.ToolStripMenuItemCut.Text = "Cut"
        '
        'ToolStripMenuItemCopy
        '
        Me.ToolStripMenuItemCopy.Image = Global.PacmanConstructionSet.My.Resources.Resources.CopyHS
        Me.ToolStripMenuItemCopy.Name = "ToolStripMenuItemCopy"
        Me.ToolStripMenuItemCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.ToolStripMenuItemCopy.Size = New System.Drawing.Size(213, 22)
        Me.ToolStripMenuItemCopy.Text = "Copy"
        '
        'ToolStripMenuItemPaste
        '
        Me.ToolStripMenuItemPaste.Enabled = False
        Me.ToolStripMenuItemPaste.Image = Global.PacmanConstructionSet.My.Resources.Resources.PasteHS
        Me.ToolStripMenuItemPaste.Name = "ToolStripMenuItemPaste"
        Me.ToolStripMenuItemPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.ToolStripMenuItemPaste.Size = New System.Drawing.Size(213, 22)
        Me.ToolStripMenuItemPaste.Text = "Paste"
        '
        'ToolStripMenuItemDelete
        '
        Me.ToolStripMenuItemDelete.Image = Global.PacmanConstructionSet.My.Resources.Resources.DeleteHS
        Me.ToolStripMenuItemDelete.Name = "ToolStripMenuItemDelete"
        Me.ToolStripMenuItemDelete.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.ToolStripMenuItemDelete.Size = New System.Drawing.Size(213, 22)
        Me.ToolStripMenuItemDelete.Text = "Delete"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(210, 6)
        '
        'VerticalFlipToolStripMenuItem
        '
        Me.VerticalFlipToolStripMenuItem.Image = Global.PacmanConstructionSet.My.Resources.Resources.FlipVertical
        Me.VerticalFlipToolStripMenuItem.Name = "VerticalFlipToolStripMenuItem"
        Me.VerticalFlipToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Up), System.Windows.Forms.Keys)
        Me.VerticalFlipToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.VerticalFlipToolStripMenuItem.Text = "Vertical Flip"
        '
        'HorizontalFlipToolStripMenuItem
        '
        Me.HorizontalFlipToolStripMenuItem.Image = Global.PacmanConstructionSet.My.Resources.Resources.FlipHorizontal
        Me.HorizontalFlipToolStripMenuItem.Name = "HorizontalFlipToolStripMenuItem"
        Me.HorizontalFlipToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Right), System.Windows.Forms.Keys)
        Me.HorizontalFlipToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.HorizontalFlipToolStripMenuItem.Text = "Horizontal Flip"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(210, 6)
        '
        'RefreshToolStripMenuRefreshDGV
        '
        Me.RefreshToolStripMenuRefreshDGV.Image = Global.PacmanConstructionSet.My.Resources.Resources.RefreshDocViewHS_White
        Me.RefreshToolStripMenuRefreshDGV.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RefreshToolStripMenuRefreshDGV.Name = "RefreshToolStripMenuRefreshDGV"
        Me.RefreshToolStripMenuRefreshDGV.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.RefreshToolStripMenuRefreshDGV.Size = New System.Drawing.Size(213, 22)
        Me.RefreshToolStripMenuRefreshDGV.Text = "Refresh"
        '
        'ToolStripMenuItemView
        '
        Me.ToolStripMenuItemView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemToggleGridlines, Me.ViewToolStripMenuItemHeadings, Me.ToolStripSeparator19, Me.SetGameColorsToolStripMenuItem, Me.MazeOrderToolStripMenuItem, Me.FruitLocationsToolStripMenuItem})
        Me.ToolStripMenuItemView.Name = "ToolStripMenuItemView"
        Me.ToolStripMenuItemView.Size = New System.Drawing.Size(44, 20)
        Me.ToolStripMenuItemView.Text = "View"
        '
        'ToolStripMenuItemToggleGridlines
        '
        Me.ToolStripMenuItemToggleGridlines.CheckOnClick = True
        Me.ToolStripMenuItemToggleGridlines.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripMenuItemToggleGridlines.Name = "ToolStripMenuItemToggleGridlines"
        Me.ToolStripMenuItemToggleGridlines.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
        Me.ToolStripMenuItemToggleGridlines.Size = New System.Drawing.Size(199, 22)
        Me.ToolStripMenuItemToggleGridlines.Text = "Show Gridlines"
        '
        'ViewToolStripMenuItemHeadings
        '
        Me.ViewToolStripMenuItemHeadings.CheckOnClick = True
        Me.ViewToolStripMenuItemHeadings.Name = "ViewToolStripMenuItemHeadings"
        Me.ViewToolStripMenuItemHeadings.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.ViewToolStripMenuItemHeadings.Size = New System.Drawing.Size(199, 22)
        Me.ViewToolStripMenuItemHeadings.Text = "Show Headings"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(196, 6)
        '
        'SetGameColorsToolStripMenuItem
        '
        Me.SetGameColorsToolStripMenuItem.Enabled = False
        Me.SetGameColorsToolStripMenuItem.Image = Global.PacmanConstructionSet.My.Resources.Resources.ColorHS
        Me.SetGameColorsToolStripMenuItem.Name = "SetGameColorsToolStripMenuItem"
        Me.SetGameColorsToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.SetGameColorsToolStripMenuItem.Text = "Set Sprite Colors"
        '
        'MazeOrderToolStripMenuItem
        '
        Me.MazeOrderToolStripMenuItem.Enabled = False
        Me.MazeOrderToolStripMenuItem.Image = CType(resources.GetObject("MazeOrderToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MazeOrderToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.MazeOrderToolStripMenuItem.Name = "MazeOrderToolStripMenuItem"
        Me.MazeOrderToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.MazeOrderToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.MazeOrderToolStripMenuItem.Text = "Maze Order"
        '
        'FruitLocationsToolStripMenuItem
        '
        Me.FruitLocationsToolStripMenuItem.CheckOnClick = True
        Me.FruitLocationsToolStripMenuItem.Image = Global.PacmanConstructionSet.My.Resources.Resources.fruit
        Me.FruitLocationsToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.FruitLocationsToolStripMenuItem.Name = "FruitLocationsToolStripMenuItem"
        Me.FruitLocationsToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.FruitLocationsToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.FruitLocationsToolStripMenuItem.Text = "Fruit Locations"
        '
        'EmulateToolStripMenuItem
        '
        Me.EmulateToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RunToolStripMenuItem, Me.ToolStripMenuItemHOM, Me.ToolStripSeparator12, Me.SetEmulatorToolStripMenuItem, Me.SetHackoMaticToolStripMenuItem})
        Me.EmulateToolStripMenuItem.Name = "EmulateToolStripMenuItem"
        Me.EmulateToolStripMenuItem.Size = New System.Drawing.Size(54, 20)
        Me.EmulateToolStripMenuItem.Text = "Debug"
        '
        'RunToolStripMenuItem
        '
        Me.RunToolStripMenuItem.Image = Global.PacmanConstructionSet.My.Resources.Resources.FormRunHS
        Me.RunToolStripMenuItem.Name = "RunToolStripMenuItem"
        Me.RunToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.RunToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.RunToolStripMenuItem.Text = "Play in Emulator"
        '
        'ToolStripMenuItemHOM
        '
        Me.ToolStripMenuItemHOM.Enabled = False
        Me.ToolStripMenuItemHOM.Image = Global.PacmanConstructionSet.My.Resources.Resources.Notepad
        Me.ToolStripMenuItemHOM.Name = "ToolStripMenuItemHOM"
        Me.ToolStripMenuItemHOM.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.ToolStripMenuItemHOM.Size = New System.Drawing.Size(179, 22)
        Me.ToolStripMenuItemHOM.Text = "Open in Editor"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(176, 6)
        '
        'SetEmulatorToolStripMenuItem
        '
        Me.SetEmulatorToolStripMenuItem.Image = Global.PacmanConstructionSet.My.Resources.Resources.computer
        Me.SetEmulatorToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.SetEmulatorToolStripMenuItem.Name = "SetEmulatorToolStripMenuItem"
        Me.SetEmulatorToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.SetEmulatorToolStripMenuItem.Text = "Set Emulator"
        '
        'SetHackoMaticToolStripMenuItem
        '
        Me.SetHackoMaticToolStripMenuItem.Image = Global.PacmanConstructionSet.My.Resources.Resources.EditInformationHS
        Me.SetHackoMaticToolStripMenuItem.Name = "SetHackoMaticToolStripMenuItem"
        Me.SetHackoMaticToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.SetHackoMaticToolStripMenuItem.Text = "Set Editor"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpToolStripMenuItem1, Me.ToolStripSeparator14, Me.DiscussOnlineToolStripMenuItem, Me.DownloadToolStripMenuItem, Me.ToolStripSeparator13, Me.AboutToolStripMenuItem, Me.GetHeaderToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'HelpToolStripMenuItem1
        '
        Me.HelpToolStripMenuItem1.Image = Global.PacmanConstructionSet.My.Resources.Resources.help
        Me.HelpToolStripMenuItem1.ImageTransparentColor = System.Drawing.Color.Black
        Me.HelpToolStripMenuItem1.Name = "HelpToolStripMenuItem1"
        Me.HelpToolStripMenuItem1.Size = New System.Drawing.Size(161, 22)
        Me.HelpToolStripMenuItem1.Text = "Help"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(158, 6)
        '
        'DiscussOnlineToolStripMenuItem
        '
        Me.DiscussOnlineToolStripMenuItem.Image = Global.PacmanConstructionSet.My.Resources.Resources.AA
        Me.DiscussOnlineToolStripMenuItem.Name = "DiscussOnlineToolStripMenuItem"
        Me.DiscussOnlineToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.DiscussOnlineToolStripMenuItem.Text = "Discuss Online"
        '
        'DownloadToolStripMenuItem
        '
        Me.DownloadToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CrazyOttoToolStripMenuItem, Me.DualPacmanToolStripMenuItem, Me.HanglyManToolStripMenuItem, Me.JrPacmanToolStripMenuItem, Me.JrPacmanPALToolStripMenuItem, Me.MsPacmanToolStripMenuItem, Me.MsPacmanFastToolStripMenuItem, Me.MsPacmanArcadeHackToolStripMenuItem, Me.MsPacAttackToolStripMenuItem, Me.PacmanToolStripMenuItem, Me.PacmanFastToolStripMenuItem, Me.PacmanPlusToolStripMenuItem, Me.PacmanCollectionToolStripMenuItem, Me.PacmanCollectionPokeyToolStripMenuItem, Me.UltraPacmanToolStripMenuItem, Me.PacPoluxToolStripMenuItem, Me.PacNestorToolStripMenuItem})
        Me.DownloadToolStripMenuItem.Image = Global.PacmanConstructionSet.My.Resources.Resources.Web
        Me.DownloadToolStripMenuItem.Name = "DownloadToolStripMenuItem"
        Me.DownloadToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.DownloadToolStripMenuItem.Text = "Download Roms"
        '
        'CrazyOttoToolStripMenuItem
        '
        Me.CrazyOttoToolStripMenuItem.Image = Global.PacmanConstructionSet.My.Resources.Resources.WebInsertHyperlinkHS
        Me.CrazyOttoToolStripMenuItem.Name = "CrazyOttoToolStripMenuItem"
        Me.CrazyOttoToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.CrazyOttoToolStripMenuItem.Text = "Crazy Otto"
        '
        'DualPacmanToolStripMenuItem
        '
        Me.DualPacmanToolStripMenuItem.Image = Global.PacmanConstructionSet.My.Resources.Resources.WebInsertHyperlinkHS
        Me.DualPacmanToolStripMenuItem.Name = "DualPacmanToolStripMenuItem"
        Me.DualPacmanToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.DualPacmanToolStripMenuItem.Text = "Dual Pacman"
        '
        'HanglyManToolStripMenuItem
        '
        Me.HanglyManToolStripMenuItem.Image = Global.PacmanConstructionSet.My.Resources.Resources.WebInsertHyperlinkHS
        Me.HanglyManToolStripMenuItem.Name = "HanglyManToolStripMenuItem"
        Me.HanglyManToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.HanglyManToolStripMenuItem.Text = "Hangly Man"
        '
        'JrPacmanToolStripMenuItem
        '
        Me.JrPacmanToolStripMenuItem.Image = Global.PacmanConstructionSet.My.Resources.Resources.WebInsertHyperlinkHS
        Me.JrPacmanToolStripMenuItem.Name = "JrPacmanToolStripMenuItem"
        Me.JrPacmanToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.JrPacmanToolStripMenuItem.Text = "Jr. Pacman"
        '
        'JrPacmanPALToolStripMenuItem
        '
        Me.JrPacmanPALToolStripMenuItem.Image = Global.PacmanConstructionSet.My.Resources.Resources.WebInsertHyperlinkHS
        Me.JrPacmanPALToolStripMenuItem.Name = "JrPacmanPALToolStripMenuItem"
        Me.JrPacmanPALToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.JrPacmanPALToolStripMenuItem.Text = "Jr. Pacman (PAL)"
        '
        'MsPacmanToolStripMenuItem
        '
        Me.MsPacmanToolStripMenuItem.Image = Global.PacmanConstructionSet.My.Resources.Resources.WebInsertHyperlinkHS
        Me.MsPacmanToolStripMenuItem.Name = "MsPacmanToolStripMenuItem"
        Me.MsPacmanToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.MsPacmanToolStripMenuItem.Text = "Ms Pacman"
        '
        'MsPacmanFastToolStripMenuItem
        '
        Me.MsPacmanFastToolStripMenuItem.Image = Global.PacmanConstructionSet.My.Resources.Resources.WebInsertHyperlinkHS
        Me.MsPacmanFastToolStripMenuItem.Name = "MsPacmanFastToolStripMenuItem"
        Me.MsPacmanFastToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.MsPacmanFastToolStripMenuItem.Text = "Ms. Pacman Fast"
        '
        'MsPacmanArcadeHackToolStripMenuItem
        '
        Me.MsPacmanArcadeHackToolStripMenuItem.Image = Global.PacmanConstructionSet.My.Resources.Resources.WebInsertHyperlinkHS
        Me.MsPacmanArcadeHackToolStripMenuItem.Name = "MsPacmanArcadeHackToolStripMenuItem"
        Me.MsPacmanArcadeHackToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.MsPacmanArcadeHackToolStripMenuItem.Text = "Ms. Pacman (Arcade Hack)"
        '
        'MsPacAttackToolStripMenuItem
        '
        Me.MsPacAttackToolStripMenuItem.Image = Global.PacmanConstructionSet.My.Resources.Resources.WebInsertHyperlinkHS
        Me.MsPacAttackToolStripMenuItem.Name = "MsPacAttackToolStripMenuItem"
        Me.MsPacAttackToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.MsPacAttackToolStripMenuItem.Text = "Ms. Pac Attack"
        '
        'PacmanToolStripMenuItem
        '
        Me.PacmanToolStripMenuItem.Image = Global.PacmanConstructionSet.My.Resources.Resources.WebInsertHyperlinkHS
        Me.PacmanToolStripMenuItem.Name = "PacmanToolStripMenuItem"
        Me.PacmanToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.PacmanToolStripMenuItem.Text = "Pacman"
        '
        'PacmanFastToolStripMenuItem
        '
        Me.PacmanFastToolStripMenuItem.Image = Global.PacmanConstructionSet.My.Resources.Resources.WebInsertHyperlinkHS
        Me.PacmanFastToolStripMenuItem.Name = "PacmanFastToolStripMenuItem"
        Me.PacmanFastToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.PacmanFastToolStripMenuItem.Text = "Pacman Fast"
        '
        'PacmanPlusToolStripMenuItem
        '
        Me.PacmanPlusToolStripMenuItem.Image = Global.PacmanConstructionSet.My.Resources.Resources.WebInsertHyperlinkHS
        Me.PacmanPlusToolStripMenuItem.Name = "PacmanPlusToolStripMenuItem"
        Me.PacmanPlusToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.PacmanPlusToolStripMenuItem.Text = "Pacman Plus"
        '
        'PacmanCollectionToolStripMenuItem
        '
        Me.PacmanCollectionToolStripMenuItem.Image = Global.PacmanConstructionSet.My.Resources.Resources.WebInsertHyperlinkHS
        Me.PacmanCollectionToolStripMenuItem.Name = "PacmanCollectionToolStripMenuItem"
        Me.PacmanCollectionToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.PacmanCollectionToolStripMenuItem.Text = "Pacman Collection"
        '
        'PacmanCollectionPokeyToolStripMenuItem
        '
        Me.PacmanCollectionPokeyToolStripMenuItem.Image = Global.PacmanConstructionSet.My.Resources.Resources.WebInsertHyperlinkHS
        Me.PacmanCollectionPokeyToolStripMenuItem.Name = "PacmanCollectionPokeyToolStripMenuItem"
        Me.PacmanCollectionPokeyToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.PacmanCollectionPokeyToolStripMenuItem.Text = "Pacman Collection (Pokey)"
        '
        'UltraPacmanToolStripMenuItem
        '
        Me.UltraPacmanToolStripMenuItem.Image = Global.PacmanConstructionSet.My.Resources.Resources.WebInsertHyperlinkHS
        Me.UltraPacmanToolStripMenuItem.Name = "UltraPacmanToolStripMenuItem"
        Me.UltraPacmanToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.UltraPacmanToolStripMenuItem.Text = "Ultra Pacman"
        '
        'PacPoluxToolStripMenuItem
        '
        Me.PacPoluxToolStripMenuItem.Image = Global.PacmanConstructionSet.My.Resources.Resources.WebInsertHyperlinkHS
        Me.PacPoluxToolStripMenuItem.Name = "PacPoluxToolStripMenuItem"
        Me.PacPoluxToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.PacPoluxToolStripMenuItem.Text = "Pac Polux"
        '
        'PacNestorToolStripMenuItem
        '
        Me.PacNestorToolStripMenuItem.Image = Global.PacmanConstructionSet.My.Resources.Resources.WebInsertHyperlinkHS
        Me.PacNestorToolStripMenuItem.Name = "PacNestorToolStripMenuItem"
        Me.PacNestorToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.PacNestorToolStripMenuItem.Text = "Pac Nestor"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(158, 6)
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Image = Global.PacmanConstructionSet.My.Resources.Resources.Pac_Man
        Me.AboutToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'GetHeaderToolStripMenuItem
        '
        Me.GetHeaderToolStripMenuItem.Name = "GetHeaderToolStripMenuItem"
        Me.GetHeaderToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.GetHeaderToolStripMenuItem.Text = "Get Header"
        Me.GetHeaderToolStripMenuItem.Visible = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Enabled = False
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonSave, Me.ToolStripButtonRefresh, Me.ToolStripLabel1, Me.ToolStripcbLevel, Me.ToolStripSeparator7, Me.ToolStripLabel2, Me.ToolStripcbLives, Me.ToolStripButtonReflectDots, Me.ToolStripButtonExpertMode, Me.ToolStripButtonClearMaze, Me.ToolStripButtonClearAllDots, Me.ToolStripButtonAddDot, Me.ToolStripButtonGrid, Me.ToolStripSeparator8, Me.ToolStripButtonSelect, Me.ToolStripButtonMazeMode, Me.ToolStripButtonDotMode, Me.ToolStripButtonFill, Me.ToolStripColorSeparator, Me.ToolStripButtonPlus, Me.ToolStripLabelBarColor, Me.ToolStripButtonBarColor, Me.ToolStripLabelOutColor, Me.ToolStripButtonOutColor, Me.ToolStripLabelDotColor, Me.ToolStripButtonDotColor, Me.ToolStripSeparator11, Me.ToolStripButtonEmulate, Me.ToolStripButtonEditor})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(864, 25)
        Me.ToolStrip1.TabIndex = 4
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButtonSave
        '
        Me.ToolStripButtonSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonSave.Image = Global.PacmanConstructionSet.My.Resources.Resources.saveHS
        Me.ToolStripButtonSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonSave.Name = "ToolStripButtonSave"
        Me.ToolStripButtonSave.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonSave.Text = "Save"
        '
        'ToolStripButtonRefresh
        '
        Me.ToolStripButtonRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonRefresh.Image = Global.PacmanConstructionSet.My.Resources.Resources.Upload
        Me.ToolStripButtonRefresh.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripButtonRefresh.Name = "ToolStripButtonRefresh"
        Me.ToolStripButtonRefresh.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonRefresh.Text = "Reload from Disk"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(37, 22)
        Me.ToolStripLabel1.Text = "Level:"
        '
        'ToolStripcbLevel
        '
        Me.ToolStripcbLevel.AutoSize = False
        Me.ToolStripcbLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripcbLevel.DropDownWidth = 40
        Me.ToolStripcbLevel.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8"})
        Me.ToolStripcbLevel.Name = "ToolStripcbLevel"
        Me.ToolStripcbLevel.Size = New System.Drawing.Size(40, 23)
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(36, 22)
        Me.ToolStripLabel2.Text = "Lives:"
        '
        'ToolStripcbLives
        '
        Me.ToolStripcbLives.AutoSize = False
        Me.ToolStripcbLives.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripcbLives.DropDownWidth = 40
        Me.ToolStripcbLives.Name = "ToolStripcbLives"
        Me.ToolStripcbLives.Size = New System.Drawing.Size(40, 23)
        '
        'ToolStripButtonReflectDots
        '
        Me.ToolStripButtonReflectDots.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonReflectDots.Image = Global.PacmanConstructionSet.My.Resources.Resources.FlipHorizontal
        Me.ToolStripButtonReflectDots.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonReflectDots.Name = "ToolStripButtonReflectDots"
        Me.ToolStripButtonReflectDots.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonReflectDots.Text = "Dot Reflect Off"
        '
        'ToolStripButtonExpertMode
        '
        Me.ToolStripButtonExpertMode.CheckOnClick = True
        Me.ToolStripButtonExpertMode.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonExpertMode.Image = Global.PacmanConstructionSet.My.Resources.Resources.Flag_redHS
        Me.ToolStripButtonExpertMode.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonExpertMode.Name = "ToolStripButtonExpertMode"
        Me.ToolStripButtonExpertMode.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonExpertMode.Text = "Expert Mode Off (Maze rules enforced)"
        '
        'ToolStripButtonClearMaze
        '
        Me.ToolStripButtonClearMaze.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonClearMaze.Image = Global.PacmanConstructionSet.My.Resources.Resources.ShowGridlines2HS
        Me.ToolStripButtonClearMaze.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonClearMaze.Name = "ToolStripButtonClearMaze"
        Me.ToolStripButtonClearMaze.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonClearMaze.Text = "Clear Maze"
        '
        'ToolStripButtonClearAllDots
        '
        Me.ToolStripButtonClearAllDots.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonClearAllDots.Image = Global.PacmanConstructionSet.My.Resources.Resources.AlignToGridHS
        Me.ToolStripButtonClearAllDots.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonClearAllDots.Name = "ToolStripButtonClearAllDots"
        Me.ToolStripButtonClearAllDots.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonClearAllDots.Text = "Clear Dots"
        '
        'ToolStripButtonAddDot
        '
        Me.ToolStripButtonAddDot.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonAddDot.Image = Global.PacmanConstructionSet.My.Resources.Resources.Build
        Me.ToolStripButtonAddDot.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonAddDot.Name = "ToolStripButtonAddDot"
        Me.ToolStripButtonAddDot.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonAddDot.Text = "Auto-Fill Dots"
        '
        'ToolStripButtonGrid
        '
        Me.ToolStripButtonGrid.CheckOnClick = True
        Me.ToolStripButtonGrid.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonGrid.Image = Global.PacmanConstructionSet.My.Resources.Resources.ShowGridlines
        Me.ToolStripButtonGrid.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripButtonGrid.Name = "ToolStripButtonGrid"
        Me.ToolStripButtonGrid.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonGrid.Text = "Toggle Gridlines"
        Me.ToolStripButtonGrid.Visible = False
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonSelect
        '
        Me.ToolStripButtonSelect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonSelect.Image = Global.PacmanConstructionSet.My.Resources.Resources.Pointer_clear_
        Me.ToolStripButtonSelect.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripButtonSelect.Name = "ToolStripButtonSelect"
        Me.ToolStripButtonSelect.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonSelect.Text = "Select Mode"
        '
        'ToolStripButtonMazeMode
        '
        Me.ToolStripButtonMazeMode.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripButtonMazeMode.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonMazeMode.Image = Global.PacmanConstructionSet.My.Resources.Resources.Maze
        Me.ToolStripButtonMazeMode.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonMazeMode.Name = "ToolStripButtonMazeMode"
        Me.ToolStripButtonMazeMode.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonMazeMode.Text = "Maze Mode"
        '
        'ToolStripButtonDotMode
        '
        Me.ToolStripButtonDotMode.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.ToolStripButtonDotMode.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDotMode.Image = Global.PacmanConstructionSet.My.Resources.Resources.Dot
        Me.ToolStripButtonDotMode.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolStripButtonDotMode.Name = "ToolStripButtonDotMode"
        Me.ToolStripButtonDotMode.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonDotMode.Text = "Dot Mode"
        '
        'ToolStripButtonFill
        '
        Me.ToolStripButtonFill.CheckOnClick = True
        Me.ToolStripButtonFill.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonFill.Image = Global.PacmanConstructionSet.My.Resources.Resources.Color_fill
        Me.ToolStripButtonFill.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonFill.Name = "ToolStripButtonFill"
        Me.ToolStripButtonFill.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonFill.Text = "Color Fill"
        '
        'ToolStripColorSeparator
        '
        Me.ToolStripColorSeparator.Name = "ToolStripColorSeparator"
        Me.ToolStripColorSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonPlus
        '
        Me.ToolStripButtonPlus.CheckOnClick = True
        Me.ToolStripButtonPlus.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonPlus.Image = CType(resources.GetObject("ToolStripButtonPlus.Image"), System.Drawing.Image)
        Me.ToolStripButtonPlus.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolStripButtonPlus.Name = "ToolStripButtonPlus"
        Me.ToolStripButtonPlus.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonPlus.Tag = "-"
        Me.ToolStripButtonPlus.Text = "-"
        Me.ToolStripButtonPlus.ToolTipText = "Turn on Plus Colors"
        '
        'ToolStripLabelBarColor
        '
        Me.ToolStripLabelBarColor.Name = "ToolStripLabelBarColor"
        Me.ToolStripLabelBarColor.Size = New System.Drawing.Size(70, 22)
        Me.ToolStripLabelBarColor.Text = "Inside Color"
        '
        'ToolStripButtonBarColor
        '
        Me.ToolStripButtonBarColor.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonBarColor.Image = CType(resources.GetObject("ToolStripButtonBarColor.Image"), System.Drawing.Image)
        Me.ToolStripButtonBarColor.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonBarColor.Name = "ToolStripButtonBarColor"
        Me.ToolStripButtonBarColor.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonBarColor.ToolTipText = "Inside Color"
        '
        'ToolStripLabelOutColor
        '
        Me.ToolStripLabelOutColor.Name = "ToolStripLabelOutColor"
        Me.ToolStripLabelOutColor.Size = New System.Drawing.Size(69, 22)
        Me.ToolStripLabelOutColor.Text = "Outer Color"
        '
        'ToolStripButtonOutColor
        '
        Me.ToolStripButtonOutColor.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonOutColor.Image = CType(resources.GetObject("ToolStripButtonOutColor.Image"), System.Drawing.Image)
        Me.ToolStripButtonOutColor.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonOutColor.Name = "ToolStripButtonOutColor"
        Me.ToolStripButtonOutColor.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonOutColor.ToolTipText = "Outer Color"
        '
        'ToolStripLabelDotColor
        '
        Me.ToolStripLabelDotColor.Name = "ToolStripLabelDotColor"
        Me.ToolStripLabelDotColor.Size = New System.Drawing.Size(58, 22)
        Me.ToolStripLabelDotColor.Text = "Dot Color"
        '
        'ToolStripButtonDotColor
        '
        Me.ToolStripButtonDotColor.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonDotColor.Image = CType(resources.GetObject("ToolStripButtonDotColor.Image"), System.Drawing.Image)
        Me.ToolStripButtonDotColor.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDotColor.Name = "ToolStripButtonDotColor"
        Me.ToolStripButtonDotColor.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonDotColor.ToolTipText = "Dot Color"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonEmulate
        '
        Me.ToolStripButtonEmulate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonEmulate.Image = Global.PacmanConstructionSet.My.Resources.Resources.FormRunHS
        Me.ToolStripButtonEmulate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonEmulate.Name = "ToolStripButtonEmulate"
        Me.ToolStripButtonEmulate.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonEmulate.Text = "Play"
        Me.ToolStripButtonEmulate.Visible = False
        '
        'ToolStripButtonEditor
        '
        Me.ToolStripButtonEditor.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonEditor.Image = Global.PacmanConstructionSet.My.Resources.Resources.Notepad
        Me.ToolStripButtonEditor.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonEditor.Name = "ToolStripButtonEditor"
        Me.ToolStripButtonEditor.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonEditor.Text = "ToolStripButton1"
        Me.ToolStripButtonEditor.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabelROM, Me.ToolStripStatusLabelResult, Me.ProgressBar1, Me.ToolStripStatusLabelMode})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 434)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(864, 22)
        Me.StatusStrip1.TabIndex = 6
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabelROM
        '
        Me.ToolStripStatusLabelROM.Name = "ToolStripStatusLabelROM"
        Me.ToolStripStatusLabelROM.Size = New System.Drawing.Size(93, 17)
        Me.ToolStripStatusLabelROM.Text = "No Rom Loaded"
        '
        'ToolStripStatusLabelResult
        '
        Me.ToolStripStatusLabelResult.Name = "ToolStripStatusLabelResult"
        Me.ToolStripStatusLabelResult.Size = New System.Drawing.Size(50, 17)
        Me.ToolStripStatusLabelResult.Text = "Loading"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(100, 16)
        Me.ProgressBar1.Visible = False
        '
        'ToolStripStatusLabelMode
        '
        Me.ToolStripStatusLabelMode.DoubleClickEnabled = True
        Me.ToolStripStatusLabelMode.Name = "ToolStripStatusLabelMode"
        Me.ToolStripStatusLabelMode.Size = New System.Drawing.Size(706, 17)
        Me.ToolStripStatusLabelMode.Spring = True
        Me.ToolStripStatusLabelMode.Text = "Select Mode"
        Me.ToolStripStatusLabelMode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "ReflectOn")
        Me.ImageList1.Images.SetKeyName(1, "ReflectOff")
        Me.ImageList1.Images.SetKeyName(2, "NormalGhost")
        Me.ImageList1.Images.SetKeyName(3, "PlusGhost")
        Me.ImageList1.Images.SetKeyName(4, "Grid")
        Me.ImageList1.Images.SetKeyName(5, "Notepad")
        Me.ImageList1.Images.SetKeyName(6, "Run")
        Me.ImageList1.Images.SetKeyName(7, "GreenFlag")
        Me.ImageList1.Images.SetKeyName(8, "RedFlag")
        Me.ImageList1.Images.SetKeyName(9, "Fruit")
        '
        'tabGraphics
        '
        Me.tabGraphics.AutoScroll = True
        Me.tabGraphics.Controls.Add(Me.GroupBox6)
        Me.tabGraphics.Controls.Add(Me.btnPrevious)
        Me.tabGraphics.Controls.Add(Me.btnNext)
        Me.tabGraphics.Controls.Add(Me.GroupBox3)
        Me.tabGraphics.Controls.Add(Me.GroupBox2)
        Me.tabGraphics.Controls.Add(Me.GroupBox1)
        Me.tabGraphics.Controls.Add(Me.cbSprite)
        Me.tabGraphics.Controls.Add(Me.tbSprite)
        Me.tabGraphics.Controls.Add(Me.lblBank)
        Me.tabGraphics.Controls.Add(Me.cbBank)
        Me.tabGraphics.Controls.Add(Me.Label1)
        Me.tabGraphics.Controls.Add(Me.dgvSprite)
        Me.tabGraphics.Location = New System.Drawing.Point(4, 25)
        Me.tabGraphics.Name = "tabGraphics"
        Me.tabGraphics.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGraphics.Size = New System.Drawing.Size(858, 350)
        Me.tabGraphics.TabIndex = 1
        Me.tabGraphics.Text = "Graphics"
        Me.tabGraphics.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.llFruit)
        Me.GroupBox6.Controls.Add(Me.llIntermission)
        Me.GroupBox6.Controls.Add(Me.llDeath)
        Me.GroupBox6.Controls.Add(Me.llGhost)
        Me.GroupBox6.Controls.Add(Me.llPlayer)
        Me.GroupBox6.Controls.Add(Me.llMazeParts)
        Me.GroupBox6.Controls.Add(Me.llEnergyDots)
        Me.GroupBox6.Controls.Add(Me.llDots)
        Me.GroupBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(382, 224)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(388, 116)
        Me.GroupBox6.TabIndex = 22
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Quick links - Click to jump to sprite location"
        '
        'llFruit
        '
        Me.llFruit.AutoSize = True
        Me.llFruit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llFruit.Location = New System.Drawing.Point(147, 22)
        Me.llFruit.Name = "llFruit"
        Me.llFruit.Size = New System.Drawing.Size(72, 13)
        Me.llFruit.TabIndex = 7
        Me.llFruit.TabStop = True
        Me.llFruit.Text = "Jump to Fruits"
        '
        'llIntermission
        '
        Me.llIntermission.AutoSize = True
        Me.llIntermission.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llIntermission.Location = New System.Drawing.Point(147, 58)
        Me.llIntermission.Name = "llIntermission"
        Me.llIntermission.Size = New System.Drawing.Size(147, 13)
        Me.llIntermission.TabIndex = 6
        Me.llIntermission.TabStop = True
        Me.llIntermission.Text = "Jump to Intermission Graphics"
        '
        'llDeath
        '
        Me.llDeath.AutoSize = True
        Me.llDeath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llDeath.Location = New System.Drawing.Point(147, 40)
        Me.llDeath.Name = "llDeath"
        Me.llDeath.Size = New System.Drawing.Size(128, 13)
        Me.llDeath.TabIndex = 5
        Me.llDeath.TabStop = True
        Me.llDeath.Text = "Jump to Death Sequence"
        '
        'llGhost
        '
        Me.llGhost.AutoSize = True
        Me.llGhost.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llGhost.Location = New System.Drawing.Point(16, 76)
        Me.llGhost.Name = "llGhost"
        Me.llGhost.Size = New System.Drawing.Size(120, 13)
        Me.llGhost.TabIndex = 4
        Me.llGhost.TabStop = True
        Me.llGhost.Text = "Jump to Ghost Graphics"
        '
        'llPlayer
        '
        Me.llPlayer.AutoSize = True
        Me.llPlayer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llPlayer.Location = New System.Drawing.Point(16, 58)
        Me.llPlayer.Name = "llPlayer"
        Me.llPlayer.Size = New System.Drawing.Size(121, 13)
        Me.llPlayer.TabIndex = 3
        Me.llPlayer.TabStop = True
        Me.llPlayer.Text = "Jump to Player Graphics"
        '
        'llMazeParts
        '
        Me.llMazeParts.AutoSize = True
        Me.llMazeParts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llMazeParts.Location = New System.Drawing.Point(147, 76)
        Me.llMazeParts.Name = "llMazeParts"
        Me.llMazeParts.Size = New System.Drawing.Size(100, 13)
        Me.llMazeParts.TabIndex = 2
        Me.llMazeParts.TabStop = True
        Me.llMazeParts.Text = "Jump to Maze Parts"
        '
        'llEnergyDots
        '
        Me.llEnergyDots.AutoSize = True
        Me.llEnergyDots.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llEnergyDots.Location = New System.Drawing.Point(16, 40)
        Me.llEnergyDots.Name = "llEnergyDots"
        Me.llEnergyDots.Size = New System.Drawing.Size(105, 13)
        Me.llEnergyDots.TabIndex = 1
        Me.llEnergyDots.TabStop = True
        Me.llEnergyDots.Text = "Jump to Energy Dots"
        '
        'llDots
        '
        Me.llDots.AutoSize = True
        Me.llDots.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llDots.Location = New System.Drawing.Point(16, 22)
        Me.llDots.Name = "llDots"
        Me.llDots.Size = New System.Drawing.Size(69, 13)
        Me.llDots.TabIndex = 0
        Me.llDots.TabStop = True
        Me.llDots.Text = "Jump to Dots"
        '
        'btnPrevious
        '
        Me.btnPrevious.Image = Global.PacmanConstructionSet.My.Resources.Resources.DoubleLeftArrowHS
        Me.btnPrevious.Location = New System.Drawing.Point(5, 261)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(34, 35)
        Me.btnPrevious.TabIndex = 16
        Me.btnPrevious.UseVisualStyleBackColor = True
        '
        'btnNext
        '
        Me.btnNext.Image = Global.PacmanConstructionSet.My.Resources.Resources.DoubleRightArrowHS
        Me.btnNext.Location = New System.Drawing.Point(247, 261)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(34, 35)
        Me.btnNext.TabIndex = 15
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblInstructions)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(376, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(394, 222)
        Me.GroupBox3.TabIndex = 21
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Drawing Instructions"
        '
        'lblInstructions
        '
        Me.lblInstructions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblInstructions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInstructions.Location = New System.Drawing.Point(3, 16)
        Me.lblInstructions.Name = "lblInstructions"
        Me.lblInstructions.Size = New System.Drawing.Size(388, 203)
        Me.lblInstructions.TabIndex = 20
        Me.lblInstructions.Text = "Drawing Instructions"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblMouseLeft)
        Me.GroupBox2.Controls.Add(Me.lblMouseRight)
        Me.GroupBox2.Location = New System.Drawing.Point(280, 57)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(89, 75)
        Me.GroupBox2.TabIndex = 18
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Mouse Colors"
        '
        'lblMouseLeft
        '
        Me.lblMouseLeft.BackColor = System.Drawing.Color.Black
        Me.lblMouseLeft.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMouseLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMouseLeft.ForeColor = System.Drawing.Color.White
        Me.lblMouseLeft.Location = New System.Drawing.Point(15, 19)
        Me.lblMouseLeft.Name = "lblMouseLeft"
        Me.lblMouseLeft.Size = New System.Drawing.Size(33, 34)
        Me.lblMouseLeft.TabIndex = 13
        Me.lblMouseLeft.Text = "L"
        '
        'lblMouseRight
        '
        Me.lblMouseRight.BackColor = System.Drawing.Color.White
        Me.lblMouseRight.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMouseRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMouseRight.Location = New System.Drawing.Point(35, 35)
        Me.lblMouseRight.Name = "lblMouseRight"
        Me.lblMouseRight.Size = New System.Drawing.Size(33, 34)
        Me.lblMouseRight.TabIndex = 14
        Me.lblMouseRight.Text = "R"
        Me.lblMouseRight.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblColor0)
        Me.GroupBox1.Controls.Add(Me.lblColor1)
        Me.GroupBox1.Controls.Add(Me.lblColor2)
        Me.GroupBox1.Controls.Add(Me.lblColor3)
        Me.GroupBox1.Location = New System.Drawing.Point(280, 134)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(89, 213)
        Me.GroupBox1.TabIndex = 17
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Palette Colors"
        '
        'lblColor0
        '
        Me.lblColor0.BackColor = System.Drawing.Color.Black
        Me.lblColor0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor0.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColor0.ForeColor = System.Drawing.Color.White
        Me.lblColor0.Location = New System.Drawing.Point(18, 19)
        Me.lblColor0.Name = "lblColor0"
        Me.lblColor0.Size = New System.Drawing.Size(49, 47)
        Me.lblColor0.TabIndex = 6
        Me.lblColor0.Text = "1"
        Me.lblColor0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblColor1
        '
        Me.lblColor1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblColor1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColor1.Location = New System.Drawing.Point(18, 66)
        Me.lblColor1.Name = "lblColor1"
        Me.lblColor1.Size = New System.Drawing.Size(49, 47)
        Me.lblColor1.TabIndex = 7
        Me.lblColor1.Text = "2"
        Me.lblColor1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblColor2
        '
        Me.lblColor2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblColor2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColor2.Location = New System.Drawing.Point(18, 113)
        Me.lblColor2.Name = "lblColor2"
        Me.lblColor2.Size = New System.Drawing.Size(49, 47)
        Me.lblColor2.TabIndex = 8
        Me.lblColor2.Text = "3"
        Me.lblColor2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblColor3
        '
        Me.lblColor3.BackColor = System.Drawing.Color.Yellow
        Me.lblColor3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColor3.Location = New System.Drawing.Point(18, 160)
        Me.lblColor3.Name = "lblColor3"
        Me.lblColor3.Size = New System.Drawing.Size(49, 47)
        Me.lblColor3.TabIndex = 9
        Me.lblColor3.Text = "4"
        Me.lblColor3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cbSprite
        '
        Me.cbSprite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSprite.FormattingEnabled = True
        Me.cbSprite.Location = New System.Drawing.Point(313, 33)
        Me.cbSprite.Name = "cbSprite"
        Me.cbSprite.Size = New System.Drawing.Size(44, 21)
        Me.cbSprite.TabIndex = 4
        '
        'tbSprite
        '
        Me.tbSprite.AutoSize = False
        Me.tbSprite.Location = New System.Drawing.Point(31, 263)
        Me.tbSprite.Maximum = 128
        Me.tbSprite.Name = "tbSprite"
        Me.tbSprite.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tbSprite.RightToLeftLayout = True
        Me.tbSprite.Size = New System.Drawing.Size(224, 33)
        Me.tbSprite.TabIndex = 12
        Me.tbSprite.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        '
        'lblBank
        '
        Me.lblBank.AutoSize = True
        Me.lblBank.Location = New System.Drawing.Point(277, 10)
        Me.lblBank.Name = "lblBank"
        Me.lblBank.Size = New System.Drawing.Size(32, 13)
        Me.lblBank.TabIndex = 11
        Me.lblBank.Text = "Bank"
        '
        'cbBank
        '
        Me.cbBank.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBank.FormattingEnabled = True
        Me.cbBank.Location = New System.Drawing.Point(313, 6)
        Me.cbBank.Name = "cbBank"
        Me.cbBank.Size = New System.Drawing.Size(44, 21)
        Me.cbBank.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(276, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Tile"
        '
        'dgvSprite
        '
        Me.dgvSprite.AllowDrop = True
        Me.dgvSprite.AllowUserToAddRows = False
        Me.dgvSprite.AllowUserToDeleteRows = False
        Me.dgvSprite.AllowUserToResizeColumns = False
        Me.dgvSprite.AllowUserToResizeRows = False
        Me.dgvSprite.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSprite.ContextMenuStrip = Me.cmsMaze
        Me.dgvSprite.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvSprite.Location = New System.Drawing.Point(3, 5)
        Me.dgvSprite.Name = "dgvSprite"
        Me.dgvSprite.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.dgvSprite.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvSprite.Size = New System.Drawing.Size(259, 253)
        Me.dgvSprite.TabIndex = 3
        '
        'cmsMaze
        '
        Me.cmsMaze.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemAddDotRegion, Me.ToolStripMenuItemRemoveDotRegion, Me.ToolStripSeparator5, Me.ToolStripMenuItemAddMazeSelected, Me.ToolStripMenuItemClearMazeSelected, Me.ToolStripSeparator4, Me.ToolStripMenuItemRefreshDGV, Me.ToolStripMenuItemRefresh, Me.ToolStripSeparator10, Me.CutToolStripMenuItem, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem, Me.DeleteToolStripMenuItem, Me.ToolStripSeparator18, Me.CopyEntireLevelToolStripMenuItem, Me.PasteEntireLevelToolStripMenuItem})
        Me.cmsMaze.Name = "cmsMaze"
        Me.cmsMaze.Size = New System.Drawing.Size(180, 292)
        '
        'ToolStripMenuItemAddDotRegion
        '
        Me.ToolStripMenuItemAddDotRegion.Name = "ToolStripMenuItemAddDotRegion"
        Me.ToolStripMenuItemAddDotRegion.Size = New System.Drawing.Size(179, 22)
        Me.ToolStripMenuItemAddDotRegion.Text = "Add Dots Selected"
        '
        'ToolStripMenuItemRemoveDotRegion
        '
        Me.ToolStripMenuItemRemoveDotRegion.Name = "ToolStripMenuItemRemoveDotRegion"
        Me.ToolStripMenuItemRemoveDotRegion.Size = New System.Drawing.Size(179, 22)
        Me.ToolStripMenuItemRemoveDotRegion.Text = "Clear Dots Selected"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(176, 6)
        '
        'ToolStripMenuItemAddMazeSelected
        '
        Me.ToolStripMenuItemAddMazeSelected.Name = "ToolStripMenuItemAddMazeSelected"
        Me.ToolStripMenuItemAddMazeSelected.Size = New System.Drawing.Size(179, 22)
        Me.ToolStripMenuItemAddMazeSelected.Text = "Add Maze Selected"
        '
        'ToolStripMenuItemClearMazeSelected
        '
        Me.ToolStripMenuItemClearMazeSelected.Name = "ToolStripMenuItemClearMazeSelected"
        Me.ToolStripMenuItemClearMazeSelected.Size = New System.Drawing.Size(179, 22)
        Me.ToolStripMenuItemClearMazeSelected.Text = "Clear Maze Selected"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(176, 6)
        '
        'ToolStripMenuItemRefreshDGV
        '
        Me.ToolStripMenuItemRefreshDGV.Image = Global.PacmanConstructionSet.My.Resources.Resources.RefreshDocViewHS_White
        Me.ToolStripMenuItemRefreshDGV.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripMenuItemRefreshDGV.Name = "ToolStripMenuItemRefreshDGV"
        Me.ToolStripMenuItemRefreshDGV.Size = New System.Drawing.Size(179, 22)
        Me.ToolStripMenuItemRefreshDGV.Text = "Refresh"
        '
        'ToolStripMenuItemRefresh
        '
        Me.ToolStripMenuItemRefresh.Image = Global.PacmanConstructionSet.My.Resources.Resources.Upload
        Me.ToolStripMenuItemRefresh.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripMenuItemRefresh.Name = "ToolStripMenuItemRefresh"
        Me.ToolStripMenuItemRefresh.Size = New System.Drawing.Size(179, 22)
        Me.ToolStripMenuItemRefresh.Text = "Reload from Disk"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(176, 6)
        '
        'CutToolStripMenuItem
        '
        Me.CutToolStripMenuItem.Image = Global.PacmanConstructionSet.My.Resources.Resources.CutHS
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        Me.CutToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.CutToolStripMenuItem.Text = "Cut"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Image = Global.PacmanConstructionSet.My.Resources.Resources.CopyHS
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Enabled = False
        Me.PasteToolStripMenuItem.Image = Global.PacmanConstructionSet.My.Resources.Resources.PasteHS
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.PasteToolStripMenuItem.Text = "Paste"
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Image = Global.PacmanConstructionSet.My.Resources.Resources.DeleteHS
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(176, 6)
        '
        'CopyEntireLevelToolStripMenuItem
        '
        Me.CopyEntireLevelToolStripMenuItem.Name = "CopyEntireLevelToolStripMenuItem"
        Me.CopyEntireLevelToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.CopyEntireLevelToolStripMenuItem.Text = "Copy Entire Level"
        '
        'PasteEntireLevelToolStripMenuItem
        '
        Me.PasteEntireLevelToolStripMenuItem.Enabled = False
        Me.PasteEntireLevelToolStripMenuItem.Name = "PasteEntireLevelToolStripMenuItem"
        Me.PasteEntireLevelToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.PasteEntireLevelToolStripMenuItem.Text = "Paste Entire Level"
        '
        'tabMaze
        '
        Me.tabMaze.AutoScroll = True
        Me.tabMaze.Controls.Add(Me.dgvMaze)
        Me.tabMaze.Location = New System.Drawing.Point(4, 25)
        Me.tabMaze.Name = "tabMaze"
        Me.tabMaze.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMaze.Size = New System.Drawing.Size(858, 350)
        Me.tabMaze.TabIndex = 0
        Me.tabMaze.Text = "Maze"
        Me.tabMaze.UseVisualStyleBackColor = True
        '
        'dgvMaze
        '
        Me.dgvMaze.AllowDrop = True
        Me.dgvMaze.AllowUserToAddRows = False
        Me.dgvMaze.AllowUserToDeleteRows = False
        Me.dgvMaze.AllowUserToResizeColumns = False
        Me.dgvMaze.AllowUserToResizeRows = False
        Me.dgvMaze.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMaze.ContextMenuStrip = Me.cmsMaze
        Me.dgvMaze.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvMaze.Location = New System.Drawing.Point(1, 3)
        Me.dgvMaze.Name = "dgvMaze"
        Me.dgvMaze.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.dgvMaze.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvMaze.Size = New System.Drawing.Size(853, 341)
        Me.dgvMaze.TabIndex = 2
        '
        'TabControl1
        '
        Me.TabControl1.AllowDrop = True
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl1.Controls.Add(Me.tabMaze)
        Me.TabControl1.Controls.Add(Me.tabGraphics)
        Me.TabControl1.Controls.Add(Me.TabText)
        Me.TabControl1.Controls.Add(Me.TabTitle)
        Me.TabControl1.Location = New System.Drawing.Point(0, 52)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(866, 379)
        Me.TabControl1.TabIndex = 5
        '
        'TabText
        '
        Me.TabText.Controls.Add(Me.btnGoto)
        Me.TabText.Controls.Add(Me.btnFindNext)
        Me.TabText.Controls.Add(Me.txtSearch)
        Me.TabText.Controls.Add(Me.Label5)
        Me.TabText.Controls.Add(Me.dgvText)
        Me.TabText.Controls.Add(Me.btnFind)
        Me.TabText.Location = New System.Drawing.Point(4, 25)
        Me.TabText.Name = "TabText"
        Me.TabText.Padding = New System.Windows.Forms.Padding(3)
        Me.TabText.Size = New System.Drawing.Size(858, 350)
        Me.TabText.TabIndex = 2
        Me.TabText.Text = "Text"
        Me.TabText.UseVisualStyleBackColor = True
        '
        'btnGoto
        '
        Me.btnGoto.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnGoto.Image = Global.PacmanConstructionSet.My.Resources.Resources.DoubleRightArrowHS
        Me.btnGoto.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGoto.Location = New System.Drawing.Point(345, 7)
        Me.btnGoto.Name = "btnGoto"
        Me.btnGoto.Size = New System.Drawing.Size(28, 23)
        Me.btnGoto.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.btnGoto, "Goto")
        Me.btnGoto.UseVisualStyleBackColor = True
        '
        'btnFindNext
        '
        Me.btnFindNext.Location = New System.Drawing.Point(401, 7)
        Me.btnFindNext.Name = "btnFindNext"
        Me.btnFindNext.Size = New System.Drawing.Size(62, 23)
        Me.btnFindNext.TabIndex = 3
        Me.btnFindNext.Text = "Find Next"
        Me.ToolTip1.SetToolTip(Me.btnFindNext, "Find Next")
        Me.btnFindNext.UseVisualStyleBackColor = True
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(73, 9)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(266, 20)
        Me.txtSearch.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(69, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Search Field:"
        '
        'dgvText
        '
        Me.dgvText.AllowDrop = True
        Me.dgvText.AllowUserToAddRows = False
        Me.dgvText.AllowUserToDeleteRows = False
        Me.dgvText.AllowUserToResizeColumns = False
        Me.dgvText.AllowUserToResizeRows = False
        Me.dgvText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dgvText.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvText.ContextMenuStrip = Me.cmsText
        Me.dgvText.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvText.Location = New System.Drawing.Point(3, 35)
        Me.dgvText.Name = "dgvText"
        Me.dgvText.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvText.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.dgvText.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvText.Size = New System.Drawing.Size(460, 312)
        Me.dgvText.TabIndex = 4
        '
        'cmsText
        '
        Me.cmsText.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemTextCut, Me.ToolStripMenuItemTextCopy, Me.ToolStripMenuItemTextPaste, Me.ToolStripMenuItemTextDelete, Me.ToolStripSeparator16, Me.GotoToolStripMenuItem})
        Me.cmsText.Name = "cmsText"
        Me.cmsText.Size = New System.Drawing.Size(143, 120)
        '
        'ToolStripMenuItemTextCut
        '
        Me.ToolStripMenuItemTextCut.Image = Global.PacmanConstructionSet.My.Resources.Resources.CutHS
        Me.ToolStripMenuItemTextCut.Name = "ToolStripMenuItemTextCut"
        Me.ToolStripMenuItemTextCut.Size = New System.Drawing.Size(142, 22)
        Me.ToolStripMenuItemTextCut.Text = "Cut"
        '
        'ToolStripMenuItemTextCopy
        '
        Me.ToolStripMenuItemTextCopy.Image = Global.PacmanConstructionSet.My.Resources.Resources.CopyHS
        Me.ToolStripMenuItemTextCopy.Name = "ToolStripMenuItemTextCopy"
        Me.ToolStripMenuItemTextCopy.Size = New System.Drawing.Size(142, 22)
        Me.ToolStripMenuItemTextCopy.Text = "Copy"
        '
        'ToolStripMenuItemTextPaste
        '
        Me.ToolStripMenuItemTextPaste.Image = Global.PacmanConstructionSet.My.Resources.Resources.PasteHS
        Me.ToolStripMenuItemTextPaste.Name = "ToolStripMenuItemTextPaste"
        Me.ToolStripMenuItemTextPaste.Size = New System.Drawing.Size(142, 22)
        Me.ToolStripMenuItemTextPaste.Text = "Paste"
        '
        'ToolStripMenuItemTextDelete
        '
        Me.ToolStripMenuItemTextDelete.Image = Global.PacmanConstructionSet.My.Resources.Resources.DeleteHS
        Me.ToolStripMenuItemTextDelete.Name = "ToolStripMenuItemTextDelete"
        Me.ToolStripMenuItemTextDelete.Size = New System.Drawing.Size(142, 22)
        Me.ToolStripMenuItemTextDelete.Text = "Delete"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(139, 6)
        '
        'GotoToolStripMenuItem
        '
        Me.GotoToolStripMenuItem.Image = Global.PacmanConstructionSet.My.Resources.Resources.DoubleRightArrowHS
        Me.GotoToolStripMenuItem.Name = "GotoToolStripMenuItem"
        Me.GotoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
        Me.GotoToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.GotoToolStripMenuItem.Text = "Goto"
        '
        'btnFind
        '
        Me.btnFind.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnFind.Image = CType(resources.GetObject("btnFind.Image"), System.Drawing.Image)
        Me.btnFind.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFind.Location = New System.Drawing.Point(373, 7)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(27, 23)
        Me.btnFind.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.btnFind, "Find")
        Me.btnFind.UseVisualStyleBackColor = True
        '
        'TabTitle
        '
        Me.TabTitle.Controls.Add(Me.lblWarning)
        Me.TabTitle.Controls.Add(Me.GroupBox4)
        Me.TabTitle.Controls.Add(Me.GroupBox5)
        Me.TabTitle.Controls.Add(Me.dgvTitle)
        Me.TabTitle.Location = New System.Drawing.Point(4, 25)
        Me.TabTitle.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.TabTitle.Name = "TabTitle"
        Me.TabTitle.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.TabTitle.Size = New System.Drawing.Size(858, 350)
        Me.TabTitle.TabIndex = 3
        Me.TabTitle.Text = "Title"
        Me.TabTitle.UseVisualStyleBackColor = True
        '
        'lblWarning
        '
        Me.lblWarning.AutoSize = True
        Me.lblWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarning.ForeColor = System.Drawing.Color.Red
        Me.lblWarning.Location = New System.Drawing.Point(368, 30)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(232, 16)
        Me.lblWarning.TabIndex = 21
        Me.lblWarning.Text = "Area in white cannot be modified"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lblTitleMouseLeft)
        Me.GroupBox4.Controls.Add(Me.lblTitleMouseRight)
        Me.GroupBox4.Location = New System.Drawing.Point(5, -2)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(88, 66)
        Me.GroupBox4.TabIndex = 20
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Mouse Colors"
        '
        'lblTitleMouseLeft
        '
        Me.lblTitleMouseLeft.BackColor = System.Drawing.Color.Black
        Me.lblTitleMouseLeft.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTitleMouseLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitleMouseLeft.ForeColor = System.Drawing.Color.White
        Me.lblTitleMouseLeft.Location = New System.Drawing.Point(15, 14)
        Me.lblTitleMouseLeft.Name = "lblTitleMouseLeft"
        Me.lblTitleMouseLeft.Size = New System.Drawing.Size(33, 34)
        Me.lblTitleMouseLeft.TabIndex = 13
        Me.lblTitleMouseLeft.Text = "L"
        '
        'lblTitleMouseRight
        '
        Me.lblTitleMouseRight.BackColor = System.Drawing.Color.White
        Me.lblTitleMouseRight.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTitleMouseRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitleMouseRight.Location = New System.Drawing.Point(35, 27)
        Me.lblTitleMouseRight.Name = "lblTitleMouseRight"
        Me.lblTitleMouseRight.Size = New System.Drawing.Size(33, 34)
        Me.lblTitleMouseRight.TabIndex = 14
        Me.lblTitleMouseRight.Text = "R"
        Me.lblTitleMouseRight.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.lblTitleColor0)
        Me.GroupBox5.Controls.Add(Me.lblTitleColor1)
        Me.GroupBox5.Controls.Add(Me.lblTitleColor2)
        Me.GroupBox5.Controls.Add(Me.lblTitleColor3)
        Me.GroupBox5.Location = New System.Drawing.Point(100, -2)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(233, 66)
        Me.GroupBox5.TabIndex = 19
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Palette Colors"
        '
        'lblTitleColor0
        '
        Me.lblTitleColor0.BackColor = System.Drawing.Color.Black
        Me.lblTitleColor0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTitleColor0.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitleColor0.ForeColor = System.Drawing.Color.White
        Me.lblTitleColor0.Location = New System.Drawing.Point(18, 14)
        Me.lblTitleColor0.Name = "lblTitleColor0"
        Me.lblTitleColor0.Size = New System.Drawing.Size(49, 47)
        Me.lblTitleColor0.TabIndex = 6
        Me.lblTitleColor0.Text = "1"
        Me.lblTitleColor0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitleColor1
        '
        Me.lblTitleColor1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTitleColor1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTitleColor1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitleColor1.Location = New System.Drawing.Point(69, 14)
        Me.lblTitleColor1.Name = "lblTitleColor1"
        Me.lblTitleColor1.Size = New System.Drawing.Size(49, 47)
        Me.lblTitleColor1.TabIndex = 7
        Me.lblTitleColor1.Text = "2"
        Me.lblTitleColor1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitleColor2
        '
        Me.lblTitleColor2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTitleColor2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTitleColor2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitleColor2.Location = New System.Drawing.Point(120, 14)
        Me.lblTitleColor2.Name = "lblTitleColor2"
        Me.lblTitleColor2.Size = New System.Drawing.Size(49, 47)
        Me.lblTitleColor2.TabIndex = 8
        Me.lblTitleColor2.Text = "3"
        Me.lblTitleColor2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitleColor3
        '
        Me.lblTitleColor3.BackColor = System.Drawing.Color.Yellow
        Me.lblTitleColor3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTitleColor3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitleColor3.Location = New System.Drawing.Point(171, 14)
        Me.lblTitleColor3.Name = "lblTitleColor3"
        Me.lblTitleColor3.Size = New System.Drawing.Size(49, 47)
        Me.lblTitleColor3.TabIndex = 9
        Me.lblTitleColor3.Text = "4"
        Me.lblTitleColor3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dgvTitle
        '
        Me.dgvTitle.AllowDrop = True
        Me.dgvTitle.AllowUserToAddRows = False
        Me.dgvTitle.AllowUserToDeleteRows = False
        Me.dgvTitle.AllowUserToResizeColumns = False
        Me.dgvTitle.AllowUserToResizeRows = False
        Me.dgvTitle.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTitle.ContextMenuStrip = Me.cmsMaze
        Me.dgvTitle.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvTitle.Location = New System.Drawing.Point(0, 65)
        Me.dgvTitle.Name = "dgvTitle"
        Me.dgvTitle.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.dgvTitle.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvTitle.Size = New System.Drawing.Size(404, 181)
        Me.dgvTitle.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(627, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 47)
        Me.Label2.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(578, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 47)
        Me.Label3.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Sprite Number"
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(78, 41)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(56, 21)
        Me.ComboBox1.TabIndex = 4
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowDrop = True
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeColumns = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.ContextMenuStrip = Me.cmsMaze
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DataGridView1.Location = New System.Drawing.Point(140, 41)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DataGridView1.Size = New System.Drawing.Size(394, 253)
        Me.DataGridView1.TabIndex = 3
        '
        'frmMain
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(864, 456)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.Text = "Pacman Construction Set"
        Me.TransparencyKey = System.Drawing.Color.Fuchsia
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.tabGraphics.ResumeLayout(False)
        Me.tabGraphics.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.tbSprite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvSprite, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsMaze.ResumeLayout(False)
        Me.tabMaze.ResumeLayout(False)
        CType(Me.dgvMaze, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabText.ResumeLayout(False)
        Me.TabText.PerformLayout()
        CType(Me.dgvText, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsText.ResumeLayout(False)
        Me.TabTitle.ResumeLayout(False)
        Me.TabTitle.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.dgvTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
