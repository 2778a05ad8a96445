Imports System.IO

''' <summary>
''' Opening, recognising, loading, reloading and saving ROMs; the lives.
''' </summary>
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'the file that is loaded now; an unknown file leaves it loaded
    Private romFileLoaded As String = ""

    ''' <summary>
    ''' Loads FILENAME: its data into BIN (an A78 header is kept aside), the level list, the lives
    ''' and the Graphics, Title and Text tabs. A file getRomType doesn't know loads nothing.
    ''' </summary>
    Public Sub LoadROM()
        Dim newType As Integer = getRomType(FILENAME)
        If newType = 99 Then
            MessageBox.Show(FILENAME & " is not a Pac-man ROM this program knows.", "Unknown ROM", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Putting FILENAME back keeps Save, Run and the editor pointed at the file whose data
            ' is still in BIN.
            FILENAME = romFileLoaded
            Exit Sub
        End If
        ' A file that getRomType reports as 99 is refused before anything is read, so BIN, ROMTYPE
        ' and the tabs keep the previous ROM.
        Dim data() As Byte = File.ReadAllBytes(FILENAME)
        ' Cleared first so that a plain file loaded after an .a78 does not keep the old header,
        ' which SaveToDisk would otherwise put back in front of the data.
        A78HEADER = Nothing
        ' The first 128 bytes are the header. For example, a file of 49280 bytes leaves 49152
        ' bytes in BIN.
        If isA78(data) Then
            A78HEADER = data.Take(128).ToArray
            data = data.Skip(128).ToArray
        End If
        BIN = data
        ROMTYPE = newType
        romFileLoaded = FILENAME
        SetupRom(ROMTYPE)

        ' The undo and redo stacks hold steps from the previous ROM, so every stack and its button
        ' flag is cleared before the new data can be edited.
        For Each stack As Collection In New Collection() {mazeUndo, mazeRedo, gfxUndo, gfxRedo, txtUndo, txtRedo, titleUndo, titleRedo}
            stack.Clear()
        Next
        mazeundobutstate = False : mazeredobutstate = False
        gfxundobutstate = False : gfxredobutstate = False
        txtundobutstate = False : txtredobutstate = False
        titleundobutstate = False : titleredobutstate = False
        ToolStripMenuItemUndo.Enabled = False
        ToolStripMenuItemRedo.Enabled = False

        SetControlState(tabMaze, True)
        levelShown = False
        ToolStripcbLevel.Items.Clear()
        For level As Integer = 1 To NUMMAZES
            ToolStripcbLevel.Items.Add(level.ToString)
        Next
        ' CURRENTLEVEL counts from 1 while the combo box index counts from 0.
        CURRENTLEVEL = 1
        ToolStripcbLevel.SelectedIndex = 0

        ' A lives byte from 1 to 127 selects index byte - 1, so 3 lives selects index 2. Any other
        ' value selects -1, and the SelectedIndexChanged handler then writes nothing back.
        ToolStripcbLives.SelectedIndex = If(BIN(LIVESLOC) >= 1 And BIN(LIVESLOC) <= 127, BIN(LIVESLOC) - 1, -1)

        SetupGraphicsTab()
        SetupTitleTab()
        setupTextEditor()

        ToolStrip1.Enabled = True
        For Each item As ToolStripMenuItem In New ToolStripMenuItem() {ToolStripMenuItemReload, SaveToolStripMenuItem, SaveAsToolStripMenuItem, ToolStripMenuItemSaveA78, _
            ExportLevelToolStripMenuItem, ExportAllLevelsToolStripMenuItem, ExportSpriteDataToolStripMenuItem, ExportTitleDataToolStripMenuItem, _
            ToolStripMenuItemExportLevel, ToolStripMenuItemExportAllLevels, ToolStripMenuItemImportLevel, ToolStripMenuItemSnapshot, _
            SetGameColorsToolStripMenuItem, MazeOrderToolStripMenuItem, ToolStripMenuItemPartFileCopy}
            item.Enabled = True
        Next
        ToolStripStatusLabelROM.Text = Path.GetFileName(FILENAME) & " - " & getRomName(ROMTYPE)
        ToolStripStatusLabelResult.Text = "Loaded"
    End Sub

    ''' <summary>
    ''' A new A78 header: version 1, "ATARI7800", the game's name as title, the data's size, two
    ''' joysticks, NTSC.
    ''' </summary>
    Private Function makeA78Header() As Byte()
        ' 128 bytes: version at 0, "ATARI7800" from 1, the title from 17, the size from 49, the
        ' controller bytes at 55 and 56, and the closing text from 100.
        Dim header(127) As Byte
        header(0) = 1
        System.Text.Encoding.ASCII.GetBytes("ATARI7800").CopyTo(header, 1)
        System.Text.Encoding.ASCII.GetBytes(getRomName(ROMTYPE)).CopyTo(header, 17)
        ' On a little-endian machine, Reverse gives big-endian order. For example, 49152 (&HC000)
        ' becomes 00 00 C0 00 at bytes 49 to 52.
        BitConverter.GetBytes(BIN.Length).Reverse.ToArray.CopyTo(header, 49)
        header(55) = 1 : header(56) = 1
        System.Text.Encoding.ASCII.GetBytes("ACTUAL CART DATA STARTS HERE").CopyTo(header, 100)
        Return header
    End Function

    ''' <summary>
    ''' Writes BIN to path; a .a78 gets the loaded header, or a new one. With notify the fruit
    ''' locations are checked first and the user is told.
    ''' </summary>
    Public Sub SaveToDisk(ByVal path As String, ByVal notify As Boolean)
        ' The level open in the editor is copied into BIN first, so the file also holds edits to
        ' it that were not yet stored. The index counts from 0.
        WriteMazeToBuffer(CURRENTLEVEL - 1)
        WriteDotsToBuffer(CURRENTLEVEL - 1)
        WriteEnergyDotsToBuffer(CURRENTLEVEL - 1)
        If notify Then
            ' This check steps through every level on the grid before it reselects the current
            ' one. The file is written whatever warning it returns.
            Dim warning As String = validateAllFruitLocations()
            If warning <> "" Then MessageBox.Show(warning, "Fruit locations", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        Dim data() As Byte = BIN
        ' The extension is compared in lower case. A .bin file is written without a header even
        ' when the ROM was loaded from an .a78, and the kept header is reused before a new one is
        ' built.
        If IO.Path.GetExtension(path).ToLower = ".a78" Then data = If(A78HEADER, makeA78Header()).Concat(BIN).ToArray
        File.WriteAllBytes(path, data)
        ToolStripStatusLabelResult.Text = "Saved"
    End Sub

    Private Sub OpenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OpenToolStripMenuItem.Click
        With OpenFileDialog1
            .FileName = ""
            .Filter = "Atari 7800 ROM (*.bin;*.a78)|*.bin;*.a78|All files (*.*)|*.*"
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                FILENAME = .FileName
                LoadROM()
            End If
        End With
    End Sub

    Private Sub SaveToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveToolStripMenuItem.Click, ToolStripButtonSave.Click
        SaveToDisk(FILENAME, True)
    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveAsToolStripMenuItem.Click
        With SaveFileDialog1
            .FileName = Path.GetFileName(FILENAME)
            .Filter = "Atari 7800 ROM (*.bin;*.a78)|*.bin;*.a78|All files (*.*)|*.*"
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                FILENAME = .FileName
                ' romFileLoaded moves with FILENAME, so refusing an unknown file later falls back
                ' to the new name.
                romFileLoaded = FILENAME
                SaveToDisk(FILENAME, True)
                ToolStripStatusLabelROM.Text = Path.GetFileName(FILENAME) & " - " & getRomName(ROMTYPE)
            End If
        End With
    End Sub

    Private Sub ToolStripMenuItemSaveA78_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItemSaveA78.Click
        ' Only the extension changes and FILENAME stays as it was, so a later Save still writes
        ' the original file.
        Dim sFilename As String = Path.ChangeExtension(FILENAME, ".a78")
        SaveToDisk(sFilename, True)
        MessageBox.Show("Saved " & sFilename & " to disk", "Export Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows BIN again on the Maze, Graphics, Title and Text tabs after it was changed outside them.
    ''' </summary>
    Public Sub RefreshTabs()
        loadColors(CURRENTLEVEL, ToolStripButtonPlus.Checked)
        loadLevel()
        ' The bank combo box counts from 0 and Tiles is indexed from 1.
        LoadTile(Tiles(cbBank.SelectedIndex + 1))
        RefreshTitle()
        setupTextEditor()
    End Sub

    Private Sub ToolStripcbLives_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripcbLives.SelectedIndexChanged
        ' A cleared selection (-1) writes nothing. Index 0 stores 1 life.
        If ToolStripcbLives.SelectedIndex < 0 Then Exit Sub
        BIN(LIVESLOC) = CByte(ToolStripcbLives.SelectedIndex + 1)
    End Sub

End Class
