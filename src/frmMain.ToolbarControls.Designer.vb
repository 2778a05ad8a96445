Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripMenuItemDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemAddDotRegion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemRemoveDotRegion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemAddMazeSelected As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemClearMazeSelected As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemUndo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemRedo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripStatusLabelResult As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripButtonSelect As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonMazeMode As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonDotMode As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripStatusLabelMode As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripColorSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItemReload As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButtonPlus As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabelBarColor As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripButtonBarColor As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabelOutColor As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripButtonOutColor As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabelDotColor As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripButtonDotColor As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemRefreshDGV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RefreshToolStripMenuRefreshDGV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemHOM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SetHackoMaticToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButtonEditor As System.Windows.Forms.ToolStripButton
    Friend WithEvents dgvSprite As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As Label
    Friend WithEvents cbSprite As ComboBox
    Friend WithEvents lblColor3 As Label
End Class
