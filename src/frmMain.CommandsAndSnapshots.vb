' Runs the main form's menu and toolbar commands: export sprite bytes and maze levels as ".byte"
' text files, toggle gridlines, headers, dot reflection and expert mode, make bulk maze edits, and
' apply a patch to the loaded file. Each bulk edit calls addUndoAction(0, 0) before it changes any
' cell. createSnapShot and createSnapShotfromLoc turn a grid, or raw sprite bytes in BIN, into a
' Collection of cCell entries, with keyed "level", "bank" or "sprite" entries placed at its front.
' Each cell entry holds its column and row as offsets from the entry before it. applySnapShot adds
' those offsets up to put the cells back on a grid. State is shared through module-level values
' such as ROMTYPE, MAZEWIDTH, MAZEHEIGHT, CURRENTLEVEL, DOTREFLECT, FILENAME, BIN and Tiles.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub ExportSpriteDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportSpriteDataToolStripMenuItem.Click
        Dim i As Integer
        Dim sExport As String = ";Sprite Data" & vbCrLf
        Dim sFilename As String
        Dim t As Tile
        ' Counts bytes on the current ".byte" line; it is set once before all tiles, so its count
        ' carries on from one tile into the next.
        Dim iNewLine As Integer = 0
        For Each t In Tiles
            ' Each tile gets a header line with its start and end written as four-digit hex, for
            ' example a start of 512 gives "$0200".
            sExport = sExport & ";Export Range: $" & t.StartLocation.ToString("X").PadLeft(4, "0"c) & " to $" & t.EndLocation.ToString("X").PadLeft(4, "0"c) & vbCrLf & "         .byte     "
            ' The range runs to EndLocation + 15, so a tile yields End - Start + 16 bytes; Start =
            ' End = 0 gives 16 bytes, which is exactly one full line.
            For i = t.StartLocation To t.EndLocation + 15
                sExport = sExport & (ConvertNumtoHex(BIN(i)) & ",")
                iNewLine = iNewLine + 1
                ' At 16 values the trailing comma is trimmed and the line is ended; a new ".byte"
                ' prefix is started only if more bytes of this tile follow.
                If iNewLine = 16 Then
                    iNewLine = 0
                    sExport = sExport.TrimEnd(","c) & vbCrLf
                    If i <> t.EndLocation + 15 Then
                        sExport = sExport & "         .byte     "
                    End If
                End If
            Next
            ' Trims the comma left by a partly filled last line; if the tile ended exactly on a
            ' 16-byte boundary, the line already ends in vbCrLf, so this adds a blank line.
            sExport = sExport.TrimEnd(","c) & vbCrLf
        Next
        With My.Computer.FileSystem
            ' Swaps the ROM file's extension for "_sprite.txt" in its full path, e.g. "game.nes"
            ' becomes "game_sprite.txt"; String.Replace swaps every occurrence of that extension
            ' text in the path.
            sFilename = .GetFileInfo(FILENAME).FullName.Replace(.GetFileInfo(FILENAME).Extension, "_sprite.txt")
            ' The False argument overwrites any earlier export rather than appending to it.
            .WriteAllText(sFilename, sExport, False)
        End With
        MessageBox.Show("Saved " & sFilename & " to disk", "Export Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)
        OpenNotePad(sFilename)
    End Sub
    Private Sub ToolStripMenuItemExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportLevelToolStripMenuItem.Click
        Dim sExport As String = ""
        Dim sFilename As String
        ' CURRENTLEVEL counts from 1 while the maze, dot and energy-dot routines take a 0-based
        ' index, hence the -1; the three Write calls run before the Export calls, so whatever they
        ' store is in place when the text is built.
        WriteMazeToBuffer(CURRENTLEVEL - 1)
        WriteDotsToBuffer(CURRENTLEVEL - 1)
        WriteEnergyDotsToBuffer(CURRENTLEVEL - 1)
        sExport = ExportMaze(CURRENTLEVEL - 1) & vbCrLf & ExportDots(CURRENTLEVEL - 1) & vbCrLf & ExportEnergyDots()
        With My.Computer.FileSystem
            ' The output name carries the 1-based level number, e.g. level 3 of "game.nes" gives
            ' "game_maze_3.txt".
            sFilename = .GetFileInfo(FILENAME).FullName.Replace(.GetFileInfo(FILENAME).Extension, "_maze_" & CURRENTLEVEL.ToString & ".txt")
            .WriteAllText(sFilename, sExport, False)
        End With
        MessageBox.Show("Saved " & sFilename & " to disk", "Export Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)
        OpenNotePad(sFilename)
    End Sub
    Private Sub ToolStripMenuItemExportAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportAllLevelsToolStripMenuItem.Click
        Dim sExport As String = ""
        Dim sFilename As String
        Dim i As Integer
        ' Only the level open in the editor is written back before the loop; every other level is
        ' exported from whatever those routines already hold.
        WriteMazeToBuffer(CURRENTLEVEL - 1)
        WriteDotsToBuffer(CURRENTLEVEL - 1)
        WriteEnergyDotsToBuffer(CURRENTLEVEL - 1)
        ' Maze and dot text is emitted per level, while energy dots are exported once after the
        ' loop.
        For i = 1 To NUMMAZES
            sExport = sExport & ExportMaze(i - 1) & vbCrLf
            sExport = sExport & ExportDots(i - 1) & vbCrLf
        Next
        sExport = sExport & ExportEnergyDots() & vbCrLf
        With My.Computer.FileSystem
            sFilename = .GetFileInfo(FILENAME).FullName.Replace(.GetFileInfo(FILENAME).Extension, "_maze_All.txt")
            .WriteAllText(sFilename, sExport, False)
        End With
        MessageBox.Show("Saved " & sFilename & " to disk", "Export Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)
        OpenNotePad(sFilename)
    End Sub
    Private Sub ToolStripButtonGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonGrid.Click, ToolStripMenuItemToggleGridlines.Click
        Dim iMazeHeight As Integer
        ' Rows are numbered 0 to MAZEHEIGHT, so the grid has MAZEHEIGHT + 1 rows; ROMTYPE 1 and 2
        ' show one row fewer.
        iMazeHeight = MAZEHEIGHT + 1
        If ROMTYPE = 2 Or ROMTYPE = 1 Then
            iMazeHeight = iMazeHeight - 1
        End If
        ' The command acts only on the grid of the selected tab; any other tab leaves every grid
        ' unchanged.
        Select Case TabControl1.SelectedTab.Name
            Case tabMaze.Name
                ' The grid is resized only while headers are hidden, at 18 per cell plus 4; when
                ' headers are shown, their own sizing in ViewToolStripMenuItemHeadings_Click is
                ' kept.
                If Not dgvMaze.RowHeadersVisible Then
                    dgvMaze.Height = (iMazeHeight * 18) + 4
                    dgvMaze.Width = ((MAZEWIDTH + 1) * 18) + 4
                End If
                If dgvMaze.CellBorderStyle = DataGridViewCellBorderStyle.Single Then
                    dgvMaze.CellBorderStyle = DataGridViewCellBorderStyle.None
                Else
                    dgvMaze.CellBorderStyle = DataGridViewCellBorderStyle.Single
                End If

            Case tabGraphics.Name
                If dgvSprite.CellBorderStyle = DataGridViewCellBorderStyle.Single Then
                    dgvSprite.CellBorderStyle = DataGridViewCellBorderStyle.None
                Else
                    dgvSprite.CellBorderStyle = DataGridViewCellBorderStyle.Single
                End If
            Case TabTitle.Name
                If dgvTitle.CellBorderStyle = DataGridViewCellBorderStyle.Single Then
                    dgvTitle.CellBorderStyle = DataGridViewCellBorderStyle.None
                Else
                    dgvTitle.CellBorderStyle = DataGridViewCellBorderStyle.Single
                End If
        End Select
    End Sub
    Private Sub MazeOrderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MazeOrderToolStripMenuItem.Click
        dlgMazeOrder.ShowDialog()
    End Sub
    Private Sub SetGameColorsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetGameColorsToolStripMenuItem.Click
        dlgGameColors.ShowDialog()
    End Sub
    Private Sub ViewToolStripMenuItemHeadings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewToolStripMenuItemHeadings.Click
        Dim iMazeHeight As Integer = MAZEHEIGHT + 1
        Dim iMazeWidth As Integer = MAZEWIDTH + 1
        ' This height reduction covers ROMTYPE 1, 2, 6 and 7, a wider set than the gridline toggle
        ' uses.
        If ROMTYPE = 2 Or ROMTYPE = 1 Or ROMTYPE = 6 Or ROMTYPE = 7 Then
            iMazeHeight = iMazeHeight - 1
        End If
        Select Case TabControl1.SelectedTab.Name
            Case tabMaze.Name
                With dgvMaze
                    If .RowHeadersVisible Then
                        .RowHeadersVisible = False
                        .ColumnHeadersVisible = False
                        ' Hidden headers leave room for the border: 4 extra with single cell
                        ' borders, 2 without. If MAZEWIDTH were 27, the width would be 28 * 18 + 4
                        ' = 508.
                        If .CellBorderStyle = DataGridViewCellBorderStyle.Single Then
                            .Height = (iMazeHeight * 18) + 4
                            .Width = (iMazeWidth * 18) + 4
                        Else
                            .Height = (iMazeHeight * 18) + 2
                            .Width = (iMazeWidth * 18) + 2
                        End If

                    Else
                        ' Showing headers adds the header strip height and width to the
                        ' 18-per-cell size, plus a 2 margin.
                        .Height = .ColumnHeadersHeight + (iMazeHeight * 18) + 2
                        .Width = .RowHeadersWidth + (iMazeWidth * 18) + 2
                        .RowHeadersVisible = True
                        .ColumnHeadersVisible = True
                    End If
                End With
            Case tabGraphics.Name
                With dgvSprite
                    If .RowHeadersVisible Then
                        .RowHeadersVisible = False
                        .ColumnHeadersVisible = False
                        ' The sprite grid has fixed sizes, 451 by 227 without headers; with
                        ' headers, the header size is added to 448 and 224, each plus 2.
                        .Height = 451
                        .Width = 227
                    Else
                        .Height = .ColumnHeadersHeight + 448 + 2
                        .Width = .RowHeadersWidth + 224 + 2
                        .RowHeadersVisible = True
                        .ColumnHeadersVisible = True
                    End If
                End With
            Case TabTitle.Name
                With dgvTitle
                    If .RowHeadersVisible Then
                        .RowHeadersVisible = False
                        .ColumnHeadersVisible = False
                    Else
                        .RowHeadersVisible = True
                        .ColumnHeadersVisible = True
                    End If
                    ' The title grid's size is left to ResizeTitleDGV after the header flags
                    ' change.
                    ResizeTitleDGV()
                End With
        End Select
    End Sub
    Private Sub SetEmulatorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetEmulatorToolStripMenuItem.Click
        launchSetEmulator()
    End Sub
    Private Sub SetHackoMaticToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetHackoMaticToolStripMenuItem.Click
        launchSetHOM()
    End Sub
    Private Sub ToolStripButtonReflectDots_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonReflectDots.Click
        ToggleReflect()
    End Sub
    ''' <summary>
    ''' The button text itself holds the toggle state: the text is checked to decide the new state,
    ''' and DOTREFLECT is set to match it.
    ''' </summary>
    Private Sub ToggleReflect()
        With ToolStripButtonReflectDots
            If .Text = "Dot Reflect Off" Then
                .Text = "Dot Reflect On"
                .Image = ImageList1.Images("ReflectOn")
                DOTREFLECT = True
            Else
                .Text = "Dot Reflect Off"
                DOTREFLECT = False
                .Image = ImageList1.Images("ReflectOff")
            End If
        End With
    End Sub

    Private Sub ToolStripButtonExpertMode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonExpertMode.CheckedChanged
        With ToolStripButtonExpertMode
            If .Checked Then
                .Image = ImageList1.Images("GreenFlag")
                .Text = "Expert Mode On (Maze rules not enforced)"
            Else
                .Image = ImageList1.Images("RedFlag")
                .Text = "Expert Mode Off (Maze rules enforced)"
            End If
            ' The tooltip is copied from the new text, so both always describe the current Checked
            ' state.
            .ToolTipText = .Text
        End With
    End Sub

    Private Sub ToolStripButtonClearAllDots_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonClearAllDots.Click
        Dim row, col As Integer
        ' Records an undo step before any cell is cleared, so the whole clear can be undone as one
        ' action.
        addUndoAction(0, 0)
        For col = 0 To dgvMaze.ColumnCount - 1
            For row = 0 To dgvMaze.RowCount - 1
                ' Only cells whose Tag is "l" are emptied; every other tag, walls included, is
                ' left alone.
                If dgvMaze.Item(col, row).Tag = "l" Then
                    setEmpty(dgvMaze.Item(col, row))
                End If
            Next
        Next
    End Sub

    Private Sub ToolStripButtonAddDot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonAddDot.Click
        Dim BAK_DOTREFLECT As Boolean
        Dim row, col As Integer
        addUndoAction(0, 0)
        ' DOTREFLECT is forced off for the fill and restored after it, so setDot sees reflection
        ' off for every cell this fill sets.
        BAK_DOTREFLECT = DOTREFLECT
        DOTREFLECT = False
        ' Column starts at 2 and row at 1, so the left, upper and upper-left neighbours checked
        ' below always exist.
        For col = 2 To MAZEWIDTH - 1
            For row = 1 To MAZEHEIGHT - 1
                ' A dot is placed only in a "0" cell whose left, upper and upper-left neighbours
                ' are not "#"; cells filled earlier in this loop are already changed when later
                ' cells check them.
                If dgvMaze.Item(col, row).Tag = "0" AndAlso (dgvMaze.Item(col - 1, row).Tag <> "#" And dgvMaze.Item(col, row - 1).Tag <> "#" And dgvMaze.Item(col - 1, row - 1).Tag <> "#") Then
                    setDot(dgvMaze.Item(col, row))
                End If
            Next
        Next
        DOTREFLECT = BAK_DOTREFLECT
    End Sub

    Private Sub ToolStripButtonClearMaze_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonClearMaze.Click
        Dim row, col, i As Integer
        addUndoAction(0, 0)
        ' Empties the full grid from 0 to MAZEWIDTH by 0 to MAZEHEIGHT before drawing the border.
        For col = 0 To MAZEWIDTH
            For row = 0 To MAZEHEIGHT
                setEmpty(dgvMaze.Item(col, row))
            Next
        Next
        ' MAZEWIDTH / 2 is a floating-point division whose result is rounded to Integer for the
        ' loop limit (27 / 2 = 13.5 becomes 14), so only the left half of the top and bottom rows
        ' is drawn.
        For i = 1 To (MAZEWIDTH / 2)
            setMaze(dgvMaze.Item(i, 0))
            setMaze(dgvMaze.Item(i, MAZEHEIGHT))
        Next
        ' Column 1 is the only vertical edge drawn, for the rows between the top and bottom border
        ' rows.
        For i = 1 To MAZEHEIGHT - 1
            setMaze(dgvMaze.Item(1, i))
        Next
    End Sub

    Private Sub ToolStripMenuItemPartFileCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPartFileCopy.Click
        dlgPartialCopy.ShowDialog()
    End Sub

    Private Sub ToolStripMenuItemMakeFast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemMakeFast.Click
        Dim diffName As String
        If MessageBox.Show("This modification will write current changes to disk.  Are you sure you want to continue", "Confirm modification", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' An empty name from GetBufferFromArchive stops the command before anything is applied
            ' or saved.
            diffName = GetBufferFromArchive()
            If diffName = "" Then
                Exit Sub
            End If
            ApplyDiff(diffName)
            ' The patched buffer is saved before LoadROM, so the reload reads the modified file;
            ' the diff file is deleted only after it has been applied.
            SaveToDisk(FILENAME, False)
            LoadROM()
            My.Computer.FileSystem.DeleteFile(diffName)
        End If
    End Sub

    ''' <summary>
    ''' Mirrors a column across the maze: with MAZEWIDTH = 27, column 1 maps to 27 and column 27
    ''' maps to 1.
    ''' </summary>
    Public Function reflectColumn(ByVal col, ByVal row) As Integer
        Return (MAZEWIDTH - col + 1)
    End Function

    ''' <summary>
    ''' Each cCell after the first holds its column and row as offsets from the cell before it, not
    ''' as absolute positions; the first cell has offsets 0, 0.
    ''' </summary>
    Public Function createSnapShot(ByVal dgv As DataGridView) As Collection
        Dim clip As New Collection
        Dim prevCell As cCell = Nothing
        Select Case dgv.Name
            Case dgvMaze.Name
                ' Scans row by row, so within a row the offset is (1, 0), and at the start of each
                ' new row it is (-MAZEWIDTH, 1).
                For y As Integer = 0 To MAZEHEIGHT
                    For x As Integer = 0 To MAZEWIDTH
                        With dgv(x, y)
                            If clip.Count = 0 Then
                                clip.Add(New cCell(0, 0, .Value, .Style.BackColor, .Tag))
                            Else
                                clip.Add(New cCell(x - prevCell.ColumnIndex, .RowIndex - prevCell.RowIndex, .Value, .Style.BackColor, .Tag))
                            End If
                            prevCell = New cCell(x, y, .Value, .Style.BackColor, .Tag)
                        End With
                    Next
                Next
                ' The level text is inserted before index 1 under key "level", so the cell entries
                ' come after it.
                clip.Add(ToolStripcbLevel.Text, "level", 1)
            Case dgvSprite.Name
                For row As Integer = 0 To dgv.RowCount - 1
                    For col As Integer = 0 To dgv.ColumnCount - 1
                        With dgv.Item(col, row)
                            If clip.Count = 0 Then
                                clip.Add(New cCell(0, 0, .Value, .Style.BackColor, .Tag))
                            Else
                                clip.Add(New cCell(col - prevCell.ColumnIndex, .RowIndex - prevCell.RowIndex, .Value, .Style.BackColor, .Tag))
                            End If
                            prevCell = New cCell(col, row, .Value, .Style.BackColor, .Tag)
                        End With
                    Next
                Next
                ' "bank" is inserted at the front, then "sprite" is inserted ahead of it, so the
                ' Collection starts with sprite, then bank, then the cells.
                clip.Add(cbBank.SelectedIndex, "bank", 1)
                clip.Add(cbSprite.SelectedIndex, "sprite", 1)
            Case dgvTitle.Name
                Dim tempCell As cCell
                For row As Integer = 0 To dgv.RowCount - 1
                    For col As Integer = 0 To dgv.ColumnCount - 1
                        With dgv.Item(col, row)
                            ' Title cells keep their data in a cCell in the grid cell's Tag; an
                            ' empty Tag is stored with Nothing value and tag but keeps its back
                            ' color.
                            tempCell = CType(.Tag, cCell)
                            If clip.Count = 0 Then
                                If tempCell Is Nothing Then
                                    clip.Add(New cCell(0, 0, Nothing, .Style.BackColor, Nothing))
                                Else
                                    clip.Add(New cCell(0, 0, tempCell.Value, .Style.BackColor, tempCell.Tag))
                                End If
                            Else
                                If tempCell Is Nothing Then
                                    clip.Add(New cCell(col - prevCell.ColumnIndex, .RowIndex - prevCell.RowIndex, Nothing, .Style.BackColor, Nothing))
                                Else
                                    clip.Add(New cCell(col - prevCell.ColumnIndex, .RowIndex - prevCell.RowIndex, tempCell.Value, .Style.BackColor, tempCell.Tag))
                                End If
                            End If
                            If tempCell Is Nothing Then
                                prevCell = New cCell(col, row, Nothing, .Style.BackColor, Nothing)
                            Else
                                prevCell = New cCell(col, row, tempCell.Value, .Style.BackColor, tempCell.Tag)
                            End If
                        End With
                    Next
                Next
        End Select
        Return clip

    End Function

    ''' <summary>
    ''' Builds the same offset-encoded sprite snapshot as createSnapShot, but reads bytes straight
    ''' from BIN for bank b and sprite s instead of from the grid.
    ''' </summary>
    Public Function createSnapShotfromLoc(ByVal b As Integer, ByVal s As Integer) As Collection
        Dim clip As New Collection
        Dim c As Color
        Dim colorKey As String
        Dim prevCell As cCell = Nothing
        Dim curLoc As Integer
        Dim bits As String

        ' Tiles is indexed with b + 1, so b counts from 0.
        Dim curTile As Tile = Tiles(b + 1)
        Dim r As Integer = 0
        Select Case ROMTYPE
            Case 0
                ' Here one sprite spans 2 bytes per row, and its rows are 256 bytes apart; the
                ' loop runs from the highest row address down to curLoc, so r = 0 holds the bytes
                ' at curLoc + 3840.
                curLoc = curTile.StartLocation + (s * 2)
                For y As Integer = curLoc + (15 * 256) To curLoc Step -256
                    ' Each row is the two bytes at y and y + 1 converted to bits and joined into
                    ' one string.
                    bits = ConvertNumbertoBinary(BIN(y)) & ConvertNumbertoBinary(BIN(y + 1))
                    ' Every 2-bit pair is one pixel, so the pixel column is i / 2; for example,
                    ' bits starting "0110" give lblColor1 for column 0 and lblColor2 for column 1.
                    For i As Integer = 0 To bits.Length - 1 Step 2
                        colorKey = bits.Substring(i, 2)
                        Select Case colorKey
                            Case "00"
                                c = lblColor0.BackColor
                            Case "01"
                                c = lblColor1.BackColor
                            Case "10"
                                c = lblColor2.BackColor
                            Case "11"
                                c = lblColor3.BackColor
                        End Select
                        If clip.Count = 0 Then
                            clip.Add(New cCell(0, 0, "", c, colorKey))
                        Else
                            ' Uses the same offset encoding as createSnapShot: each cell stores
                            ' its position minus the previous cell's position.
                            clip.Add(New cCell(CInt(i / 2) - prevCell.ColumnIndex, r - prevCell.RowIndex, "", c, colorKey))
                        End If
                        prevCell = New cCell((i / 2), r, "", c, colorKey)
                    Next
                    r = r + 1
                Next
            Case Else
                ' In this layout a sprite takes 16 consecutive bytes with two bytes per row, so 16
                ' rows run from curLoc to curLoc + 30.
                curLoc = curTile.StartLocation + (s * 16)
                For y As Integer = curLoc To curLoc + (15 * 2) Step 2
                    bits = ConvertNumbertoBinary(BIN(y)) & ConvertNumbertoBinary(BIN(y + 1))
                    For i As Integer = 0 To bits.Length - 1 Step 2
                        colorKey = bits.Substring(i, 2)
                        Select Case colorKey
                            Case "00"
                                c = lblColor0.BackColor
                            Case "01"
                                c = lblColor1.BackColor
                            Case "10"
                                c = lblColor2.BackColor
                            Case "11"
                                c = lblColor3.BackColor
                        End Select
                        If clip.Count = 0 Then
                            clip.Add(New cCell(0, 0, "", c, colorKey))
                        Else
                            clip.Add(New cCell(CInt(i / 2) - prevCell.ColumnIndex, r - prevCell.RowIndex, "", c, colorKey))
                        End If
                        prevCell = New cCell((i / 2), r, "", c, colorKey)
                    Next
                    r = r + 1
                Next
        End Select
        ' The bank and sprite indexes are put at the front under keys, just as createSnapShot does
        ' for the sprite grid.
        clip.Add(b, "bank", 1)
        clip.Add(s, "sprite", 1)
        Return clip
    End Function

    ''' <summary>
    ''' Replays a snapshot by starting at cell (0, 0) and, after writing entry i, adding the offsets
    ''' stored in entry i + 1 to reach the next position.
    ''' </summary>
    Public Sub applySnapShot(ByVal clip As Collection, ByVal dgv As DataGridView)
        Dim i, iCurrentRow, iCurrentCol As Integer
        iCurrentRow = 0
        iCurrentCol = 0
        Dim skeytag As String
        Dim skeyb, skeys As String
        Dim tempCell As cCell
        Select Case dgv.Name
            Case dgvMaze.Name
                skeytag = CType(clip("level"), String)
                ' The keyed entry is removed from the passed Collection itself so that indexes 1
                ' to Count are cells only; a second call with the same Collection would find no
                ' "level" key, and Collection raises an error for a missing key.
                clip.Remove("level")
                If clip.Count > 0 Then
                    For i = 1 To clip.Count
                        ' Entries are written through setCell using only their tag and back color;
                        ' the False argument is passed on unchanged.
                        setCell(dgv, iCurrentRow, iCurrentCol, clip(i).Tag, clip(i).BackColor, False)
                        If i < clip.Count Then
                            iCurrentRow = iCurrentRow + clip(i + 1).RowIndex
                            iCurrentCol = iCurrentCol + clip(i + 1).ColumnIndex
                        End If
                    Next
                End If
            Case dgvSprite.Name
                skeyb = CType(clip("bank"), String)
                clip.Remove("bank")
                skeys = CType(clip("sprite"), String)
                clip.Remove("sprite")
                ' The bank and sprite selections are restored before any cell is written, so the
                ' cells land on the restored sprite; each one is assigned only when it differs.
                If cbBank.SelectedIndex <> CInt(skeyb) Then
                    cbBank.SelectedIndex = CInt(skeyb)
                End If
                If cbSprite.SelectedIndex <> CInt(skeys) Then
                    cbSprite.SelectedIndex = CInt(skeys)
                End If
                If clip.Count > 0 Then
                    For i = 1 To clip.Count
                        tempCell = CType(clip(i), cCell)
                        With dgv.Item(iCurrentCol, iCurrentRow)
                            .Tag = tempCell.Tag
                            .Style.BackColor = tempCell.BackColor
                        End With
                        ' Each cell gets its tag and color first, then setPixel is called with its
                        ' row and ROMTYPE.
                        setPixel(dgv, iCurrentRow, ROMTYPE)
                        If i < clip.Count Then
                            iCurrentRow = iCurrentRow + clip(i + 1).RowIndex
                            iCurrentCol = iCurrentCol + clip(i + 1).ColumnIndex
                        End If
                    Next
                End If
            Case dgvTitle.Name
                If clip.Count > 0 Then
                    For i = 1 To clip.Count
                        tempCell = CType(clip(i), cCell)
                        With dgv.Item(iCurrentCol, iCurrentRow)
                            ' Entries whose tag is Nothing are skipped and leave that title cell
                            ' as it was, but their offsets are still added.
                            If Not tempCell.Tag Is Nothing Then
                                ' The grid cell gets a new cCell rather than the snapshot's
                                ' object, and it carries the stored offsets as its column and row.
                                .Tag = New cCell(tempCell.ColumnIndex, tempCell.RowIndex, tempCell.Value, tempCell.BackColor, tempCell.Tag)
                                .Style.BackColor = tempCell.BackColor
                                setTitlePixel(dgv, dgv.Item(iCurrentCol, iCurrentRow), ROMTYPE)
                            End If
                        End With
                        If i < clip.Count Then
                            iCurrentRow = iCurrentRow + clip(i + 1).RowIndex
                            iCurrentCol = iCurrentCol + clip(i + 1).ColumnIndex
                        End If
                    Next
                End If
        End Select
    End Sub

End Class
