''' <summary>
''' Opening, recognising, loading, saving ROMs and the lives.
''' </summary>
Public Class RomTests

    ''' <summary>
    ''' Opens a ROM the way the program does and hands back the shared main form for the caller to
    ''' inspect. It selects the maze tab, sets Globals.FILENAME and calls LoadROM, all inside
    ''' Ui.Run. It does not check that the load worked, which
    ''' UnknownFileIsRefusedAndTheLoadedRomStays relies on to see a refused file.
    ''' </summary>
    Public Shared Function Load(ByVal path As String) As frmMain
        Dim f As frmMain = Ui.Main
        Ui.Run(Sub()
                   f.TabControl1.SelectedTab = f.tabMaze
                   ' LoadROM reads its path from Globals.FILENAME rather than taking a parameter,
                   ' so this assignment must come first.
                   Globals.FILENAME = path
                   f.LoadROM()
               End Sub)
        Return f
    End Function

    ''' <summary>
    ''' Type 9 is shown as Pacman Plus. The test checks every view a load fills: levels, lives,
    ''' banks, sprites, title, text and maze grids, and the enabled menus.
    ''' </summary>
    <Fact>
    Public Sub RomMadeFromTheTableLoads()
        Dim f As frmMain = Load(RomBuilder.MakeRom(9))
        Ui.Run(Sub()
                   Assert.Equal(9, Globals.ROMTYPE)
                   Assert.Equal(New String() {"1", "2", "3", "4"}, f.ToolStripcbLevel.Items.Cast(Of String).ToArray)
                   Assert.Equal("3", f.ToolStripcbLives.Text)
                   Assert.Equal("game.bin - Pacman Plus", f.ToolStripStatusLabelROM.Text)
                   Assert.Equal(2, f.cbBank.Items.Count)
                   Assert.Equal(256, f.cbSprite.Items.Count)
                   Assert.Equal(30, f.dgvTitle.RowCount)
                   Assert.Equal(64, f.dgvTitle.ColumnCount)
                   Assert.Equal(2048, f.dgvText.RowCount)
                   ' The text grid has 2048 rows, and row &H780, that is 1920, of its first column
                   ' shows "p".
                   Assert.Equal("p", f.dgvText(0, &H780).Value)
                   ' Maze cells carry their character in Tag rather than in Value.
                   Assert.Equal("#", f.dgvMaze(1, 0).Tag)
                   ' And, unlike AndAlso, evaluates all three flags, and any one disabled fails
                   ' the assertion.
                   Assert.True(f.ToolStrip1.Enabled And f.SaveToolStripMenuItem.Enabled And f.MazeOrderToolStripMenuItem.Enabled)
               End Sub)
    End Sub

    ''' <summary>
    ''' Load then Save with no edit must raise no message and write back exactly the bytes that were
    ''' read. Any region decoded and re-encoded differently would break this.
    ''' </summary>
    <Fact>
    Public Sub SaveWithoutEditsIsByteIdentical()
        Dim path As String = RomBuilder.MakeRom(9)
        Dim before() As Byte = File.ReadAllBytes(path)
        Dim f As frmMain = Load(path)
        Ui.Messages.Clear()
        Ui.Run(Sub() f.SaveToolStripMenuItem.PerformClick())
        Assert.Empty(Ui.Messages)
        Assert.Equal(before, File.ReadAllBytes(path))
    End Sub

    <Fact>
    Public Sub A78KeepsItsHeaderAndSaveAsA78WritesANewOne()
        Dim a78 As String = RomBuilder.MakeRom(ROMList.JR, True)
        ' The first 128 bytes of an .a78 are kept aside to compare after saving.
        Dim header() As Byte = File.ReadAllBytes(a78).Take(128).ToArray
        Dim f As frmMain = Load(a78)
        Ui.Run(Sub()
                   ' BIN holds only the 32768 ROM bytes, without the header.
                   Assert.Equal(32768, Globals.BIN.Length)
                   Assert.Equal(68, f.dgvTitle.ColumnCount)
                   f.SaveToolStripMenuItem.PerformClick()
                   ' Get header copies the header to the clipboard as decimal bytes, each followed
                   ' by a comma; bytes 1 and 2 would give "1,2,".
                   f.GetHeaderToolStripMenuItem.PerformClick()
                   Assert.Equal(String.Join(",", header) & ",", Clipboard.GetText())
               End Sub)
        Assert.Equal(header, File.ReadAllBytes(a78).Take(128).ToArray)

        ' In the second half a plain .bin gets a newly written header from Save as A78, next to
        ' the original.
        Dim bin As String = RomBuilder.MakeRom(SupportedROM.MsPacMan)
        Load(bin)
        Ui.Run(Sub() f.ToolStripMenuItemSaveA78.PerformClick())
        Dim written() As Byte = File.ReadAllBytes(Path.ChangeExtension(bin, ".a78"))
        Assert.Equal("ATARI7800", Text.Encoding.ASCII.GetString(written, 1, 9))
        Assert.Equal("Ms Pacman", Text.Encoding.ASCII.GetString(written, 17, 32).TrimEnd(ChrW(0)))
        Assert.Equal(New Byte() {0, 0, &H80, 0}, written.Skip(49).Take(4).ToArray)
        ' From offset 128 on, the .a78 holds the .bin bytes unchanged.
        Assert.Equal(File.ReadAllBytes(bin), written.Skip(128).ToArray)
        ' getRomType still recognises the new .a78 as Ms Pacman, so it reads past the header.
        Assert.Equal(SupportedROM.MsPacMan, Globals.getRomType(Path.ChangeExtension(bin, ".a78")))
    End Sub

    <Fact>
    Public Sub UnknownFileIsRefusedAndTheLoadedRomStays()
        ' An unrecognised file gives exactly one message and leaves the earlier ROM loaded, and
        ' getRomType returns 99 for files it does not know.
        Dim known As String = RomBuilder.MakeRom(ROMS.Pacman)
        Dim f As frmMain = Load(known)
        Dim unknown As String = Path.Combine(Path.GetDirectoryName(known), "other.bin")
        File.WriteAllBytes(unknown, New Byte(32767) {})
        Ui.Messages.Clear()
        Load(unknown)
        Assert.Contains("is not a Pac-man ROM this program knows", Ui.Messages.Single)
        ' Load set FILENAME to the unknown path before LoadROM ran, so the refusal must restore
        ' the known one.
        Assert.Equal(known, Globals.FILENAME)
        Assert.Equal(99, Globals.getRomType(""))
        Assert.Equal(99, Globals.getRomType(unknown))
        ' A known ROM cut by one byte is refused too, so recognition depends on size as well as
        ' content.
        File.WriteAllBytes(unknown, File.ReadAllBytes(known).Take(32767).ToArray)
        Assert.Equal(99, Globals.getRomType(unknown))
    End Sub

    <Fact>
    Public Sub OpenAndSaveAsGoThroughTheirFileDialogs()
        Dim path As String = RomBuilder.MakeRom(ROMList.CRAZYOTTO)
        Dim copy As String = IO.Path.Combine(IO.Path.GetDirectoryName(path), "copy.bin")
        Dim f As frmMain = Ui.Main
        Ui.Run(Sub()
                   ' Each ChooseFile answers the dialog of the click that follows it, first Open
                   ' and then Save As.
                   Ui.ChooseFile(path)
                   f.OpenToolStripMenuItem.PerformClick()
                   Assert.Equal(ROMList.CRAZYOTTO, Globals.ROMTYPE)
                   Assert.False(f.dgvTitle.Enabled)
                   ' Index 1 is 2 lives. Save As writes them to the copy only, the original keeps
                   ' 3, and FILENAME and the status label move to the copy.
                   f.ToolStripcbLives.SelectedIndex = 1
                   Ui.ChooseFile(copy)
                   f.SaveAsToolStripMenuItem.PerformClick()
                   Assert.Equal(copy, Globals.FILENAME)
                   Assert.Equal("copy.bin - Crazy Otto", f.ToolStripStatusLabelROM.Text)
               End Sub)
        Assert.Equal(2, File.ReadAllBytes(copy)(&H100))
        Assert.Equal(3, File.ReadAllBytes(path)(&H100))
    End Sub

    <Fact>
    Public Sub DroppedRomLoadsAndReloadDropsEdits()
        Dim path As String = RomBuilder.MakeRom(ROMS.PacmanCollection)
        Dim f As frmMain = Ui.Main
        Ui.Run(Sub()
                   Dim data As New DataObject(DataFormats.FileDrop, New String() {path})
                   ' Raising OnDragDrop directly loads the ROM without going through the Open
                   ' dialog.
                   Ui.Raise(f, "OnDragDrop", New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None))
                   Assert.Equal(ROMS.PacmanCollection, Globals.ROMTYPE)
                   f.ToolStripcbLives.SelectedIndex = 0
                   ' Reload asks before dropping edits, and the queued Yes confirms, so the lives
                   ' return to the stored 3.
                   Ui.Answers.Enqueue(DialogResult.Yes)
                   f.ToolStripMenuItemReload.PerformClick()
                   Assert.Equal("3", f.ToolStripcbLives.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub LivesAreWritten()
        Dim path As String = RomBuilder.MakeRom(ROMS.Pacman)
        Dim f As frmMain = Load(path)
        Ui.Run(Sub()
                   ' Index 4 is 5 lives, which Save writes at &H100.
                   f.ToolStripcbLives.SelectedIndex = 4
                   f.SaveToolStripMenuItem.PerformClick()
               End Sub)
        Assert.Equal(5, File.ReadAllBytes(path)(&H100))
    End Sub

End Class
