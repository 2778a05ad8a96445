''' <summary>
''' The emulator, the editor, the browser and notepad (their stand-ins in stubs/),
''' difference files and the fast hack.
''' </summary>
Public Class ProgramTests

    ''' <summary>
    ''' Both external programs are chosen through their menu items. The test then checks the menu
    ''' captions, the ini written to disk, and that a fresh start rebuilds the same captions from
    ''' that ini.
    ''' </summary>
    <Fact>
    Public Sub SetEmulatorAndSetEditorWriteTheIniThatTheNextStartReads()
        Dim f As frmMain = RomTests.Load(RomBuilder.MakeRom(ROMS.Pacman))
        Try
            Ui.Run(Sub()
                       ' Each ChooseFile comes just before the click whose file dialog it answers.
                       Ui.ChooseFile(Path.Combine(Ui.Stubs, "emulator"))
                       f.SetEmulatorToolStripMenuItem.PerformClick()
                       Ui.ChooseFile(Path.Combine(Ui.Stubs, "hackomatic3.exe"))
                       f.SetHackoMaticToolStripMenuItem.PerformClick()
                       Assert.Equal("Run in emulator", f.RunToolStripMenuItem.Text)
                       Assert.Equal("Open in Hack-o-Matic III", f.ToolStripMenuItemHOM.Text)
                   End Sub)
            ' The ini is checked only for the emulator path here. The editor path is checked
            ' through the restart below.
            Assert.Contains("EMULATOR=" & Path.Combine(Ui.Stubs, "emulator"), File.ReadAllText("PacmanConstructionSet.ini"))
            ' With these globals cleared, the captions read next can only come from the ini being
            ' read on start, not from what this test left in memory.
            Globals.EMULATOR = "" : Globals.HOM = "" : Globals.FILENAME = ""
            Assert.Equal("Run in emulator|Open in Hack-o-Matic III", Ui.ReadOnStart(Function(g) g.RunToolStripMenuItem.Text & "|" & g.ToolStripMenuItemHOM.Text))
        Finally
            ' Deleting the ini in Finally keeps it away from later tests even when an assertion
            ' fails.
            File.Delete("PacmanConstructionSet.ini")
        End Try
    End Sub

    <Fact>
    Public Sub PlayInEmulatorSavesAndOpenInEditorHandsOnTheRom()
        Dim rom As String = RomBuilder.MakeRom(ROMS.Pacman)
        Dim f As frmMain = RomTests.Load(rom)
        Ui.Run(Sub()
                   Ui.ChooseFile(Path.Combine(Ui.Stubs, "emulator"))
                   ' launchSetEmulator and launchSetHOM are called directly instead of through
                   ' their menu items. They use the same queued file choices.
                   f.launchSetEmulator()
                   Ui.ChooseFile(Path.Combine(Ui.Stubs, "hackomatic3.exe"))
                   f.launchSetHOM()
                   ' The ini is removed at once, yet the later clicks still reach both programs,
                   ' so the running form keeps the chosen paths in memory.
                   File.Delete("PacmanConstructionSet.ini")
                   ' The lives list is one-based: index 6 is 7 lives, which lands in the byte at
                   ' &H100.
                   f.ToolStripcbLives.SelectedIndex = 6
                   ' Running in the emulator saves first. The file the emulator loads therefore
                   ' already holds 7 lives, as the assertion on the disk byte shows.
                   f.RunToolStripMenuItem.PerformClick()
               End Sub)
        ' StubReport waits for the given text, and the report must show the whole 32768-byte file.
        Assert.Contains("emulator: loaded " & rom & " (32768 bytes)", Ui.StubReport("emulator: loaded " & rom))
        Assert.Equal(7, File.ReadAllBytes(rom)(&H100))
        Ui.Run(Sub() f.ToolStripMenuItemHOM.PerformClick())
        Assert.Contains("hackomatic3: loaded " & rom, Ui.StubReport("hackomatic3: loaded " & rom))
    End Sub

    ''' <summary>
    ''' Both download and discussion items open addresses in the browser, while help opens the local
    ''' help page.
    ''' </summary>
    <Fact>
    Public Sub DownloadLinksDiscussOnlineAndHelpReachTheBrowser()
        Dim f As frmMain = Ui.Main
        Ui.Run(Sub()
                   f.MsPacmanToolStripMenuItem.PerformClick()
                   f.DiscussOnlineToolStripMenuItem.PerformClick()
                   f.HelpToolStripMenuItem1.PerformClick()
               End Sub)
        ' A single report is read after all three clicks, waiting on the help title from the last
        ' of them.
        Dim report As String = Ui.StubReport("title: Pacman Construction Set Help")
        Assert.Contains("browser: opened address http://www.atariage.com/7800/roms/MsPacMan.zip", report)
        Assert.Contains("browser: opened address http://www.atariage.com/forums/index.php?showforum=68", report)
        Assert.Contains("help.htm (title: Pacman Construction Set Help)", report)
    End Sub

    <Fact>
    Public Sub AnExportOpensNotepad()
        Dim rom As String = RomBuilder.MakeRom(ROMS.Pacplus)
        Dim f As frmMain = RomTests.Load(rom)
        Ui.Run(Sub() f.ExportSpriteDataToolStripMenuItem.PerformClick())
        ' The export is written next to the ROM as its name without extension plus "_sprite.txt".
        ' For game.bin that is game_sprite.txt, and it opens in notepad starting with the ";Sprite
        ' Data" line.
        Assert.Contains("notepad:   ;Sprite Data", Ui.StubReport("notepad: opened " & Path.ChangeExtension(rom, Nothing) & "_sprite.txt"))
    End Sub

    <Fact>
    Public Sub ADroppedDifferenceFileAppliesAndABadOneIsRefusedWhole()
        Dim rom As String = RomBuilder.MakeRom(ROMS.Pacplus)
        Dim f As frmMain = RomTests.Load(rom)
        Dim dif As String = Path.ChangeExtension(rom, ".dif")
        ' drop raises OnDragDrop with a file-drop DataObject holding the .dif path, the same route
        ' a file dragged onto the form takes.
        Dim drop = Sub() Ui.Run(Sub() Ui.Raise(f, "OnDragDrop", New DragEventArgs(New DataObject(DataFormats.FileDrop, New String() {dif}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None)))
        ' Each line reads "address old new" in hex. A ";" line is a comment, blank lines are
        ' allowed and a "$" may lead the address. The old byte at &H5000 is taken from BIN, so it
        ' matches what is loaded.
        File.WriteAllText(dif, "; lives and a sprite byte" & vbLf & "0100 03 09" & vbLf & vbLf & "$5000 " & Globals.BIN(&H5000).ToString("X2") & " FF" & vbLf)
        drop()
        Assert.Equal(9, File.ReadAllBytes(rom)(&H100))
        Assert.Equal(&HFF, File.ReadAllBytes(rom)(&H5000))
        ' Each bad file opens with a valid change to 0101 and follows it with a line that must be
        ' rejected.
        For Each bad As String In {"0101 00 01" & vbLf & "0102 07 01", "0101 00 01" & vbLf & "8000 00 01", "0101 00 01" & vbLf & "01zz 00", "0101 00 01" & vbLf & "0102 00 FFFFFFFF"}
            File.WriteAllText(dif, bad)
            Ui.Messages.Clear()
            drop()
            Assert.Contains(Ui.Messages, Function(m) m.Contains("Nothing was changed"))
            ' 0101 stays 0, so the valid first line was not applied either: a file is applied
            ' whole or not at all.
            Assert.Equal(0, Globals.BIN(&H101))
        Next
    End Sub

    <Fact>
    Public Sub FastHackAppliesWhereThereIsOneAndIsRefusedElsewhere()
        Dim rom As String = RomBuilder.MakeRom(SupportedROM.MsPacMan)
        Dim f As frmMain = RomTests.Load(rom)
        Ui.Run(Sub() f.ToolStripMenuItemMakeFast.PerformClick())
        ' Ms Pacman has the hack, and the saved file holds 2 at &H104.
        Assert.Equal(2, File.ReadAllBytes(rom)(&H104))
        f = RomTests.Load(RomBuilder.MakeRom(ROMS.Pacplus))
        Ui.Messages.Clear()
        Ui.Run(Sub() f.ToolStripMenuItemMakeFast.PerformClick())
        Assert.Contains("There is no fast hack for Pacman Plus.", Ui.Messages)
        ' The refusal leaves the loaded bytes untouched, and &H104 keeps 1.
        Assert.Equal(1, Globals.BIN(&H104))
    End Sub

End Class
