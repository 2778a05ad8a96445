''' <summary>
''' The maze tab - levels, walls, dots, colours, fruit and undo, each checked in BIN.
''' </summary>
Public Class MazeTests

    ''' <summary>
    ''' Only columns 0 to 14 are stored, at 2 bytes per row, so a column past 14 reads its mirror 28
    ''' - col. For example, column 23 reads bit 5 and column 22 reads bit 6.
    ''' </summary>
    Private Shared Function Wall(ByVal level As Integer, ByVal col As Integer, ByVal row As Integer) As Boolean
        Return RomBuilder.GetBit(Globals.BIN, RomBuilder.LevelLoc(level), 2, row, If(col > 14, 28 - col, col))
    End Function

    ''' <summary>
    ''' Dots keep all 28 columns at 4 bytes per row, starting 62 bytes after the level's walls, so
    ''' no mirroring is needed.
    ''' </summary>
    Private Shared Function Dot(ByVal level As Integer, ByVal col As Integer, ByVal row As Integer) As Boolean
        Return RomBuilder.GetBit(Globals.BIN, RomBuilder.LevelLoc(level) + 62, 4, row, col)
    End Function

    ''' <summary>
    ''' Energy dots share one table at &amp;H200 for every level, at 4 bytes per row.
    ''' </summary>
    Private Shared Function Energy(ByVal col As Integer, ByVal row As Integer) As Boolean
        Return RomBuilder.GetBit(Globals.BIN, &H200, 4, row, col)
    End Function

    ''' <summary>Loads a ROM of the type, on the maze tab in the given mode, with its dots cleared.</summary>
    Private Shared Function Start(ByVal romType As Integer, ByVal mode As String, Optional ByVal clearDots As Boolean = True) As frmMain
        Dim f As frmMain = RomTests.Load(RomBuilder.MakeRom(romType))
        Ui.Run(Sub()
                   If clearDots Then f.ToolStripButtonClearAllDots.PerformClick()
                   ' Expert mode and dot reflection are toggled only when on, so each test begins
                   ' with both off whatever an earlier test left. The mode button is pressed last.
                   If f.ToolStripButtonExpertMode.Checked Then f.ToolStripButtonExpertMode.PerformClick()
                   If Globals.DOTREFLECT Then f.ToolStripButtonReflectDots.PerformClick()
                   Select Case mode
                       Case "Maze Mode" : f.ToolStripButtonMazeMode.PerformClick()
                       Case "Dot Mode" : f.ToolStripButtonDotMode.PerformClick()
                       Case "Select Mode" : f.ToolStripButtonSelect.PerformClick()
                   End Select
               End Sub)
        Return f
    End Function

    ''' <summary>A mouse drag from the first cell over the others, as dgvMaze raises it.</summary>
    Private Shared Sub Drag(ByVal f As frmMain, ByVal ParamArray cells() As Point)
        ' The events follow a real drag's order: cell mouse-down on the first cell, mouse-down,
        ' the cells selected, then mouse-up. This way the selection is in place before the button
        ' is released.
        Dim mouse As New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)
        Ui.Raise(f.dgvMaze, "OnCellMouseDown", New DataGridViewCellMouseEventArgs(cells(0).X, cells(0).Y, 0, 0, mouse))
        Ui.Raise(f.dgvMaze, "OnMouseDown", mouse)
        SelectCells(f, cells)
        Ui.Raise(f.dgvMaze, "OnMouseUp", mouse)
    End Sub

    Private Shared Sub SelectCells(ByVal f As frmMain, ByVal ParamArray cells() As Point)
        ' Any earlier selection is cleared, so only the given cells end up selected, and the first
        ' of them becomes the current cell.
        f.dgvMaze.ClearSelection()
        f.dgvMaze.CurrentCell = f.dgvMaze(cells(0).X, cells(0).Y)
        For Each c As Point In cells
            f.dgvMaze(c.X, c.Y).Selected = True
        Next
    End Sub

    Private Shared Sub Click(ByVal f As frmMain, ByVal col As Integer, ByVal row As Integer)
        ' DataGridViewCellEventArgs takes the column first, then the row, matching Click's own
        ' order.
        Ui.Raise(f.dgvMaze, "OnCellClick", New DataGridViewCellEventArgs(col, row))
    End Sub

    <Fact>
    Public Sub WallsAreDrawnAndErasedMirrored()
        Dim f As frmMain = Start(ROMS.Pacplus, "Maze Mode")
        Ui.Run(Sub()
                   ' Columns 5 and 6 of row 12 are open on level 1, and their mirrors are 28 - 5 =
                   ' 23 and 28 - 6 = 22.
                   Drag(f, New Point(5, 12), New Point(6, 12))
                   For Each col As Integer In {5, 6, 22, 23}
                       Assert.Equal("#", f.dgvMaze(col, 12).Tag)
                   Next
                   Assert.True(Wall(0, 5, 12) And Wall(0, 6, 12))
                   ' A drag that starts on a wall erases. Column 23 and its mirror 5 clear, while
                   ' column 6 and its mirror 22 stay.
                   Drag(f, New Point(23, 12))
                   Assert.Equal("0", f.dgvMaze(5, 12).Tag)
                   Assert.Equal("0", f.dgvMaze(23, 12).Tag)
                   Assert.False(Wall(0, 5, 12))
                   Assert.True(Wall(0, 6, 12))
               End Sub)
    End Sub

    <Fact>
    Public Sub DotsAndEnergyDotsArePlacedWithAndWithoutReflect()
        Dim f As frmMain = Start(ROMS.Pacplus, "Dot Mode")
        Ui.Run(Sub()
                   ' Each click steps a cell through dot ("l"), energy dot ("m") and empty ("0").
                   ' The energy dot clears the plain dot's bit and is kept in the shared &H200
                   ' table. With reflect off, the mirror column 28 - 10 = 18 stays empty.
                   Click(f, 10, 20)
                   Assert.Equal("l", f.dgvMaze(10, 20).Tag)
                   Assert.Equal("0", f.dgvMaze(18, 20).Tag)
                   Assert.True(Dot(0, 10, 20))
                   Click(f, 10, 20)
                   Assert.Equal("m", f.dgvMaze(10, 20).Tag)
                   Assert.True(Energy(10, 20) And Not Dot(0, 10, 20))
                   Click(f, 10, 20)
                   Assert.Equal("0", f.dgvMaze(10, 20).Tag)
                   Assert.False(Energy(10, 20))
                   f.ToolStripButtonReflectDots.PerformClick()
                   ' With reflect on, the same cycle also sets and clears column 18.
                   Click(f, 10, 20)
                   Assert.True(Dot(0, 10, 20) And Dot(0, 18, 20))
                   Click(f, 10, 20)
                   Click(f, 10, 20)
                   Assert.Equal("0", f.dgvMaze(18, 20).Tag)
                   f.ToolStripButtonReflectDots.PerformClick()
               End Sub)
    End Sub

    <Fact>
    Public Sub ExpertModeOffEnforcesTheMazeRulesAndOnDoesNot()
        Dim f As frmMain = Start(ROMS.Pacplus, "Dot Mode")
        Ui.Run(Sub()
                   ' The test expects MakeData's rule: a dot at row r, column c needs no wall at
                   ' (r, c), (r, c-1), (r-1, c) or (r-1, c-1). Column 2 of row 10 borders the wall
                   ' in column 1, and column 4 of row 9 sits under the block's row 8, so both dots
                   ' are refused.
                   Click(f, 2, 10)
                   Assert.Equal("0", f.dgvMaze(2, 10).Tag)
                   Click(f, 4, 9)
                   Assert.Equal("0", f.dgvMaze(4, 9).Tag)
                   ' With a dot at column 10, row 10, a wall at column 9 would be that dot's (r,
                   ' c-1) neighbour. It is therefore refused until expert mode is on.
                   Click(f, 10, 10)
                   f.ToolStripButtonMazeMode.PerformClick()
                   Drag(f, New Point(9, 10))
                   Assert.Equal("0", f.dgvMaze(9, 10).Tag)
                   f.ToolStripButtonExpertMode.PerformClick()
                   Drag(f, New Point(9, 10))
                   Assert.Equal("#", f.dgvMaze(9, 10).Tag)
                   f.ToolStripButtonDotMode.PerformClick()
                   ' Expert mode is still on, so the dot beside column 1's wall is now accepted,
                   ' and both edits reach BIN.
                   Click(f, 2, 10)
                   Assert.Equal("l", f.dgvMaze(2, 10).Tag)
                   Assert.True(Wall(0, 9, 10) And Dot(0, 2, 10))
               End Sub)
    End Sub

    <Fact>
    Public Sub ClearMazeAutoFillClearDotsAndTheSelectionCommands()
        ' Dots are kept here, so auto-fill and the clear commands act on MakeData's dots.
        Dim f As frmMain = Start(ROMS.Pacplus, "Select Mode", False)
        Ui.Run(Sub()
                   f.ToolStripButtonClearMaze.PerformClick()
                   Assert.False(Wall(0, 5, 6))
                   ' After Clear Maze the block at rows 5 to 8 is gone, and the dots of row 10 are
                   ' gone too. Walls stay on row 0, row 30 and column 1, the last even on tunnel
                   ' row 14, which MakeData had left open.
                   Assert.True(Wall(0, 3, 0) And Wall(0, 1, 14) And Wall(0, 14, 30))
                   Assert.True(Enumerable.Range(0, 28).All(Function(c) Not Dot(0, c, 10)))
                   ' Auto-fill puts dots back wherever the rules allow, now inside the old block
                   ' at column 5, row 6. It skips column 2, row 1, which borders both row 0 and
                   ' column 1.
                   f.ToolStripButtonAddDot.PerformClick()
                   Assert.True(Dot(0, 5, 6) And Dot(0, 20, 15))
                   Assert.False(Dot(0, 2, 1))
                   f.ToolStripButtonClearAllDots.PerformClick()
                   Assert.False(Dot(0, 5, 6))

                   ' Walls added in normal mode are mirrored, so column 6 also lands at 28 - 6 =
                   ' 22.
                   SelectCells(f, New Point(5, 5), New Point(6, 5), New Point(5, 6), New Point(6, 6))
                   f.ToolStripMenuItemAddMazeSelected.PerformClick()
                   Assert.True(Wall(0, 5, 5) And Wall(0, 6, 6) And f.dgvMaze(22, 6).Tag = "#")
                   SelectCells(f, New Point(6, 5), New Point(6, 6))
                   f.ToolStripMenuItemClearMazeSelected.PerformClick()
                   Assert.True(Wall(0, 5, 5) And Not Wall(0, 6, 6))
                   ' Column 6, row 6 is refused because the walls kept in column 5 at rows 5 and 6
                   ' are its (r-1, c-1) and (r, c-1) neighbours.
                   SelectCells(f, New Point(10, 10), New Point(11, 10), New Point(6, 6))
                   f.ToolStripMenuItemAddDotRegion.PerformClick()
                   Assert.True(Dot(0, 10, 10) And Dot(0, 11, 10))
                   Assert.False(Dot(0, 6, 6))
                   ' Removing applies only to the selected cell, so column 11 keeps its dot.
                   SelectCells(f, New Point(10, 10))
                   f.ToolStripMenuItemRemoveDotRegion.PerformClick()
                   Assert.True(Not Dot(0, 10, 10) And Dot(0, 11, 10))
               End Sub)
    End Sub

    <Fact>
    Public Sub CopyPasteAndBothFlipsLandInBin()
        Dim f As frmMain = Start(ROMS.Pacplus, "Select Mode")
        Ui.Run(Sub()
                   ' The block of rows 5 to 8, columns 4 to 6, copied to rows 20 to 23.
                   Dim block = From r In Enumerable.Range(5, 4) From c In Enumerable.Range(4, 4) Select New Point(c, r)
                   SelectCells(f, block.ToArray)
                   f.CopyToolStripMenuItem.PerformClick()
                   ' Pasting at one cell puts the block's top-left corner there. The result is
                   ' walls at columns 4 to 6 of rows 20 to 23, column 7 open, and column 4
                   ' mirrored at 24.
                   SelectCells(f, New Point(4, 20))
                   f.PasteToolStripMenuItem.PerformClick()
                   Assert.True(Wall(0, 4, 20) And Wall(0, 6, 23) And Not Wall(0, 7, 20))
                   Assert.Equal("#", f.dgvMaze(24, 20).Tag)

                   ' An L of walls flipped upside down and left to right.
                   f.ToolStripButtonClearMaze.PerformClick()
                   SelectCells(f, New Point(3, 10), New Point(3, 11), New Point(4, 11))
                   ' Expert mode is on only for this add and is switched off right after, so the
                   ' flips run with it off as Start left it.
                   f.ToolStripButtonExpertMode.PerformClick()
                   f.ToolStripMenuItemAddMazeSelected.PerformClick()
                   f.ToolStripButtonExpertMode.PerformClick()
                   ' This is the 2 by 2 square around the L: walls at (3,10), (3,11) and (4,11),
                   ' open at (4,10). A vertical flip swaps rows 10 and 11, which opens (4,11)
                   ' instead. A horizontal flip then swaps columns 3 and 4, which opens (3,11).
                   Dim l() As Point = {New Point(3, 10), New Point(4, 10), New Point(3, 11), New Point(4, 11)}
                   SelectCells(f, l)
                   f.VerticalFlipToolStripMenuItem.PerformClick()
                   Assert.True(Wall(0, 3, 10) And Wall(0, 4, 10) And Wall(0, 3, 11) And Not Wall(0, 4, 11))
                   SelectCells(f, l)
                   f.HorizontalFlipToolStripMenuItem.PerformClick()
                   Assert.True(Wall(0, 3, 10) And Wall(0, 4, 10) And Not Wall(0, 3, 11) And Wall(0, 4, 11))
                   ' The wall at column 4, row 11 is mirrored to 28 - 4 = 24.
                   Assert.Equal("#", f.dgvMaze(24, 11).Tag)
               End Sub)
    End Sub

    <Fact>
    Public Sub UndoAndRedoRestoreTheLevel()
        Dim f As frmMain = Start(ROMS.Pacplus, "Maze Mode")
        Ui.Run(Sub()
                   ' Undo and redo must restore both BIN and the mirrored cell at column 28 - 10 =
                   ' 18.
                   Drag(f, New Point(10, 20))
                   Assert.True(Wall(0, 10, 20))
                   f.ToolStripMenuItemUndo.PerformClick()
                   Assert.False(Wall(0, 10, 20))
                   Assert.Equal("0", f.dgvMaze(18, 20).Tag)
                   Assert.True(f.ToolStripMenuItemRedo.Enabled)
                   f.ToolStripMenuItemRedo.PerformClick()
                   Assert.True(Wall(0, 10, 20))
                   Assert.Equal("#", f.dgvMaze(18, 20).Tag)
               End Sub)
    End Sub

    <Fact>
    Public Sub ChosenColoursLandAtTheHandlersAddresses()
        ' Palette cells are picked as (column, row), and the test expects the byte column * 16 +
        ' row. So (3, 5) gives &H35, (10, 2) gives &HA2, (1, 4) gives &H14 and (9, 4) gives &H94.
        Dim f As frmMain = Start(ROMS.Pacplus, "Select Mode", False)
        Ui.Run(Sub()
                   Assert.Equal(Globals.BIN(&H140).ToString("X2"), f.ToolStripButtonBarColor.Tag)
                   Ui.ChoosePaletteCell(3, 5)
                   f.ToolStripButtonBarColor.PerformClick()
                   Assert.Equal(&H35, Globals.BIN(&H140))
                   ' The border wall at column 1, row 0 is expected to take the new colour at
                   ' once.
                   Assert.Equal(funcLib.GetColorCodefromHex("35", "NTSC"), f.dgvMaze(1, 0).Style.BackColor)
                   f.ToolStripButtonPlus.PerformClick()
                   ' After Plus, the bar button is expected to show the byte 3 * 12 past &H140,
                   ' and the dot colour is expected 5 * 12 past it.
                   Assert.Equal(Globals.BIN(&H140 + 3 * 12).ToString("X2"), f.ToolStripButtonBarColor.Tag)
                   Ui.ChoosePaletteCell(10, 2)
                   f.ToolStripButtonDotColor.PerformClick()
                   Assert.Equal(&HA2, Globals.BIN(&H140 + 5 * 12))
                   f.ToolStripButtonPlus.PerformClick()
               End Sub)
        f = Start(ROMS.Pacman, "Select Mode", False)
        Ui.Run(Sub()
                   f.ToolStripcbLevel.SelectedIndex = 1
                   Ui.ChoosePaletteCell(1, 4)
                   f.ToolStripButtonOutColor.PerformClick()
                   ' For this ROM type, the second level's outline colour is expected at 5738 + 1,
                   ' the level index added to the address.
                   Assert.Equal(&H14, Globals.BIN(5738 + 1))
                   f.ToolStripcbLevel.SelectedIndex = 0
                   ' Switching away and back makes the form read the colour again, so the tag
                   ' shows what BIN now holds.
                   f.ToolStripcbLevel.SelectedIndex = 1
                   Assert.Equal("14", f.ToolStripButtonOutColor.Tag)
               End Sub)
        f = Start(SupportedROM.PacNGuide, "Select Mode", False)
        Ui.Run(Sub()
                   f.ToolStripButtonPlus.PerformClick()
                   Ui.ChoosePaletteCell(9, 4)
                   f.ToolStripButtonBarColor.PerformClick()
                   ' For this type, the step after Plus is expected to be 3 * 4 rather than 3 *
                   ' 12.
                   Assert.Equal(&H94, Globals.BIN(&H140 + 3 * 4))
                   f.ToolStripcbLevel.SelectedIndex = 1
                   f.ToolStripcbLevel.SelectedIndex = 0
                   Assert.Equal("94", f.ToolStripButtonBarColor.Tag)
                   f.ToolStripButtonPlus.PerformClick()
               End Sub)
    End Sub

    <Fact>
    Public Sub AFruitMoveIsWritten()
        ' The test reads the &H147D table, which FruitTable gives for type 8. MakeRom builds 3
        ' levels for that type, so MakeData wrote TunnelRow into 6 row bytes, 2 per level, and 0
        ' and 27 into the first two column bytes.
        Dim path As String = RomBuilder.MakeRom(ROMS.Pacman)
        Dim f As frmMain = RomTests.Load(path)
        Ui.Run(Sub()
                   f.ToolStripcbLevel.SelectedIndex = 1
                   f.FruitLocationsToolStripMenuItem.PerformClick()
                   Assert.Equal("Fruit Mode (Maze Edit Disabled)", f.ToolStripStatusLabelMode.Text)
                   Assert.IsAssignableFrom(Of Image)(f.dgvMaze(0, RomBuilder.TunnelRow).Value)
                   Click(f, 0, 13)
                   ' Save checks every level's fruit; the markers stand after it and still move.
                   f.SaveToolStripMenuItem.PerformClick()
                   Assert.IsAssignableFrom(Of Image)(f.dgvMaze(0, 13).Value)
                   Assert.Null(f.dgvMaze(0, RomBuilder.TunnelRow).Value)
                   Click(f, 27, 15)
                   Assert.IsAssignableFrom(Of Image)(f.dgvMaze(27, 15).Value)
                   ' Fruit mode is switched off before the second save.
                   f.FruitLocationsToolStripMenuItem.PerformClick()
                   f.SaveToolStripMenuItem.PerformClick()
               End Sub)
        Dim rom() As Byte = File.ReadAllBytes(path)
        ' Level 2 owns the row bytes at &H147D + 2 and + 3. The clicks at rows 13 and 15 land
        ' there, while level 1's first byte keeps row 14.
        Assert.Equal(New Byte() {13, 15}, rom.Skip(&H147D + 2).Take(2).ToArray)
        Assert.Equal(RomBuilder.TunnelRow, rom(&H147D))
    End Sub

    <Fact>
    Public Sub SwitchingLevelsKeepsEachLevelsEditsAndSaveWritesThem()
        Dim f As frmMain = Start(ROMS.Pacplus, "Maze Mode", False)
        ' Taken before the save, so the file written can be read back from disk afterwards.
        Dim path As String = Globals.FILENAME
        Ui.Run(Sub()
                   f.ToolStripButtonExpertMode.PerformClick()
                   ' With expert mode on, the wall replaces MakeData's dot at column 10, row 20 on
                   ' level 1, while level 3 still shows its own dot there.
                   Drag(f, New Point(10, 20))
                   f.ToolStripcbLevel.SelectedIndex = 2
                   Assert.Equal("l", f.dgvMaze(10, 20).Tag)
                   Drag(f, New Point(11, 21))
                   f.ToolStripcbLevel.SelectedIndex = 0
                   Assert.Equal("#", f.dgvMaze(10, 20).Tag)
                   Assert.Equal("l", f.dgvMaze(11, 21).Tag)
                   f.ToolStripButtonExpertMode.PerformClick()
                   f.SaveToolStripMenuItem.PerformClick()
               End Sub)
        Dim rom() As Byte = File.ReadAllBytes(path)
        ' Columns 10 and 11 are at most 14, so GetBit reads them without mirroring. The file holds
        ' each level's own edit and not the other level's.
        Assert.True(RomBuilder.GetBit(rom, RomBuilder.LevelLoc(0), 2, 20, 10))
        Assert.False(RomBuilder.GetBit(rom, RomBuilder.LevelLoc(0), 2, 21, 11))
        Assert.True(RomBuilder.GetBit(rom, RomBuilder.LevelLoc(2), 2, 21, 11))
    End Sub

End Class
