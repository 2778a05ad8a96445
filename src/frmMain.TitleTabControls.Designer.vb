Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents DiscussOnlineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DualPacmanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UltraPacmanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PacmanPlusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PacPoluxToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PacNestorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportAllLevelsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportLevelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPartFileCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabTitle As System.Windows.Forms.TabPage
    Friend WithEvents dgvTitle As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lblTitleMouseLeft As System.Windows.Forms.Label
    Friend WithEvents lblTitleMouseRight As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents lblTitleColor0 As System.Windows.Forms.Label
    Friend WithEvents lblTitleColor1 As System.Windows.Forms.Label
    Friend WithEvents lblTitleColor2 As System.Windows.Forms.Label
    Friend WithEvents lblTitleColor3 As System.Windows.Forms.Label
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents ExportSpriteDataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExportTitleDataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GotoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnGoto As System.Windows.Forms.Button
    Friend WithEvents VerticalFlipToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HorizontalFlipToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FruitLocationsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ToolStripMenuItemMakeFast As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemImportLevel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemExportLevel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CopyEntireLevelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteEntireLevelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
