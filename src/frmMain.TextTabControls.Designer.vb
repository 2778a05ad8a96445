Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblColor2 As System.Windows.Forms.Label
    Friend WithEvents lblColor1 As System.Windows.Forms.Label
    Friend WithEvents lblColor0 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents lblBank As System.Windows.Forms.Label
    Friend WithEvents cbBank As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents tbSprite As System.Windows.Forms.TrackBar
    Friend WithEvents lblMouseRight As System.Windows.Forms.Label
    Friend WithEvents lblMouseLeft As System.Windows.Forms.Label
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblInstructions As System.Windows.Forms.Label
    Friend WithEvents ToolStripButtonExpertMode As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabText As System.Windows.Forms.TabPage
    Friend WithEvents dgvText As System.Windows.Forms.DataGridView
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnFindNext As System.Windows.Forms.Button
    Friend WithEvents btnFind As System.Windows.Forms.Button
    Friend WithEvents cmsText As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemTextCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemTextCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemTextPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemTextDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemToggleGridlines As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewToolStripMenuItemHeadings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DownloadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PacmanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PacmanCollectionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MsPacmanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MsPacmanArcadeHackToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JrPacmanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PacmanFastToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MsPacmanFastToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MsPacAttackToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HanglyManToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
