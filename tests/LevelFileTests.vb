''' <summary>
''' Generated code, level files, whole-level copy and paste, and the snapshot.
''' </summary>
Public Class LevelFileTests

    ''' <summary>
    ''' Returns a level's 186 bytes as BIN holds them from LevelLoc(n): 62 wall bytes (31 rows of
    ''' 2), then 124 dot bytes (31 rows of 4). Level 4 (index 3) therefore starts at &amp;H300 + 3 *
    ''' 186 = &amp;H52E.
    ''' </summary>
    Private Shared Function Level(ByVal n As Integer) As Byte()
        Return Globals.BIN.Skip(RomBuilder.LevelLoc(n)).Take(186).ToArray
    End Function

    <Fact>
    Public Sub GeneratedCodeOfALevelAllLevelsAndTheTitle()
        Dim rom As String = RomBuilder.MakeRom(ROMS.Pacplus)
        Dim f As frmMain = RomTests.Load(rom)
        ' The exports are written beside the ROM and named after its path without the extension,
        ' such as game_maze_1.txt.
        Dim stem As String = Path.ChangeExtension(rom, Nothing)
        Ui.Run(Sub()
                   f.ExportLevelToolStripMenuItem.PerformClick()
                   f.ExportAllLevelsToolStripMenuItem.PerformClick()
                   f.ExportTitleDataToolStripMenuItem.PerformClick()
               End Sub)
        Dim maze() As String = File.ReadAllLines(stem & "_maze_1.txt")
        Assert.Equal(";Maze 1", maze(0))
        ' The 62 wall bytes from &H300 end at &H300 + 61 = &H33D, and the dots' 124 bytes then run
        ' from &H33E to &H3B9.
        Assert.Equal(";Export Range: $0300 to $033D", maze(1))
        ' Each .byte line holds 16 bytes as $XX, so the first data line is the first 16 wall bytes
        ' of level 1.
        Assert.Equal("         .byte     " & String.Join(",", Level(0).Take(16).Select(Function(b) "$" & b.ToString("X2"))), maze(2))
        Assert.Equal(";Dots 1", maze(7))
        Assert.Equal(";Export Range: $033E to $03B9", maze(8))
        Assert.Equal(";Energy Dots", maze(18))
        ' This first line covers rows 0 to 3 of the energy table at 4 bytes a row. MakeData's
        ' energy dots at row 3, columns 2 and 26, fall in bytes 12 and 15. Both set &H20, because
        ' 2 Mod 8 and 26 Mod 8 both give &H80 >> 2.
        Assert.Equal("         .byte     $00,$00,$00,$00,$00,$00,$00,$00,$00,$00,$00,$00,$20,$00,$00,$20", maze(20))
        Dim all As String = File.ReadAllText(stem & "_maze_All.txt")
        ' Level 4 (index 3) begins at &H52E, and its walls end 61 bytes on at &H56B.
        Assert.Contains(";Maze 4" & vbCrLf & ";Export Range: $052E to $056B", all)
        ' Each removed ";Energy Dots" shortens the text by 12 characters, so the shared energy
        ' table appears exactly once in the all-levels file.
        Assert.Equal(1, (all.Length - all.Replace(";Energy Dots", "").Length) \ 12)
        Dim title() As String = File.ReadAllLines(stem & "_title.txt")
        Assert.Equal(";Export Range: $5880 to $59B1", title(1))
        Assert.Equal(22, title.Length)
        ' The Jr. title grid reads bytes on both sides of its start; the export holds all of them.
        f = RomTests.Load(RomBuilder.MakeRom(ROMList.JR))
        ' Collects the address in every title cell's cCell, so the expected range runs from their
        ' minimum to their maximum.
        Dim read As New List(Of Integer)
        Ui.Run(Sub()
                   For Each row As DataGridViewRow In f.dgvTitle.Rows
                       read.AddRange(row.Cells.Cast(Of DataGridViewCell).Select(Function(c) CInt(CType(c.Tag, cCell).Value)))
                   Next
                   f.ExportTitleDataToolStripMenuItem.PerformClick()
               End Sub)
        ' The second ROM's path is not kept, so the stem of the title export comes from
        ' Globals.FILENAME instead.
        Assert.Equal(";Export Range: $" & read.Min.ToString("X4") & " to $" & read.Max.ToString("X4"), File.ReadAllLines(Path.ChangeExtension(Globals.FILENAME, Nothing) & "_title.txt")(1))
    End Sub

    <Fact>
    Public Sub ALevelFileExportedFromLevel1AndImportedIntoLevel2MakesThemEqualAndUndoRestores()
        Dim rom As String = RomBuilder.MakeRom(ROMS.Pacplus)
        Dim f As frmMain = RomTests.Load(rom)
        Dim lvl As String = Path.Combine(Path.GetDirectoryName(rom), "one.lvl")
        Ui.Run(Sub()
                   f.TabControl1.SelectedTab = f.tabMaze
                   ' Taken before the import, so that after undo level 2 can be compared with its
                   ' original bytes.
                   Dim level2() As Byte = Level(1)
                   ' Each file dialog is answered from Ui's queue, so the path must be queued
                   ' before the click that opens the dialog.
                   Ui.ChooseFile(lvl)
                   f.ToolStripMenuItemExportLevel.PerformClick()
                   f.ToolStripcbLevel.SelectedIndex = 1
                   Ui.ChooseFile(lvl)
                   f.ToolStripMenuItemImportLevel.PerformClick()
                   Assert.Equal(Level(0), Level(1))
                   ' Level 1's block covers columns 4 to 6 and level 2's covers 4 to 7 (6 +
                   ' level), so column 7, row 5 tells them apart. It is open after the import and
                   ' a wall again after undo.
                   Assert.Equal("0", f.dgvMaze(7, 5).Tag)
                   f.ToolStripMenuItemUndo.PerformClick()
                   Assert.Equal(level2, Level(1))
                   Assert.Equal("#", f.dgvMaze(7, 5).Tag)
               End Sub)
        Assert.Equal(0, File.ReadAllBytes(lvl)(0))
        ' The level file is expected to start with a zero byte and to hold 1 + 186 + 124 + 6 = 317
        ' bytes.
        Assert.Equal(1 + 186 + 124 + 6, File.ReadAllBytes(lvl).Length)
    End Sub

    <Fact>
    Public Sub CopyAndPasteEntireLevel()
        Dim f As frmMain = RomTests.Load(RomBuilder.MakeRom(ROMS.Pacplus))
        Ui.Run(Sub()
                   f.TabControl1.SelectedTab = f.tabMaze
                   f.ToolStripcbLevel.SelectedIndex = 2
                   f.CopyEntireLevelToolStripMenuItem.PerformClick()
                   Assert.True(f.PasteEntireLevelToolStripMenuItem.Enabled)
                   f.ToolStripcbLevel.SelectedIndex = 0
                   f.PasteEntireLevelToolStripMenuItem.PerformClick()
                   Assert.Equal(Level(2), Level(0))
                   ' MakeData filled &H140 onward with &H20 + i, so these two bytes start as &H2E
                   ' and &H2C. Their equality shows the paste carried that byte over too.
                   Assert.Equal(Globals.BIN(&H140 + 12 + 2), Globals.BIN(&H140 + 12))
               End Sub)
    End Sub

    <Fact>
    Public Sub AFileTooShortForALevelIsRefused()
        Dim f As frmMain = RomTests.Load(RomBuilder.MakeRom(ROMS.Pacplus))
        Dim level1() As Byte = Level(0)
        Dim lvl As String = Path.Combine(Path.GetTempPath, "pcs-tests", "short.lvl")
        ' New Byte(100) gives 101 bytes, short of a 186-byte level.
        File.WriteAllBytes(lvl, New Byte(100) {})
        Ui.Messages.Clear()
        ' The file arrives through the form's protected OnDragDrop with FileDrop data, as a
        ' dropped file would.
        Ui.Run(Sub() Ui.Raise(f, "OnDragDrop", New DragEventArgs(New DataObject(DataFormats.FileDrop, New String() {lvl}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None)))
        Assert.Equal("The file is too short to hold a level.", Ui.Messages.Single)
        ' The refused file must leave level 1 unchanged.
        Assert.Equal(level1, Level(0))
    End Sub

    <Fact>
    Public Sub TheSnapshotIsThePictureOfTheGrid()
        Dim rom As String = RomBuilder.MakeRom(ROMS.Pacplus)
        Dim f As frmMain = RomTests.Load(rom)
        Dim size As Size, inside As Color
        Ui.Run(Sub()
                   f.ToolStripcbLevel.SelectedIndex = 1
                   size = f.dgvMaze.Size
                   ' Read with level 2 selected: the colour expected inside the grid is BIN(&H141)
                   ' in the NTSC palette.
                   inside = funcLib.GetColorCodefromHex(Globals.BIN(&H141).ToString("X2"), "NTSC")
                   f.ToolStripMenuItemSnapshot.PerformClick()
               End Sub)
        ' The snapshot of level 2 is written beside the ROM as _maze_2.png and must match the
        ' grid's on-screen size.
        Using picture As New Bitmap(Path.ChangeExtension(rom, Nothing) & "_maze_2.png")
            Assert.Equal(size, picture.Size)
            Assert.Equal(inside.ToArgb, picture.GetPixel(1 + 18 + 9, 1 + 9).ToArgb)
        End Using
    End Sub

End Class
