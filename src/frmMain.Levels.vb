Imports System.IO

''' <summary>
''' Generated code of the mazes and the title, level files (.lvl), whole-level copy and paste, and
''' the maze snapshot.
''' </summary>
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'the level kept by Copy Entire Level
    Private levelClip() As Byte

    ''' <summary>
    ''' Assembler text of count bytes from start, in the form of the sprite export: a comment,
    ''' then .byte lines of sixteen.
    ''' </summary>
    Private Function exportBytes(ByVal what As String, ByVal start As Integer, ByVal count As Integer) As String
        Dim sExport As String = ";" & what & vbCrLf & ";Export Range: $" & start.ToString("X4") & " to $" & (start + count - 1).ToString("X4") & vbCrLf
        For i As Integer = 0 To count - 1
            If i Mod 16 = 0 Then sExport &= "         .byte     " Else sExport &= ","
            sExport &= ConvertNumtoHex(BIN(start + i))
            If i Mod 16 = 15 Or i = count - 1 Then sExport &= vbCrLf
        Next
        Return sExport
    End Function

    Public Function ExportMaze(ByVal level As Integer) As String
        Return exportBytes("Maze " & (level + 1).ToString, levelLoc(level), (MAZEHEIGHT + 1) * WALLBYTES)
    End Function

    Public Function ExportDots(ByVal level As Integer) As String
        Return exportBytes("Dots " & (level + 1).ToString, levelLoc(level) + (MAZEHEIGHT + 1) * WALLBYTES, (MAZEHEIGHT + 1) * DOTBYTES)
    End Function

    Public Function ExportEnergyDots() As String
        Return exportBytes("Energy Dots", ENERGYLOC, (MAZEHEIGHT + 1) * DOTBYTES)
    End Function

    Private Sub ExportTitleDataToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExportTitleDataToolStripMenuItem.Click
        Dim sFilename As String
        ' The range begins at the start location of Tiles(1) plus _TITLESTART, and the count is
        ' _TITLELENGTH + 1, so the end address _TITLELENGTH bytes past the start is included.
        Dim start As Integer = CType(Tiles(1), Tile).StartLocation + _TITLESTART, count As Integer = _TITLELENGTH + 1
        ' Only JR ROMs widen the range. Start and count move by the same amount, so the last
        ' exported byte stays the same and only the first one moves earlier.
        Select Case ROMTYPE
            Case ROMList.JR
                ' loadJrPacTitle's last step reads the three runs of TITLEROWWIDTH + 1 bytes that end at the start.
                start -= 3 * (TITLEROWWIDTH + 1) - 1 : count += 3 * (TITLEROWWIDTH + 1) - 1
        End Select
        With My.Computer.FileSystem
            ' The export file sits beside the loaded ROM, with the ROM's extension replaced by
            ' "_title.txt".
            sFilename = .GetFileInfo(FILENAME).FullName.Replace(.GetFileInfo(FILENAME).Extension, "_title.txt")
            ' The False argument overwrites any earlier export rather than appending to it.
            .WriteAllText(sFilename, exportBytes("Title Data", start, count), False)
        End With
        MessageBox.Show("Saved " & sFilename & " to disk", "Export Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)
        OpenNotePad(sFilename)
    End Sub

    ''' <summary>
    ''' A level as a .lvl holds it: its index, its walls and dots, the energy dots, then its inside,
    ''' outer and dot colours, plain and Plus.
    ''' </summary>
    Public Function getLevelBin(ByVal level As Integer) As Byte()
        ' There are MAZEHEIGHT + 1 rows because rows run from 0 to MAZEHEIGHT inclusive.
        Dim rows As Integer = MAZEHEIGHT + 1
        Dim data As New List(Of Byte)
        ' The zero-based level index is kept for reference only. importDatafromBin skips this
        ' byte, so a level always lands in the current level.
        data.Add(CByte(level))
        ' A level's dots follow its walls directly, so one Take copies both blocks.
        data.AddRange(BIN.Skip(levelLoc(level)).Take(rows * (WALLBYTES + DOTBYTES)))
        data.AddRange(BIN.Skip(ENERGYLOC).Take(rows * DOTBYTES))
        ' Six colour bytes follow: the three plain ones, then the three Plus ones, each set in
        ' kind order 0, 1, 2. importDatafromBin reads them back in this same order.
        For Each plus As Boolean In New Boolean() {False, True}
            For kind As Integer = 0 To 2
                data.Add(BIN(colorLoc(kind, level + 1, plus)))
            Next
        Next
        ' The result is 1 + rows * (WALLBYTES + 2 * DOTBYTES) + 6 bytes long, which is the minimum
        ' that importDatafromBin checks for.
        Return data.ToArray
    End Function

    ''' <summary>
    ''' Writes a level from getLevelBin's form into CURRENTLEVEL and redraws it.
    ''' </summary>
    Public Sub importDatafromBin(ByVal data() As Byte)
        Dim rows As Integer = MAZEHEIGHT + 1
        ' Reading starts at 1 so the stored level index is skipped.
        Dim i As Integer = 1
        ' The length is checked before anything is written, so a short file leaves BIN unchanged.
        ' The undo snapshot taken by the caller still remains.
        If data.Length < 1 + rows * (WALLBYTES + DOTBYTES + DOTBYTES) + 6 Then
            MessageBox.Show("The file is too short to hold a level.", "Invalid level file", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' The data is written to the current level whatever index it was exported from. This lets
        ' a copy of level 2 be pasted onto level 5.
        Array.Copy(data, i, BIN, levelLoc(CURRENTLEVEL - 1), rows * (WALLBYTES + DOTBYTES))
        i += rows * (WALLBYTES + DOTBYTES)
        ' The energy dot table is shared, so importing it changes the energy dots of every level.
        Array.Copy(data, i, BIN, ENERGYLOC, rows * DOTBYTES)
        i += rows * DOTBYTES
        For Each plus As Boolean In New Boolean() {False, True}
            For kind As Integer = 0 To 2
                BIN(colorLoc(kind, CURRENTLEVEL, plus)) = data(i)
                i += 1
            Next
        Next
        ' The colour buttons must be refreshed first, because loadLevel takes the dot foreground
        ' from ToolStripButtonDotColor.
        loadColors(CURRENTLEVEL, ToolStripButtonPlus.Checked)
        loadLevel()
    End Sub

    ''' <summary>
    ''' Puts the current level on the maze undo stack, so Undo brings it back after a paste or
    ''' import of a whole level.
    ''' </summary>
    Public Sub UndoPasteEntireLevel()
        ' The snapshot uses getLevelBin's form, the same form that importDatafromBin reads.
        mazeUndo.Add(getLevelBin(CURRENTLEVEL - 1))
        ' Once more than 100 snapshots are held, one is dropped to limit the stack.
        If mazeUndo.Count > 100 Then mazeUndo.Remove(1)
        mazeundobutstate = True
        ToolStripMenuItemUndo.Enabled = True
    End Sub

    Private Sub ToolStripMenuItemExportLevel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItemExportLevel.Click
        With SaveFileDialog1
            ' The suggested name is the ROM's base name plus "_level_" and the one-based level
            ' number.
            .FileName = Path.GetFileNameWithoutExtension(FILENAME) & "_level_" & CURRENTLEVEL.ToString & ".lvl"
            .Filter = "Level (*.lvl)|*.lvl"
            ' Cancelling the dialog writes nothing.
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then File.WriteAllBytes(.FileName, getLevelBin(CURRENTLEVEL - 1))
        End With
    End Sub

    Private Sub ToolStripMenuItemExportAllLevels_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItemExportAllLevels.Click
        Dim sFilename As String, names As String = ""
        ' Levels are numbered from 1 here, while getLevelBin takes a zero-based index, hence level
        ' - 1.
        For level As Integer = 1 To NUMMAZES
            ' All files go into the ROM's folder, and WriteAllBytes replaces any files of the same
            ' name.
            sFilename = Path.Combine(Path.GetDirectoryName(Path.GetFullPath(FILENAME)), Path.GetFileNameWithoutExtension(FILENAME) & "_level_" & level.ToString & ".lvl")
            File.WriteAllBytes(sFilename, getLevelBin(level - 1))
            names &= sFilename & vbCrLf
        Next
        MessageBox.Show("Saved to disk:" & vbCrLf & names, "Export Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub ToolStripMenuItemImportLevel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItemImportLevel.Click
        With OpenFileDialog1
            .FileName = ""
            .Filter = "Level (*.lvl)|*.lvl"
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' The snapshot is pushed before the file is read, so Undo can restore the level
                ' after the import.
                UndoPasteEntireLevel()
                importDatafromBin(File.ReadAllBytes(.FileName))
            End If
        End With
    End Sub

    Private Sub CopyEntireLevelToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CopyEntireLevelToolStripMenuItem.Click
        ' getLevelBin builds a new array, so later edits to the level do not change the clip.
        levelClip = getLevelBin(CURRENTLEVEL - 1)
        ' Paste becomes available only after a copy, which is what keeps levelClip set when Paste
        ' runs.
        PasteEntireLevelToolStripMenuItem.Enabled = True
    End Sub

    Private Sub PasteEntireLevelToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PasteEntireLevelToolStripMenuItem.Click
        UndoPasteEntireLevel()
        importDatafromBin(levelClip)
    End Sub

    Private Sub ToolStripMenuItemSnapshot_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItemSnapshot.Click
        Dim sFilename As String
        ' The bitmap takes the full size of the grid control, including any headers.
        Using bmp As New Bitmap(dgvMaze.Width, dgvMaze.Height)
            ' DrawToBitmap goes through the grid's painting handlers, so the image shows the walls
            ' and dots as custom-drawn on screen.
            dgvMaze.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
            With My.Computer.FileSystem
                ' The file name carries the one-based level number, so snapshots of different
                ' levels do not overwrite each other.
                sFilename = .GetFileInfo(FILENAME).FullName.Replace(.GetFileInfo(FILENAME).Extension, "_maze_" & CURRENTLEVEL.ToString & ".png")
            End With
            ' The bitmap is saved inside the Using block, before it is disposed.
            bmp.Save(sFilename, Imaging.ImageFormat.Png)
        End Using
        MessageBox.Show("Saved " & sFilename & " to disk", "Export Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Class
