<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolStripMenuItemExportAllLevels As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripcbLives As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MazeOrderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetGameColorsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButtonFill As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItemSnapshot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents llEnergyDots As System.Windows.Forms.LinkLabel
    Friend WithEvents llDots As System.Windows.Forms.LinkLabel
    Friend WithEvents llPlayer As System.Windows.Forms.LinkLabel
    Friend WithEvents llMazeParts As System.Windows.Forms.LinkLabel
    Friend WithEvents llIntermission As System.Windows.Forms.LinkLabel
    Friend WithEvents llDeath As System.Windows.Forms.LinkLabel
    Friend WithEvents llGhost As System.Windows.Forms.LinkLabel
    Friend WithEvents llFruit As System.Windows.Forms.LinkLabel
    Friend WithEvents GetHeaderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CrazyOttoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PacmanCollectionPokeyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JrPacmanPALToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    'Dot and level info

    'Text info

    'Title info

    'color fill info
    ''' <summary>
    ''' The graphics and title areas each have their own fill flag, so turning fill on for one does
    ''' not change the other.
    ''' </summary>
    Private titlecolorfillstate As Boolean

    Private dgvf As Font 'stores the dgv font so it doesn't have to be re-created

    'vars for searching text

    ''' <summary>
    ''' Kept next to the search string so a find-next can carry on from the last search rather than
    ''' starting over.
    ''' </summary>
    Private searchcurrentloc As Boolean


    Private boolundoredo As Boolean 'used to prevent complex undo/redo operations
    ' such as loading data from disk into structures repeatedly

End Class
