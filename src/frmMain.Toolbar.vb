' Implements the maze, sprite and title editor toolbars and the keyboard and mouse painting on the
' sprite grid. The current maze editing mode lives only in the text of ToolStripStatusLabelMode,
' and the refresh and double-click handlers compare against those exact strings. The three colour
' buttons open a Palette dialog, write the chosen byte into BIN at an address that depends on
' ROMTYPE, CURRENTLEVEL and the Plus toggle, then repaint dgvMaze. SHIFTKEY, CTRLKEY and ALTKEY
' are set by the sprite grid's key events and read by its click handler. The fill toggle, once set
' per tab, decides whether a click paints or flood-fills.
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared by the toolbar item and the context menu item, so both refresh whichever tab is
    ''' showing; tabs not listed do nothing.
    ''' </summary>
    Private Sub ToolStripMenuItemRefreshDGV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemRefreshDGV.Click, RefreshToolStripMenuRefreshDGV.Click

        Select Case TabControl1.SelectedTab.Name
            Case tabGraphics.Name
                dgvSprite.Refresh()
            Case TabTitle.Name
                RefreshTitle()
            Case tabMaze.Name
                ' The maze is reloaded from the level data in every mode except fruit mode, where
                ' the grid is only repainted; the string must match the one set elsewhere exactly.
                If ToolStripStatusLabelMode.Text <> "Fruit Mode (Maze Edit Disabled)" Then
                    loadLevel()
                End If
                dgvMaze.Refresh()

        End Select

    End Sub

    Private Sub ToolStripButtonSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonSelect.Click

        ' Leaving fruit and fill mode first means only one editing mode is active at once.
        If FruitLocationsToolStripMenuItem.Checked Then
            FruitLocationsToolStripMenuItem.Checked = False
        End If

        If ToolStripButtonFill.Checked Then
            ToolStripButtonFill.Checked = False
        End If

        ToolStripStatusLabelMode.Text = "Select Mode"
        ' Only select mode gets the maze context menu; maze and dot mode clear it.
        dgvMaze.ContextMenuStrip = cmsMaze

    End Sub

    Private Sub ToolStripButtonMazeMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonMazeMode.Click
        If FruitLocationsToolStripMenuItem.Checked Then
            FruitLocationsToolStripMenuItem.Checked = False
        End If

        If ToolStripButtonFill.Checked Then
            ToolStripButtonFill.Checked = False
        End If
        ToolStripStatusLabelMode.Text = "Maze Mode"
        dgvMaze.ContextMenuStrip = Nothing
        ' Clearing the selection stops cells picked in select mode from staying highlighted once
        ' painting starts.
        dgvMaze.ClearSelection()

    End Sub

    Private Sub ToolStripButtonDotMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonDotMode.Click
        If FruitLocationsToolStripMenuItem.Checked Then
            FruitLocationsToolStripMenuItem.Checked = False
        End If

        If ToolStripButtonFill.Checked Then
            ToolStripButtonFill.Checked = False
        End If
        ToolStripStatusLabelMode.Text = "Dot Mode"
        dgvMaze.ContextMenuStrip = Nothing
        dgvMaze.ClearSelection()

    End Sub

    ''' <summary>
    ''' Also runs when the mode buttons uncheck Fill, so it must handle the maze tab.
    ''' </summary>
    Private Sub ToolStripButtonFill_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonFill.CheckedChanged
        Dim DGV As DataGridView = Nothing

        Select Case TabControl1.SelectedTab.Name
            Case tabGraphics.Name
                DGV = dgvSprite
                gfxcolorfillstate = ToolStripButtonFill.Checked
            Case TabTitle.Name
                DGV = dgvTitle
                titlecolorfillstate = ToolStripButtonFill.Checked
            ' On the maze tab neither stored fill state nor any cursor changes, so the graphics
            ' and title tabs keep their own setting.
            Case Else
                Exit Sub
        End Select

        If ToolStripButtonFill.Checked Then
            ' The fill cursor is an icon embedded in the assembly under the name CurrentAssembly
            ' followed by ".ColorFill.ico".
            DGV.Cursor = New Cursor(Assembly.GetExecutingAssembly.GetManifestResourceStream(CurrentAssembly & ".ColorFill.ico"))
        Else
            DGV.Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' Double-clicking cycles Maze to Dot to Select; from Select it only checks the fruit item, and
    ''' from fruit mode it returns to Maze.
    ''' </summary>
    Private Sub ToolStripStatusLabelMode_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabelMode.DoubleClick

        Select Case ToolStripStatusLabelMode.Text

            Case "Maze Mode"
                ToolStripStatusLabelMode.Text = "Dot Mode"
                dgvMaze.ContextMenuStrip = Nothing

            Case "Dot Mode"
                ToolStripStatusLabelMode.Text = "Select Mode"
                dgvMaze.ContextMenuStrip = cmsMaze

            Case "Select Mode"
                FruitLocationsToolStripMenuItem.Checked = True

            Case "Fruit Mode (Maze Edit Disabled)"
                FruitLocationsToolStripMenuItem.Checked = False
                ToolStripStatusLabelMode.Text = "Maze Mode"
                dgvMaze.ContextMenuStrip = Nothing
        End Select

    End Sub

    ''' <summary>
    ''' Only maze cells tagged "#" take the inner colour as background; all other cells keep theirs.
    ''' </summary>
    Private Sub RefreshBarColors(ByVal BC As Color)
        Dim row As Integer
        Dim col As Integer
        With dgvMaze

            For col = 0 To .ColumnCount - 1
                For row = 0 To .RowCount - 1
                    If .Item(col, row).Tag = "#" Then
                        .Item(col, row).Style.BackColor = BC
                    End If
                Next
            Next

        End With

    End Sub

    ''' <summary>
    ''' Unlike the bar colour, the dot colour is applied as ForeColor to every cell of the maze
    ''' grid, whatever its tag.
    ''' </summary>
    Private Sub RefreshDotColors(ByVal DC As Color)
        Dim row As Integer
        Dim col As Integer
        With dgvMaze

            For col = 0 To .ColumnCount - 1
                For row = 0 To .RowCount - 1
                    .Item(col, row).Style.ForeColor = DC
                Next
            Next

        End With

    End Sub

    ''' <summary>
    ''' The button Tag holds the current colour as a two-character hex string, which also places the
    ''' palette cursor.
    ''' </summary>
    Private Sub ToolStripButtonBarColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripLabelBarColor.Click, ToolStripButtonBarColor.Click
        Using palette As New Palette

        With palette
            .Text = "Select Inner Color"
            .isDialog = True

            ' The first hex digit gives the column and the second the row, so a tag of "1A" opens
            ' at column 1, row 10; a tag shorter than two hex characters makes this fail.
            .initialColumn = Int32.Parse(ToolStripButtonBarColor.Tag(0), Globalization.NumberStyles.HexNumber)
            .initialRow = Int32.Parse(ToolStripButtonBarColor.Tag(1), Globalization.NumberStyles.HexNumber)

            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ToolStripButtonBarColor.BackColor = .dgv.CurrentCell.Style.BackColor

                ' With Plus off the inner colour is one byte per level starting at BARCOLORLOC.
                ' With Plus on, the PacMan_Plus, Development and Arrangement types use block 3 of
                ' NUMMAZES + 8 bytes: for NUMMAZES = 10 and level 3, the index is BARCOLORLOC + 54
                ' + 2.
                If ToolStripButtonPlus.Checked Then
                    Select Case ROMTYPE
                        Case SupportedROM.PacMan_Plus, SupportedROM.PacMan_Development, SupportedROM.PacMan_Arrangement
                            BIN(BARCOLORLOC + (3 * (NUMMAZES + 8)) + CURRENTLEVEL - 1) = ConvertHextoNum(.SelectedHex)
                        Case SupportedROM.PacMan
                            ' PacMan ignores BARCOLORLOC and uses a fixed address for its Plus
                            ' inner colour.
                            BIN(5741 + CURRENTLEVEL - 1) = ConvertHextoNum(.SelectedHex)
                        Case Else
                            ' The other types keep Plus inner colours in block 3 of NUMMAZES
                            ' bytes, as the outer and dot Case Else keep Plus in blocks 4 and 5.
                            BIN(BARCOLORLOC + (3 * NUMMAZES) + CURRENTLEVEL - 1) = ConvertHextoNum(.SelectedHex)
                    End Select
                Else
                    ' CURRENTLEVEL is 1-based, so level 1 writes BARCOLORLOC itself.
                    BIN(BARCOLORLOC + (CURRENTLEVEL - 1)) = ConvertHextoNum(.SelectedHex)
                End If
                ToolStripButtonBarColor.ToolTipText = "Inner Color [$" & .SelectedHex & "]"

                ' Saving the new hex in Tag makes the next dialog open on the colour just chosen.
                ToolStripButtonBarColor.Tag = .SelectedHex
                ' Repaints the inner cells from the palette cell's colour, not from the byte just
                ' written.
                RefreshBarColors(.dgv.CurrentCell.Style.BackColor)
                dgvMaze.Refresh()
            End If
        End With
        End Using

    End Sub

    Private Sub ToolStripButtonOutColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripLabelOutColor.Click, ToolStripButtonOutColor.Click
        Using palette As New Palette
        ' Outer colours sit in block 1 of the per-level colour tables, or block 4 when Plus is on;
        ' the dot handler uses blocks 2 and 5 the same way.
        Dim offset As Integer = 1

        If ToolStripButtonPlus.Checked Then
            offset = 4
        End If
        With palette
            .Text = "Select Outer Maze Color"
            .isDialog = True

            .initialColumn = Int32.Parse(ToolStripButtonOutColor.Tag(0), Globalization.NumberStyles.HexNumber)
            .initialRow = Int32.Parse(ToolStripButtonOutColor.Tag(1), Globalization.NumberStyles.HexNumber)

            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ToolStripButtonOutColor.BackColor = .dgv.CurrentCell.Style.BackColor
                Select Case ROMTYPE
                    Case SupportedROM.PacMan
                        ' For PacMan the Plus outer colour starts at 5725 and the normal one 13
                        ' bytes later, so at level 1 the indices are 5725 and 5738.
                        If ToolStripButtonPlus.Checked Then
                            BIN(5725 + CURRENTLEVEL - 1) = ConvertHextoNum(.SelectedHex)
                        Else
                            BIN(5725 + (CURRENTLEVEL - 1) + 13) = ConvertHextoNum(.SelectedHex)
                        End If
                    ' WorldAdventures, MsPacMan, DigDug and Galaxian use fixed addresses and write
                    ' the same byte whether Plus is on or off.
                    Case SupportedROM.WorldAdventures
                        BIN(17965 + CURRENTLEVEL - 1) = ConvertHextoNum(.SelectedHex)
                    Case SupportedROM.PacNGuide
                        BIN(BARCOLORLOC + (offset * NUMMAZES) + CURRENTLEVEL - 1) = ConvertHextoNum(.SelectedHex)
                    Case SupportedROM.MsPacMan
                        BIN(4128 + CURRENTLEVEL - 1) = ConvertHextoNum(.SelectedHex)
                    Case SupportedROM.PacMan_Arrangement, SupportedROM.PacMan_Plus, SupportedROM.PacMan_Development
                        ' These three types space their blocks NUMMAZES + 8 bytes apart: with
                        ' NUMMAZES = 10, Plus on and level 2, the index is BARCOLORLOC + 4 * 18 +
                        ' 1 = BARCOLORLOC + 73.
                        BIN(BARCOLORLOC + (offset * (NUMMAZES + 8)) + CURRENTLEVEL - 1) = ConvertHextoNum(.SelectedHex)
                    Case SupportedROM.DigDug
                        BIN(16 + CURRENTLEVEL - 1) = ConvertHextoNum(.SelectedHex)
                    Case SupportedROM.Galaxian
                        BIN(16 + CURRENTLEVEL - 1) = ConvertHextoNum(.SelectedHex)
                    Case Else
                        ' PacNGuide above and every other type share this NUMMAZES-sized block
                        ' layout.
                        BIN(BARCOLORLOC + (offset * NUMMAZES) + CURRENTLEVEL - 1) = ConvertHextoNum(.SelectedHex)

                End Select

                ToolStripButtonOutColor.ToolTipText = "Outer Color [$" & .SelectedHex & "]"
                ToolStripButtonOutColor.Tag = .SelectedHex

                ' Only a repaint follows; no cell colours are changed here, unlike the inner and
                ' dot handlers.
                dgvMaze.Refresh()

            End If
        End With
        End Using


    End Sub

    Private Sub ToolStripButtonDotColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripLabelDotColor.Click, ToolStripButtonDotColor.Click
        Using palette As New Palette
        ' Block 2 holds normal dot colours and block 5 the Plus ones.
        Dim offset As Integer = 2
        If ToolStripButtonPlus.Checked Then
            offset = 5
        End If
        With palette
            .Text = "Select Dot Color"
            .isDialog = True

            .initialColumn = Int32.Parse(ToolStripButtonDotColor.Tag(0), Globalization.NumberStyles.HexNumber)
            .initialRow = Int32.Parse(ToolStripButtonDotColor.Tag(1), Globalization.NumberStyles.HexNumber)

            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ToolStripButtonDotColor.BackColor = .dgv.CurrentCell.Style.BackColor

                Select Case ROMTYPE
                    Case SupportedROM.WorldAdventures
                        ' WorldAdventures dot colours start 6 bytes after its outer colours at
                        ' 17965.
                        BIN(17971 + CURRENTLEVEL - 1) = ConvertHextoNum(.SelectedHex)
                    Case SupportedROM.MsPacMan
                        BIN(4136 + CURRENTLEVEL - 1) = ConvertHextoNum(.SelectedHex)
                    Case SupportedROM.PacMan_Plus, SupportedROM.PacMan_Development, SupportedROM.PacMan_Arrangement
                        BIN(BARCOLORLOC + (offset * (NUMMAZES + 8)) + CURRENTLEVEL - 1) = ConvertHextoNum(.SelectedHex)
                    Case SupportedROM.PacMan
                        If ToolStripButtonPlus.Checked Then
                            ' PacMan's Plus dot colours start at 5757, while normal ones start at
                            ' 5725 + 24 = 5749, so level 2 writes 5750.
                            BIN(5757 + CURRENTLEVEL - 1) = ConvertHextoNum(.SelectedHex)
                        Else
                            BIN(5725 + 24 + CURRENTLEVEL - 1) = ConvertHextoNum(.SelectedHex)
                        End If
                    Case SupportedROM.PacNGuide
                        BIN(BARCOLORLOC + (offset * NUMMAZES) + CURRENTLEVEL - 1) = ConvertHextoNum(.SelectedHex)
                    Case SupportedROM.DigDug
                        ' DigDug and Galaxian keep dot colours 16 bytes after their outer colours,
                        ' at index 32 for level 1.
                        BIN(32 + CURRENTLEVEL - 1) = ConvertHextoNum(.SelectedHex)
                    Case SupportedROM.Galaxian
                        BIN(32 + CURRENTLEVEL - 1) = ConvertHextoNum(.SelectedHex)
                    Case Else
                        BIN(BARCOLORLOC + (offset * NUMMAZES) + CURRENTLEVEL - 1) = ConvertHextoNum(.SelectedHex)
                End Select

                ' Dot colour goes to the cells' ForeColor before the repaint, so the grid shows it
                ' at once.
                RefreshDotColors(.dgv.CurrentCell.Style.BackColor)
                dgvMaze.Refresh()
                ToolStripButtonDotColor.ToolTipText = "Dot Color [$" & .SelectedHex & "]"

                ToolStripButtonDotColor.Tag = .SelectedHex
            End If
        End With
        End Using

    End Sub

    ''' <summary>
    ''' Toggling Plus swaps the icon and tooltip, then reloads the level's colours for the new
    ''' setting.
    ''' </summary>
    Private Sub ToolStripButtonPlus_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonPlus.CheckedChanged
        With ToolStripButtonPlus
            If .Checked Then
                .Image = ImageList1.Images.Item("PlusGhost")
                .ToolTipText = "Turn off Plus Colors"
            Else
                .Image = ImageList1.Images.Item("NormalGhost")
                .ToolTipText = "Turn on Plus Colors"
            End If
            loadColors(CURRENTLEVEL, .Checked)
            ' These use the button colours as they stand once loadColors returns, so the grid
            ' matches the buttons after the reload.
            RefreshBarColors(ToolStripButtonBarColor.BackColor)
            RefreshDotColors(ToolStripButtonDotColor.BackColor)
            dgvMaze.Refresh()
        End With

    End Sub
    ''' <summary>
    ''' Maps a swatch label to the two-bit pixel code stored in sprite cell tags; any other label
    ''' gives "00", the same as colour 0.
    ''' </summary>
    Private Function getbitCodefromLabel(ByVal lbl As Label) As String
        Select Case lbl.Name
            Case "lblColor0"
                Return "00"
            Case "lblColor1"
                Return "01"
            Case "lblColor2"
                Return "10"
            Case "lblColor3"
                Return "11"
            Case Else
                Return "00"
        End Select
    End Function
    ''' <summary>
    ''' Stores the modifier state for dgvSprite_CellMouseClick, which paints only when no modifier
    ''' is held.
    ''' </summary>
    Private Sub dgvSprite_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvSprite.KeyDown

        SHIFTKEY = e.Shift
        CTRLKEY = e.Control
        ALTKEY = e.Alt

        ' Keys 1 to 4 paint every selected cell with swatch 0 to 3 and raise that swatch's border
        ' until dgvSprite_KeyUp clears it.
        If e.KeyCode.ToString = "D1" Or e.KeyCode.ToString = "D2" Or e.KeyCode.ToString = "D3" Or e.KeyCode.ToString = "D4" Then
            ' One undo action is recorded before the loop, so the whole batch of painted cells is
            ' undone together.
            addUndoAction(0, 0)
            Dim CELL As DataGridViewCell
            For Each CELL In dgvSprite.SelectedCells
                ' Header cells have index -1 and carry no pixel, so they are skipped.
                If CELL.ColumnIndex <> -1 And CELL.RowIndex <> -1 Then
                    With CELL

                        Select Case e.KeyCode.ToString
                            Case Is = "D1"
                                .Tag = "00"
                                .Style.BackColor = lblColor0.BackColor
                                lblColor0.BorderStyle = BorderStyle.Fixed3D
                            Case Is = "D2"
                                .Tag = "01"
                                .Style.BackColor = lblColor1.BackColor
                                lblColor1.BorderStyle = BorderStyle.Fixed3D
                            Case Is = "D3"
                                .Tag = "10"
                                .Style.BackColor = lblColor2.BackColor
                                lblColor2.BorderStyle = BorderStyle.Fixed3D
                            Case Is = "D4"
                                .Tag = "11"
                                .Style.BackColor = lblColor3.BackColor
                                lblColor3.BorderStyle = BorderStyle.Fixed3D
                        End Select
                        ' setPixel is called once per painted cell with that cell's row.
                        setPixel(dgvSprite, CELL.RowIndex, ROMTYPE)
                    End With
                End If
            Next
        End If

        Select Case e.KeyCode.ToString
            Case Is = "Escape"
                ' Escape clears the selection in the sprite grid.
                UnselectAll(dgvSprite)
            Case Is = "Up"
                ' At the top row Up and PageUp step to the previous sprite, and at the last row
                ' Down and Next step to the next one; the grid must have at least 9 rows for rows
                ' 7 and 8 to exist.
                If dgvSprite.CurrentCell.RowIndex = 0 And cbSprite.SelectedIndex > 0 Then
                    cbSprite.SelectedIndex -= 1
                    ' e.Handled stays False here and in the Down case, so the grid still runs its
                    ' own arrow handling after this cell is set, while PageUp and Next mark the
                    ' key handled and keep the row chosen here.
                    dgvSprite.CurrentCell = dgvSprite.Item(dgvSprite.CurrentCell.ColumnIndex, 8)
                End If
            Case "PageUp", "Prior"
                If dgvSprite.CurrentCell.RowIndex = 0 And cbSprite.SelectedIndex > 0 Then
                    cbSprite.SelectedIndex -= 1
                    dgvSprite.CurrentCell = dgvSprite.Item(dgvSprite.CurrentCell.ColumnIndex, 7)
                    e.Handled = True
                End If
            Case Is = "Down"
                If dgvSprite.CurrentCell.RowIndex = dgvSprite.RowCount - 1 And cbSprite.SelectedIndex < cbSprite.Items.Count - 1 Then
                    cbSprite.SelectedIndex += 1
                    dgvSprite.CurrentCell = dgvSprite.Item(dgvSprite.CurrentCell.ColumnIndex, 7)
                End If
            Case Is = "Next"
                If dgvSprite.CurrentCell.RowIndex = dgvSprite.RowCount - 1 And cbSprite.SelectedIndex < cbSprite.Items.Count - 1 Then
                    cbSprite.SelectedIndex += 1
                    dgvSprite.CurrentCell = dgvSprite.Item(dgvSprite.CurrentCell.ColumnIndex, 8)
                    e.Handled = True
                End If
            Case Is = "Left"
                ' Left and Right wrap to the other end of the same row instead of stopping at the
                ' edge.
                If dgvSprite.CurrentCell.ColumnIndex = 0 Then
                    dgvSprite.CurrentCell = dgvSprite.Item(dgvSprite.ColumnCount - 1, dgvSprite.CurrentCell.RowIndex)
                    e.Handled = True
                End If
            Case Is = "Right"
                If dgvSprite.CurrentCell.ColumnIndex = dgvSprite.ColumnCount - 1 Then
                    dgvSprite.CurrentCell = dgvSprite.Item(0, dgvSprite.CurrentCell.RowIndex)
                    e.Handled = True
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Shared by the sprite and title grids, so releasing any key clears the highlight on all eight
    ''' swatch labels.
    ''' </summary>
    Private Sub dgvSprite_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvSprite.KeyUp, dgvTitle.KeyUp
        SHIFTKEY = e.Shift
        CTRLKEY = e.Control
        ALTKEY = e.Alt

        lblColor0.BorderStyle = BorderStyle.None
        lblColor1.BorderStyle = BorderStyle.None
        lblColor2.BorderStyle = BorderStyle.None
        lblColor3.BorderStyle = BorderStyle.None

        lblTitleColor0.BorderStyle = BorderStyle.None
        lblTitleColor1.BorderStyle = BorderStyle.None
        lblTitleColor2.BorderStyle = BorderStyle.None
        lblTitleColor3.BorderStyle = BorderStyle.None

    End Sub

    Private Sub dgvSprite_CellMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvSprite.CellMouseClick
        ' Any held modifier leaves the click to the grid's own selection handling, so Shift or
        ' Ctrl clicks extend the selection without painting.
        If Not SHIFTKEY And Not CTRLKEY And Not ALTKEY Then
            ' An undo action is recorded for every plain click, even when no cell ends up changed.
            addUndoAction(0, 0)
            If ToolStripButtonFill.Checked Then
                If e.ColumnIndex <> -1 And e.RowIndex <> -1 Then
                    ' In fill mode only the clicked cell is passed to colorFill, and the selection
                    ' is ignored.
                    colorFill(dgvSprite, dgvSprite.Item(e.ColumnIndex, e.RowIndex), e)
                End If
            Else
                Dim CELL As DataGridViewCell
                For Each CELL In dgvSprite.SelectedCells
                    ' This tests the clicked cell rather than each selected one, so a click on a
                    ' header paints nothing.
                    If e.ColumnIndex <> -1 And e.RowIndex <> -1 Then
                        With CELL
                            Select Case e.Button
                                Case Windows.Forms.MouseButtons.Left
                                    ' The mouse labels' Tag holds the swatch Label for that
                                    ' button, and getbitCodefromLabel turns it into the two-bit
                                    ' code.
                                    .Tag = getbitCodefromLabel(lblMouseLeft.Tag)
                                    .Style.BackColor = lblMouseLeft.BackColor
                                Case Windows.Forms.MouseButtons.Right
                                    .Tag = getbitCodefromLabel(lblMouseRight.Tag)
                                    .Style.BackColor = lblMouseRight.BackColor
                            End Select
                            ' setPixel runs for every selected cell, including after a middle
                            ' click that leaves its tag unchanged.
                            setPixel(dgvSprite, CELL.RowIndex, ROMTYPE)
                        End With
                    End If
                Next
            End If
        End If
    End Sub

End Class
