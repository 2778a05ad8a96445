' Handles the main form's edit menu: cut, copy, paste, delete, flips, undo/redo, jump-to-address,
' region edits on the maze and reload. Most handlers branch on the selected tab and act on one of
' four grids (maze, sprite, text, title). Copy fills that tab's clipboard collection and raises
' its paste flag; cut is the same copy followed by deleteCells. Changes to the maze, sprite and
' title grids record an undo entry through addUndoAction before they happen. Undo and redo pop the
' newest entry of one Collection stack, push the current state onto the other, then refresh the
' menus through updateUndoRedoMenus.
Option Explicit On

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Form Events"
    ''' <summary>
    ''' Blanks every selected cell on the active tab. The maze, sprite and title branches record an
    ''' undo entry before any cell changes. The text branch records none, so only text typing undo
    ''' covers it.
    ''' </summary>
    Public Sub deleteCells()
        Dim mazeCell As DataGridViewCell
        Dim spriteCell As DataGridViewCell
        Dim txtCell As DataGridViewCell
        Dim titleCell As DataGridViewCell
        Dim tCustomCell As cCell
        ' The tab is matched by its caption, so the first Case whose tab text equals the selected
        ' caption wins.
        Dim currenttab As String = TabControl1.SelectedTab.Text
        ' Never assigned, so cleared title cells store the default Color in their cCell.
        Dim myNewColor As Color
        Select Case currenttab
            Case tabMaze.Text
                addUndoAction(0, 0)
                For Each mazeCell In dgvMaze.SelectedCells
                    clearCell(mazeCell)
                Next

            Case tabGraphics.Text
                addUndoAction(0, 0)
                For Each spriteCell In dgvSprite.SelectedCells
                    With spriteCell
                        ' Each pixel is deselected, painted with colour 0 and tagged "00". It is
                        ' then passed to setPixel with its row index and ROMTYPE.
                        .Selected = False
                        .Style.BackColor = lblColor0.BackColor
                        .Tag = "00"
                        setPixel(dgvSprite, .RowIndex, ROMTYPE)
                    End With
                Next

            Case TabText.Text
                ' Ends any open edit first, so the editor cannot write its text back over the
                ' blank.
                dgvText.EndEdit()
                For Each txtCell In dgvText.SelectedCells
                    ' A cleared text cell holds a single space, not an empty string.
                    txtCell.Value = " "
                Next

            Case TabTitle.Text
                addUndoAction(0, 0)
                For Each titleCell In dgvTitle.SelectedCells
                    With titleCell
                        ' Title cells with no cCell in Tag are skipped. Others get a new cCell
                        ' that keeps column, row and value but has the default colour and tag
                        ' "00".
                        If Not .Tag Is Nothing Then
                            tCustomCell = CType(.Tag, cCell)
                            .Tag = New cCell(tCustomCell.ColumnIndex, tCustomCell.RowIndex, tCustomCell.Value, myNewColor, "00")
                            .Style.BackColor = lblColor0.BackColor
                            setTitlePixel(dgvTitle, titleCell, ROMTYPE)
                        End If
                    End With
                Next
            Case Else
        End Select
    End Sub

    Private Sub GotoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGoto.Click, GotoToolStripMenuItem.Click
        ' The prompt shows the valid range as 0 to BIN.Length - 1 in hex. A leading "$" or "&h" is
        ' stripped before conversion.
        Dim hexAdd As String = InputBox("Enter Hex Address ($0 to $" & (BIN.Length() - 1).ToString("X") & ")", "Jump to Address").Replace("$", "").Replace("&h", "")
        Dim numAdd As Integer
        Dim tcol As Integer
        Dim trow As Integer
        ' Cancel or an empty entry leaves the current cell unchanged.
        If hexAdd <> "" Then
            numAdd = HextoNum(hexAdd)
            ' The upper bound keeps the jump inside BIN. An address past the end is ignored
            ' silently.
            If IsNumeric(numAdd) And numAdd <= BIN.Length() - 1 Then
                ' The text grid shows 16 bytes per row. The grid indexer takes the column first,
                ' so tcol holds the row and trow the column. For example, $1A3 = 419 gives row 26
                ' and column 3.
                tcol = HextoNum(hexAdd) \ 16
                trow = HextoNum(hexAdd) Mod 16

                dgvText.CurrentCell = dgvText(trow, tcol)
            Else
            End If
        Else
        End If
    End Sub

    ''' <summary>
    ''' Cut copies the selection into the active tab's clipboard, then reuses deleteCells to blank
    ''' it. Undo coverage is therefore whatever deleteCells records for that tab.
    ''' </summary>
    Private Sub CutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutToolStripMenuItem.Click, ToolStripMenuItemCut.Click, ToolStripMenuItemTextCut.Click
        Dim mymessage As String
        mymessage = TabControl1.SelectedTab.Text
        Select Case mymessage
            Case tabMaze.Text
                ' Fruit mode is detected by the exact status-bar text. In that mode the maze grid
                ' is read-only for every edit command.
                If ToolStripStatusLabelMode.Text = "Fruit Mode (Maze Edit Disabled)" Then Exit Sub
                mazepastebutstate = True
                clipMaze = createClipBoard(dgvMaze)
                deleteCells()
            Case tabGraphics.Text
                gfxpastebutstate = True
                clipGraphics = createClipBoard(dgvSprite)
                deleteCells()
            Case TabText.Text
                txtpastebutstate = True
                copyTextCells()
                deleteCells()
            Case TabTitle.Text
                titlepastebutstate = True
                CopyTitleCells(dgvTitle, clipTitle)
                deleteCells()
            Case Else
        End Select
        ' Both paste entries are enabled after any cut, even when no tab matched.
        ToolStripMenuItemPaste.Enabled = True
        PasteToolStripMenuItem.Enabled = True
    End Sub

    ''' <summary>
    ''' A flip copies the selection into the tab's clipboard, records undo, then pastes a mirrored
    ''' copy back over the grid. The tab is matched by Name here rather than by caption. The text
    ''' tab has no flip.
    ''' </summary>
    Private Sub VerticalFlipToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerticalFlipToolStripMenuItem.Click
        Select Case TabControl1.SelectedTab.Name
            Case tabGraphics.Name
                gfxpastebutstate = True
                clipGraphics = createClipBoard(dgvSprite)
                addUndoAction(0, 0)
                PasteVerticalFlip(clipGraphics, dgvSprite)

            Case TabTitle.Name
                titlepastebutstate = True
                CopyTitleCells(dgvTitle, clipTitle)
                addUndoAction(0, 0)
                pasteVerticalTitleCells(clipTitle, dgvTitle)

            Case tabMaze.Name
                If ToolStripStatusLabelMode.Text = "Fruit Mode (Maze Edit Disabled)" Then Exit Sub
                mazepastebutstate = True
                clipMaze = createClipBoard(dgvMaze)
                addUndoAction(0, 0)
                ' False selects the vertical flip for the maze; the horizontal handler passes
                ' True. loadLevel follows every maze change in this file.
                PasteMazeFlip(clipMaze, dgvMaze, False)
                loadLevel()
            Case Else
        End Select

    End Sub
    ''' <summary>
    ''' Mirrors the vertical handler, using the horizontal paste routines.
    ''' </summary>
    Private Sub HorizontalFlipToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HorizontalFlipToolStripMenuItem.Click
        Select Case TabControl1.SelectedTab.Name
            Case tabGraphics.Name
                gfxpastebutstate = True
                clipGraphics = createClipBoard(dgvSprite)
                addUndoAction(0, 0)
                PasteHorizontalFlip(clipGraphics, dgvSprite)


            Case TabTitle.Name
                titlepastebutstate = True
                CopyTitleCells(dgvTitle, clipTitle)
                addUndoAction(0, 0)
                PasteHorizontalTitleCells(clipTitle, dgvTitle)

            Case tabMaze.Name
                If ToolStripStatusLabelMode.Text = "Fruit Mode (Maze Edit Disabled)" Then Exit Sub
                mazepastebutstate = True
                clipMaze = createClipBoard(dgvMaze)
                addUndoAction(0, 0)
                PasteMazeFlip(clipMaze, dgvMaze, True)
                loadLevel()
            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' Copy fills the active tab's clipboard without changing the grid. It also enables paste.
    ''' </summary>
    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click, ToolStripMenuItemCopy.Click, ToolStripMenuItemTextCopy.Click
        Select Case TabControl1.SelectedTab.Text
            Case tabMaze.Text
                If ToolStripStatusLabelMode.Text = "Fruit Mode (Maze Edit Disabled)" Then Exit Sub
                mazepastebutstate = True
                clipMaze = createClipBoard(dgvMaze)

            Case tabGraphics.Text
                gfxpastebutstate = True
                clipGraphics = createClipBoard(dgvSprite)

            Case TabText.Text
                txtpastebutstate = True
                copyTextCells()

            Case TabTitle.Text
                titlepastebutstate = True
                CopyTitleCells(dgvTitle, clipTitle)

            Case Else
        End Select
        ToolStripMenuItemPaste.Enabled = True
        PasteToolStripMenuItem.Enabled = True
    End Sub
    ''' <summary>
    ''' Copies the selected title cells that carry a cCell, scanning row by row and left to right.
    ''' The first cell is stored at offset (0,0). Each later cell stores its offset from the
    ''' previous copied cell, not from the first. For example, selections (2,1), (3,1), (0,2) are
    ''' stored as (0,0), (1,0), (-3,1).
    ''' </summary>
    Private Sub CopyTitleCells(ByVal dgv As DataGridView, ByVal clip As Microsoft.VisualBasic.Collection)
        Dim tCell, bCell As cCell
        Dim row, col As Integer
        bCell = Nothing
        ' The clipboard is emptied first, so a copy always replaces the previous one.
        clip.Clear()
        For row = 0 To dgv.RowCount - 1
            For col = 0 To dgv.ColumnCount - 1
                If dgv(col, row).Selected And dgv(col, row).Tag IsNot Nothing Then
                    With dgv(col, row)
                        tCell = CType(.Tag, cCell)
                        If clip.Count = 0 Then
                            clip.Add(New cCell(0, 0, tCell.Value, .Style.BackColor, tCell.Tag))
                        Else
                            clip.Add(New cCell((col - bCell.ColumnIndex), (.RowIndex - bCell.RowIndex), tCell.Value, .Style.BackColor, tCell.Tag))
                        End If
                        ' bCell tracks the cell just copied, which becomes the base for the next
                        ' offset.
                        bCell = New cCell(col, row, tCell.Value, .Style.BackColor, tCell.Tag)
                    End With
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Stores each selected text cell's absolute position and string value in row-major order.
    ''' PasteTextCells uses only the order and values, not the positions.
    ''' </summary>
    Private Sub copyTextCells()
        Dim tcol As Integer
        Dim trow As Integer
        Dim myNewcolor As Color
        Dim mydgv As DataGridView
        clipText.Clear()
        mydgv = dgvText
        With mydgv
            For trow = 0 To .RowCount - 1
                For tcol = 0 To .ColumnCount - 1
                    If .Item(tcol, trow).Selected Then
                        clipText.Add(New cCell(tcol, trow, CStr(.Item(tcol, trow).Value), myNewcolor, Nothing))
                    End If
                Next

            Next
        End With
    End Sub
    ''' <summary>
    ''' Undo acts on the grid of the selected tab. The maze branch is skipped in fruit mode and
    ''' reloads the level after restoring. The title tab pops titleUndo into titleRedo.
    ''' </summary>
    Private Sub ToolStripMenuItemUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemUndo.Click
        If TabControl1.SelectedTab Is tabMaze And ToolStripStatusLabelMode.Text <> "Fruit Mode (Maze Edit Disabled)" Then
            undoAction(dgvMaze)
            loadLevel()
        End If
        If TabControl1.SelectedTab Is tabGraphics Then undoAction(dgvSprite)
        If TabControl1.SelectedTab Is TabTitle Then
            UndoRedoTitle(dgvTitle, titleUndo, titleRedo)
        End If
        If TabControl1.SelectedTab Is TabText Then
            undoTyping()
        End If
    End Sub
    Private Sub ToolStripMenuItemRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemRedo.Click
        If TabControl1.SelectedTab Is tabMaze And ToolStripStatusLabelMode.Text <> "Fruit Mode (Maze Edit Disabled)" Then
            redoAction(dgvMaze)
            loadLevel()
        End If
        If TabControl1.SelectedTab Is tabGraphics Then redoAction(dgvSprite)
        ' Redo reuses UndoRedoTitle with the two stacks swapped.
        If TabControl1.SelectedTab Is TabTitle Then UndoRedoTitle(dgvTitle, titleRedo, titleUndo)
        If TabControl1.SelectedTab Is TabText Then redoTyping()
    End Sub
    ''' <summary>
    ''' Requires at least one entry in txtUndo, because Item(Count) on an empty Collection throws.
    ''' </summary>
    Private Sub undoTyping()
        Dim c As cCell
        Dim myNewColor As System.Drawing.Color
        ' The current cell's editor ends first, or its text would be written back over the value set here.
        dgvText.EndEdit()
        ' boolundoredo stays True while the cell is rewritten and drops back at the end. This
        ' marks the change as coming from undo or redo rather than from typing.
        boolundoredo = True
        ' VB Collections are 1-based, so Item(Count) is the newest entry, the top of the stack.
        c = CType(txtUndo.Item(txtUndo.Count), cCell)
        With c
            ' The cell's current text is pushed onto txtRedo before it is overwritten, so redo can
            ' put it back.
            txtRedo.Add(New cCell(.ColumnIndex, .RowIndex, CType(dgvText.Item(.ColumnIndex, .RowIndex).Value, String), myNewColor, Nothing))
            dgvText.Item(.ColumnIndex, .RowIndex).Value = .Value
            ' Moves the cursor to the restored cell so the user sees what changed.
            dgvText.CurrentCell = dgvText(.ColumnIndex, .RowIndex)
            dgvText(.ColumnIndex, .RowIndex).Selected = True
        End With
        ' Removing at Count pops the entry just applied.
        txtUndo.Remove(txtUndo.Count)
        updateUndoRedoMenus(txtUndo, txtRedo)
        boolundoredo = False
    End Sub
    ''' <summary>
    ''' Exact mirror of undoTyping, moving an entry from txtRedo to txtUndo.
    ''' </summary>
    Private Sub redoTyping()
        Dim c As cCell
        Dim myNewColor As System.Drawing.Color
        ' The current cell's editor ends first, or its text would be written back over the value set here.
        dgvText.EndEdit()
        boolundoredo = True
        c = CType(txtRedo.Item(txtRedo.Count), cCell)
        With c
            txtUndo.Add(New cCell(.ColumnIndex, .RowIndex, CType(dgvText.Item(.ColumnIndex, .RowIndex).Value, String), myNewColor, Nothing))
            dgvText.Item(.ColumnIndex, .RowIndex).Value = .Value
            dgvText.CurrentCell = dgvText(.ColumnIndex, .RowIndex)
            dgvText(.ColumnIndex, .RowIndex).Selected = True
        End With
        txtRedo.Remove(txtRedo.Count)
        updateUndoRedoMenus(txtUndo, txtRedo)
        boolundoredo = False
    End Sub
    ''' <summary>
    ''' Enables each menu item by whether its stack has entries. The maze and sprite button flags
    ''' are set only when their tab is selected; the text and title tabs have no flags here.
    ''' </summary>
    Private Sub updateUndoRedoMenus(ByVal undo As Microsoft.VisualBasic.Collection, ByVal redo As Microsoft.VisualBasic.Collection)
        If redo.Count > 0 Then
            ToolStripMenuItemRedo.Enabled = True
            If TabControl1.SelectedTab Is tabMaze Then mazeredobutstate = True
            If TabControl1.SelectedTab Is tabGraphics Then gfxredobutstate = True
        Else
            ToolStripMenuItemRedo.Enabled = False
            If TabControl1.SelectedTab Is tabMaze Then mazeredobutstate = False
            If TabControl1.SelectedTab Is tabGraphics Then gfxredobutstate = False
        End If
        If undo.Count > 0 Then
            ToolStripMenuItemUndo.Enabled = True
            If TabControl1.SelectedTab Is tabMaze Then mazeundobutstate = True
            If TabControl1.SelectedTab Is tabGraphics Then gfxundobutstate = True
        Else
            ToolStripMenuItemUndo.Enabled = False
            If TabControl1.SelectedTab Is tabMaze Then mazeundobutstate = False
            If TabControl1.SelectedTab Is tabGraphics Then gfxundobutstate = False
        End If
    End Sub
    ''' <summary>
    ''' One routine serves both directions. The caller passes the stack to pop as Undo and the stack
    ''' to push as Redo. The current grid snapshot is pushed before the popped snapshot is applied,
    ''' and the cursor position is restored afterwards.
    ''' </summary>
    Private Sub UndoRedoTitle(ByVal dgv As DataGridView, ByVal Undo As Microsoft.VisualBasic.Collection, ByVal Redo As Microsoft.VisualBasic.Collection)
        Dim tempcol, temprow As Integer
        Dim clip As Microsoft.VisualBasic.Collection
        clip = CType(Undo.Item(Undo.Count), Microsoft.VisualBasic.Collection)
        Redo.Add(createSnapShot(dgv))
        With dgv
            tempcol = .CurrentCell.ColumnIndex
            temprow = .CurrentCell.RowIndex
            applySnapShot(clip, dgv)
            .CurrentCell = .Item(tempcol, temprow)
        End With
        Undo.Remove(Undo.Count)
        ' Always passes titleUndo and titleRedo in this order, so the menus show the real title
        ' stacks whichever direction ran.
        updateUndoRedoMenus(titleUndo, titleRedo)
    End Sub
    ''' <summary>
    ''' Undo entries are either a Collection snapshot or a Byte array of level data, and TypeName
    ''' tells them apart. Requires the chosen undo stack to be non-empty.
    ''' </summary>
    Private Sub undoAction(ByVal dgv As DataGridView)
        Dim tempcol, temprow As Integer
        Dim undo, redo As Microsoft.VisualBasic.Collection
        Dim myByte() As Byte
        Dim levelIndex, i As Integer
        If dgv Is dgvMaze Then
            redo = mazeRedo
            undo = mazeUndo
        Else
            redo = gfxRedo
            undo = gfxUndo
        End If
        ' TypeName returns "Collection" for a VB Collection and "Byte()" for a byte array. Any
        ' other type is left on the stack untouched.
        Select Case TypeName(undo.Item(undo.Count))
            Case "Collection"
                Dim restore As Microsoft.VisualBasic.Collection
                restore = CType(undo.Item(undo.Count), Microsoft.VisualBasic.Collection)
                ' The bank, sprite or level combo switches first. The redo snapshot is therefore
                ' taken from the grid the restored snapshot belongs to. Collection keys ignore
                ' case, so "Sprite" and "sprite" read the same entry.
                If dgv Is dgvSprite Then
                    i = CInt(restore.Item("bank"))
                    cbBank.SelectedIndex = i
                    i = CInt(restore.Item("Sprite"))
                    cbSprite.SelectedIndex = i
                Else
                    i = CInt(restore.Item("level"))
                    ' Snapshots store the level 1-based, so level 3 selects combo index 2.
                    ToolStripcbLevel.SelectedIndex = i - 1
                End If
                redo.Add(createSnapShot(dgv))
                tempcol = dgv.CurrentCell.ColumnIndex
                temprow = dgv.CurrentCell.RowIndex
                ' The cursor is parked at (0,0) while the snapshot is applied, then returned to
                ' its previous cell.
                dgv.CurrentCell = dgv(0, 0)
                applySnapShot(restore, dgv)
                dgv.CurrentCell = dgv(tempcol, temprow)
                undo.Remove(undo.Count)
            Case "Byte()"
                myByte = CType(undo.Item(undo.Count), Byte())
                ' The first byte holds the level, compared directly with the 0-based combo index.
                ' This differs from the snapshot path, which subtracts 1.
                levelIndex = CInt(myByte(0))
                If levelIndex <> ToolStripcbLevel.SelectedIndex Then
                    ToolStripcbLevel.SelectedIndex = levelIndex
                End If
                ' The current level's bytes go onto redo before the stored bytes are imported.
                redo.Add(getLevelBin(CURRENTLEVEL - 1))
                importDatafromBin(myByte)
                undo.Remove(undo.Count)
        End Select
        updateUndoRedoMenus(undo, redo)
    End Sub
    ''' <summary>
    ''' Mirror of undoAction, popping redo and pushing the current state onto undo.
    ''' </summary>
    Private Sub redoAction(ByVal dgv As DataGridView)
        Dim tempcol, temprow As Integer
        Dim undo, redo As Microsoft.VisualBasic.Collection
        Dim myByte() As Byte
        Dim levelIndex, i As Integer
        If dgv Is dgvMaze Then
            redo = mazeRedo
            undo = mazeUndo
        Else
            redo = gfxRedo
            undo = gfxUndo
        End If
        Select Case TypeName(redo.Item(redo.Count))
            Case "Collection"
                Dim restore As Microsoft.VisualBasic.Collection
                restore = CType(redo.Item(redo.Count), Microsoft.VisualBasic.Collection)
                If dgv Is dgvSprite Then
                    i = CInt(restore.Item("bank"))
                    cbBank.SelectedIndex = i
                    i = CInt(restore.Item("sprite"))
                    cbSprite.SelectedIndex = i
                Else
                    i = CInt(restore.Item("level"))
                    ToolStripcbLevel.SelectedIndex = i - 1
                End If
                undo.Add(createSnapShot(dgv))
                tempcol = dgv.CurrentCell.ColumnIndex
                temprow = dgv.CurrentCell.RowIndex
                dgv.CurrentCell = dgv(0, 0)
                applySnapShot(restore, dgv)
                dgv.CurrentCell = dgv(tempcol, temprow)
                redo.Remove(redo.Count)
            Case "Byte()"
                myByte = CType(redo.Item(redo.Count), Byte())
                levelIndex = CInt(myByte(0))
                If levelIndex <> ToolStripcbLevel.SelectedIndex Then
                    ToolStripcbLevel.SelectedIndex = levelIndex
                End If
                undo.Add(getLevelBin(CURRENTLEVEL - 1))
                importDatafromBin(myByte)
                redo.Remove(redo.Count)
        End Select
        updateUndoRedoMenus(undo, redo)
    End Sub
    ''' <summary>
    ''' Pasting into the maze, sprite and title grids records an undo entry first; the text paste
    ''' does not.
    ''' </summary>
    Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem.Click, ToolStripMenuItemPaste.Click, ToolStripMenuItemTextPaste.Click
        Select Case TabControl1.SelectedTab.Text
            Case tabMaze.Text
                If ToolStripStatusLabelMode.Text = "Fruit Mode (Maze Edit Disabled)" Then Exit Sub
                addUndoAction(0, 0)
                PasteClipBoard(clipMaze, dgvMaze)
                loadLevel()
            Case tabGraphics.Text
                addUndoAction(0, 0)
                PasteClipBoard(clipGraphics, dgvSprite)
            Case TabText.Text
                PasteTextCells()

            Case TabTitle.Text
                addUndoAction(0, 0)
                PasteTitleCells(clipTitle, dgvTitle)
            Case Else
        End Select
    End Sub
    ''' <summary>
    ''' Writes the copied values from the current cell onwards in copy order, moving right and
    ''' wrapping to the next row. Past the last row it wraps to row 0. For example, with 16 columns,
    ''' three values pasted at column 15, row 3 land at (15,3), (0,4) and (1,4), and the cursor ends
    ''' at (2,4).
    ''' </summary>
    Private Sub PasteTextCells()
        Dim tempcolsel, temprowsel As Integer
        Dim clip As cCell
        Dim clipdgv As DataGridView = dgvText
        With clipdgv
            ' The current cell is being edited; its edit ends first so the pasted value stays.
            .EndEdit()
            temprowsel = .CurrentCell.RowIndex
            tempcolsel = .CurrentCell.ColumnIndex
            For Each clip In clipText
                .Item(tempcolsel, temprowsel).Value = clip.Value
                tempcolsel = tempcolsel + 1
                If tempcolsel = .ColumnCount Then
                    tempcolsel = 0
                    temprowsel = temprowsel + 1
                    If temprowsel = .RowCount Then
                        temprowsel = 0
                    End If
                End If
            Next
            ' Moving the cursor past the pasted block may fail; the exception is swallowed and the
            ' cursor stays where it was.
            Try
                .CurrentCell = .Item(tempcolsel, temprowsel)
            Catch ex As Exception
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Delete has no effect on the maze in fruit mode. Everything else goes to deleteCells, which
    ''' records undo where it applies.
    ''' </summary>
    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click, ToolStripMenuItemDelete.Click, ToolStripMenuItemTextDelete.Click
        If TabControl1.SelectedTab Is tabMaze And ToolStripStatusLabelMode.Text = "Fruit Mode (Maze Edit Disabled)" Then
            Exit Sub
        End If
        deleteCells()
    End Sub
    ''' <summary>
    ''' Puts dots in the selected empty ("0") maze cells. DOTREFLECT is saved, cleared for the loop
    ''' and restored at the end, so the user's setting survives.
    ''' </summary>
    Private Sub ToolStripMenuItemAddDotRegion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemAddDotRegion.Click
        addUndoAction(0, 0)
        Dim endrow, stX, stY As Integer
        Dim endcol, outerx, outery As Integer
        Dim x As Boolean
        x = DOTREFLECT
        DOTREFLECT = False
        stX = 0
        ' ROMTYPE 0 scans columns 2 to MAZEWIDTH - 2 and rows 0 to MAZEHEIGHT. Other types scan
        ' columns 0 to MAZEWIDTH and rows 1 to MAZEHEIGHT - 1.
        If ROMTYPE = 0 Then stX = 2
        endcol = MAZEWIDTH
        If ROMTYPE = 0 Then endcol = MAZEWIDTH - 2
        stY = 1
        If ROMTYPE = 0 Then stY = 0
        endrow = MAZEHEIGHT - 1
        If ROMTYPE = 0 Then endrow = MAZEHEIGHT
        For outerx = stX To endcol
            For outery = stY To endrow
                With dgvMaze
                    ' Both dot rules require a row above, so row 0 never gets a dot even when the
                    ' ROMTYPE 0 scan includes it. AndAlso stops the neighbour reads at column or
                    ' row 0, where index -1 would throw.
                    If .Item(outerx, outery).Selected AndAlso .Item(outerx, outery).Tag = "0" Then
                        'cannot add dot if any of the cells to the left and above is "#"
                        If outerx > 0 And outery > 0 AndAlso _
                            (.Item(outerx - 1, outery).Tag <> "#" And _
                            .Item(outerx, outery - 1).Tag <> "#" And _
                            .Item(outerx - 1, outery - 1).Tag <> "#") Then
                            setDot(.Item(outerx, outery))
                        End If
                        'left edge cannot add dot if upstairs is "#"
                        If outerx = 0 And outery > 0 AndAlso _
                            .Item(outerx, outery - 1).Tag <> "#" Then
                            setDot(.Item(outerx, outery))
                        End If
                    End If
                End With

            Next
        Next
        ' Restores the reflect setting saved at the start.
        DOTREFLECT = x
    End Sub

    ''' <summary>
    ''' Clears the selected cells tagged "l" (dots). Row 0 and column 0 are outside the scan and
    ''' never change. DOTREFLECT is turned off during the loop and restored afterwards, as in the
    ''' add routine.
    ''' </summary>
    Private Sub ToolStripMenuItemRemoveDotRegion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemRemoveDotRegion.Click
        addUndoAction(0, 0)
        Dim outerx, outery As Integer
        Dim DR As Boolean = DOTREFLECT
        DOTREFLECT = False
        For outerx = 1 To MAZEWIDTH - 1
            For outery = 1 To MAZEHEIGHT - 1
                If dgvMaze(outerx, outery).Selected And dgvMaze(outerx, outery).Tag = "l" Then clearCell(dgvMaze(outerx, outery))
            Next
        Next
        DOTREFLECT = DR
    End Sub

    ''' <summary>
    ''' Turns selected empty ("0") cells into maze through setMaze. This happens only when the cells
    ''' to the right, below and lower-right are neither "l" nor "m". Those neighbour reads reach
    ''' column MAZEWIDTH and row MAZEHEIGHT, so the grid must hold those indexes.
    ''' </summary>
    Private Sub ToolStripMenuItemAddMazeSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemAddMazeSelected.Click
        addUndoAction(0, 0)
        Dim outerx, outery As Integer
        For outerx = 1 To MAZEWIDTH - 1
            For outery = 1 To MAZEHEIGHT - 1
                With dgvMaze
                    If .Item(outerx, outery).Selected AndAlso .Item(outerx, outery).Tag = "0" AndAlso
                        ((.Item(outerx + 1, outery).Tag <> "l" And
                        .Item(outerx + 1, outery).Tag <> "m") And
                        (.Item(outerx, outery + 1).Tag <> "l" And
                        .Item(outerx, outery + 1).Tag <> "m") And
                        (.Item(outerx + 1, outery + 1).Tag <> "l" And
                        .Item(outerx + 1, outery + 1).Tag <> "m")) Then
                        setMaze(.Item(outerx, outery))
                    End If
                End With

            Next
        Next

    End Sub
    'ToolStripMenuItemClearMazeSelected
    Private Sub ToolStripMenuItemClearMazeSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemClearMazeSelected.Click
        ' Clears every selected "#" cell inside columns and rows 1 to the maze size minus one. An
        ' undo entry is recorded first.
        addUndoAction(0, 0)
        Dim outerx, outery As Integer
        For outerx = 1 To MAZEWIDTH - 1
            For outery = 1 To MAZEHEIGHT - 1
                If dgvMaze(outerx, outery).Selected And dgvMaze(outerx, outery).Tag = "#" Then clearCell(dgvMaze(outerx, outery))
            Next
        Next
    End Sub
    ''' <summary>
    ''' After confirmation, reloads the ROM through LoadROM, dropping unsaved edits; no undo entry
    ''' is recorded.
    ''' </summary>
    Private Sub ToolStripMenuItemRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemRefresh.Click, ToolStripMenuItemReload.Click, ToolStripButtonRefresh.Click
        If MessageBox.Show("Warning: Any unsavd changes will be lost.  Are you sure?", "Confirm reload", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then LoadROM()
    End Sub

#End Region

End Class
