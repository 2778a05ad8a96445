' Implements copy, paste and undo capture for the editor's grids. createClipBoard records the
' selected cells in row-major order as a chain of offsets, each entry relative to the previously
' selected cell, with the first at (0,0). The paste routines find a corner of the current
' selection, then replay those offsets from it, wrapping at the grid edges. The flipped variants
' start from the opposite corner and negate one axis. Maze pastes fold right-half columns into the
' left half through reflectColumn and rebuild cells with clearCell, setMaze and setDot; other
' grids copy colour and tag, then redraw through setTitlePixel or setPixel.
#Region "Imports"

Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Math
Imports Microsoft.VisualBasic
Imports PacmanConstructionSet.Globals
Imports PacmanConstructionSet.funcLib


#End Region
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns a 1-based Collection of cCell whose first entry is (0,0) and whose later entries
    ''' hold column and row deltas from the previously recorded cell, not from the first. Each entry
    ''' also carries the cell's Value, back colour and Tag. For example, non-maze selections at
    ''' (2,1), (3,1) and (1,2) give (0,0), (1,0) and (-2,1). Nothing is selected gives an empty
    ''' collection.
    ''' </summary>
    Public Function createClipBoard(ByVal dgv As DataGridView) As Collection
        Dim clip As New Collection
        Dim clipValue As DataGridViewCell
        Dim ref As cCell = Nothing
        Dim columnIndex As Integer
        Dim rowIndex As Integer
        Dim j, I2, J2 As Integer

        clip.Clear()

        If dgv Is dgvMaze Then
            ' Because the maze is mirrored, both the left half and upperhalf and the right half and lower half
            ' are the same.  Therefore we must only refer to indexes in the left half when traversing the maze.
            For rowIndex = 0 To MAZEHEIGHT
                ' MAZEWIDTH / 2 is a Double that is rounded when it becomes the Integer loop
                ' bound, and the bound is inclusive, so the middle column is scanned here.
                For columnIndex = 0 To (MAZEWIDTH / 2)
                    If dgv.Item(columnIndex, rowIndex).Selected = True Then
                        j = columnIndex
                        ' Re-reference the dataGridViewCell so its address data has the same pattern of
                        ' left and right halfs mirrored.
                        clipValue = dgv.Item(j, rowIndex)
                        ' Only the first recorded cell gets a zero offset. Every later one is
                        ' measured against ref, which always holds the last recorded cell.
                        If clip.Count = 0 Then
                            clip.Add(New cCell(0, 0, clipValue.Value, clipValue.Style.BackColor, clipValue.Tag))
                        Else
                            clip.Add(New cCell(j - ref.ColumnIndex, clipValue.RowIndex - ref.RowIndex, clipValue.Value, clipValue.Style.BackColor, clipValue.Tag))
                        End If
                        ' ref is replaced after every recorded cell, so offsets chain cell to
                        ' cell. Pastes must therefore apply entry i+1's offset to the position of
                        ' entry i.
                        ref = New cCell(j, rowIndex, clipValue.Value, clipValue.Style.BackColor, clipValue.Tag)

                        clipValue = Nothing
                    End If

                Next

                ' Right-half columns are walked from the outer edge inward. reflectColumn maps
                ' each one to its partner, so offsets are recorded against left-half coordinates,
                ' the same space used by the left-half loop above.
                For columnIndex = MAZEWIDTH To (MAZEWIDTH / 2 + 1) Step -1
                    If dgv.Item(columnIndex, rowIndex).Selected = True Then
                        ' The delta for this entry uses j, the reflected column, so a right-half
                        ' selection produces the same offsets as the matching left-half selection.
                        j = reflectColumn(columnIndex, rowIndex)
                        ' Re-reference the dataGridViewCell so its address data has the same pattern of
                        ' left and right halfs mirrored.
                        clipValue = dgv.Item(j, rowIndex)
                        If clip.Count = 0 Then
                            clip.Add(New cCell(0, 0, clipValue.Value, clipValue.Style.BackColor, clipValue.Tag))
                        Else
                            clip.Add(New cCell(j - ref.ColumnIndex, clipValue.RowIndex - ref.RowIndex, clipValue.Value, clipValue.Style.BackColor, clipValue.Tag))
                        End If
                        ref = New cCell(j, rowIndex, clipValue.Value, clipValue.Style.BackColor, clipValue.Tag)
                        ' Marks the reflected partner as selected. This row's left half has
                        ' already been scanned, so the partner is not recorded a second time in
                        ' this call.
                        dgv.Item(j, rowIndex).Selected = True
                        clipValue = Nothing
                    End If

                Next
            Next
        Else
            ' Other grids are scanned row by row, top to bottom and left to right, over every
            ' cell.
            For I2 = 0 To dgv.RowCount - 1
                For J2 = 0 To dgv.ColumnCount - 1
                    If dgv.Item(J2, I2).Selected = True Then
                        columnIndex = J2
                        rowIndex = I2
                        clipValue = dgv.Item(columnIndex, rowIndex)
                        If clip.Count = 0 Then
                            clip.Add(New cCell(0, 0, clipValue.Value, clipValue.Style.BackColor, clipValue.Tag))
                        Else
                            clip.Add(New cCell(columnIndex - ref.ColumnIndex, clipValue.RowIndex - ref.RowIndex, clipValue.Value, clipValue.Style.BackColor, clipValue.Tag))
                        End If
                        ref = New cCell(columnIndex, rowIndex, clipValue.Value, clipValue.Style.BackColor, clipValue.Tag)

                        clipValue = Nothing
                    End If
                Next

            Next
        End If

        Return clip
    End Function

    ''' <summary>
    ''' Scans columns left to right and, within each column, rows bottom up. It returns the lowest
    ''' selected cell of the leftmost column that has any selection, under the keys "column" and
    ''' "row".
    ''' </summary>
    Public Function getSelectedLowerLeftCorner(ByVal dgv As DataGridView) As Collection
        Dim selectedLowerLeftCornerLocation As New Collection

        For columnIndex As Integer = 0 To (dgv.ColumnCount - 1)
            For rowIndex As Integer = (dgv.RowCount - 1) To 0 Step -1
                If dgv.Item(columnIndex, rowIndex).Selected Then
                    selectedLowerLeftCornerLocation.Add(columnIndex, "column")
                    selectedLowerLeftCornerLocation.Add(rowIndex, "row")
                    Return selectedLowerLeftCornerLocation
                End If
            Next
        Next

        ' Reached only when the scan found no selected cell, so the corner falls back to (0,0).
        If selectedLowerLeftCornerLocation.Count = 0 Then
            selectedLowerLeftCornerLocation.Add(0, "column")
            selectedLowerLeftCornerLocation.Add(0, "row")
        End If

        Return selectedLowerLeftCornerLocation
    End Function

    ''' <summary>
    ''' Scans columns left to right and rows top down. It returns the topmost selected cell of the
    ''' leftmost selected column, or (0,0) when nothing is selected.
    ''' </summary>
    Public Function getSelectedUpperLeftCorner(ByVal dgv As DataGridView) As Collection
        Dim selectedUpperLeftCornerLocation As New Collection

        For columnIndex As Integer = 0 To (dgv.ColumnCount - 1)
            For rowIndex As Integer = 0 To (dgv.RowCount - 1)
                If dgv.Item(columnIndex, rowIndex).Selected Then
                    selectedUpperLeftCornerLocation.Add(columnIndex, "column")
                    selectedUpperLeftCornerLocation.Add(rowIndex, "row")
                    Return selectedUpperLeftCornerLocation
                End If
            Next
        Next


        If selectedUpperLeftCornerLocation.Count = 0 Then
            selectedUpperLeftCornerLocation.Add(0, "column")
            selectedUpperLeftCornerLocation.Add(0, "row")
        End If

        Return selectedUpperLeftCornerLocation
    End Function

    ''' <summary>
    ''' Scans columns right to left and rows top down. It returns the topmost selected cell of the
    ''' rightmost selected column, or (0,0) when nothing is selected.
    ''' </summary>
    Public Function getSelectedUpperRightCorner(ByVal dgv As DataGridView) As Collection
        Dim selectedUpperRightCornerLocation As New Collection

        For columnIndex As Integer = (dgv.ColumnCount - 1) To 0 Step -1
            For rowIndex As Integer = 0 To (dgv.RowCount - 1)
                If dgv.Item(columnIndex, rowIndex).Selected Then
                    selectedUpperRightCornerLocation.Add(columnIndex, "column")
                    selectedUpperRightCornerLocation.Add(rowIndex, "row")
                    Return selectedUpperRightCornerLocation
                End If
            Next
        Next

        If selectedUpperRightCornerLocation.Count = 0 Then
            selectedUpperRightCornerLocation.Add(0, "column")
            selectedUpperRightCornerLocation.Add(0, "row")
        End If

        Return selectedUpperRightCornerLocation
    End Function

    ''' <summary>
    ''' Pastes a clip into a title-style grid, starting at the selection's upper-left corner and
    ''' applying each offset as stored, so the layout is not flipped.
    ''' </summary>
    Private Sub PasteTitleCells(ByVal clip As Collection, ByVal dgv As DataGridView)
        Dim RowIndex As Integer
        Dim ColumnIndex As Integer
        Dim source As cCell
        Dim selection As Collection = getSelectedUpperLeftCorner(dgv)
        Dim target As cCell

        RowIndex = selection("row")
        ColumnIndex = selection("column")

        ' The corner loses its selection before writing begins. This method never reselects it,
        ' and other selected cells keep their state.
        dgv.Item(ColumnIndex, RowIndex).Selected = False

        If clip.Count > 0 Then
            For i As Integer = 1 To clip.Count
                source = DirectCast(clip(i), cCell)
                Dim gfx As DataGridViewCell = dgv.Item(ColumnIndex, RowIndex)
                target = DirectCast(gfx.Tag, cCell)
                ' Cells whose Tag is Nothing are left unchanged, but the paste position still
                ' advances, so later cells keep their relative placement.
                If gfx.Tag IsNot Nothing Then
                    ' Builds a new cCell that keeps the target's own Value but takes the colour
                    ' and Tag from the clip, and stores it at the target's current coordinates.
                    gfx.Tag = New cCell(ColumnIndex, RowIndex, target.Value, source.BackColor, source.Tag)
                    gfx.Style.BackColor = source.BackColor
                    ' The redraw always goes to dgvTitle, whichever grid was passed in as dgv.
                    setTitlePixel(dgvTitle, dgv.Item(ColumnIndex, RowIndex), ROMTYPE)
                End If
                gfx = Nothing
                If i < clip.Count Then

                    ' Offsets come from the next entry because each one is relative to the entry
                    ' before it. For example, at row 3 with a next offset of (-2,1), the next
                    ' write lands at row 4, two columns left.
                    RowIndex += clip(i + 1).RowIndex
                    ColumnIndex += clip(i + 1).ColumnIndex

                    ' Each wrap is corrected only once. With 8 rows, row 7 plus 1 becomes 0, and
                    ' row 0 minus 1 becomes 7. An offset as large as the grid would need more than
                    ' one correction.
                    If RowIndex < 0 Then
                        RowIndex += dgv.RowCount
                    End If

                    If RowIndex > (dgv.RowCount - 1) Then
                        RowIndex -= dgv.RowCount
                    End If

                    If ColumnIndex < 0 Then
                        ColumnIndex += dgv.ColumnCount
                    End If

                    If ColumnIndex > (dgv.ColumnCount - 1) Then
                        ColumnIndex -= dgv.ColumnCount
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Pastes a horizontally mirrored copy. It starts at the upper-right corner and subtracts
    ''' column offsets, so a clip of (0,0),(1,0) pasted at column 10 writes to columns 10 and then
    ''' 9.
    ''' </summary>
    Private Sub PasteHorizontalTitleCells(ByVal clip As Collection, ByVal dgv As DataGridView)
        Dim RowIndex As Integer
        Dim ColumnIndex As Integer
        Dim source As cCell
        Dim selection As Collection = getSelectedUpperRightCorner(dgv)
        Dim target As cCell

        RowIndex = selection("row")
        ColumnIndex = selection("column")

        dgv.Item(ColumnIndex, RowIndex).Selected = False

        If clip.Count > 0 Then
            For i As Integer = 1 To clip.Count
                source = DirectCast(clip(i), cCell)
                Dim gfx As DataGridViewCell = dgv.Item(ColumnIndex, RowIndex)
                target = DirectCast(gfx.Tag, cCell)
                If gfx.Tag IsNot Nothing Then
                    gfx.Tag = New cCell(ColumnIndex, RowIndex, target.Value, source.BackColor, source.Tag)
                    gfx.Style.BackColor = source.BackColor
                    setTitlePixel(dgvTitle, dgv.Item(ColumnIndex, RowIndex), ROMTYPE)
                End If
                gfx = Nothing
                If i < clip.Count Then

                    RowIndex += clip(i + 1).RowIndex
                    ' Subtracting the column offset is what mirrors the clip left to right. Row
                    ' offsets are still added.
                    ColumnIndex -= clip(i + 1).ColumnIndex

                    If RowIndex < 0 Then
                        RowIndex += dgv.RowCount
                    End If

                    If RowIndex > (dgv.RowCount - 1) Then
                        RowIndex -= dgv.RowCount
                    End If

                    If ColumnIndex < 0 Then
                        ColumnIndex += dgv.ColumnCount
                    End If

                    If ColumnIndex > (dgv.ColumnCount - 1) Then
                        ColumnIndex -= dgv.ColumnCount
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Pastes a vertically mirrored copy. It starts at the lower-left corner so that rows can run
    ''' upward from the bottom of the selection.
    ''' </summary>
    Private Sub PasteVerticalTitleCells(ByVal clip As Collection, ByVal dgv As DataGridView)
        Dim RowIndex As Integer
        Dim ColumnIndex As Integer
        Dim source As cCell
        Dim selection As Collection = getSelectedLowerLeftCorner(dgv)
        Dim target As cCell

        RowIndex = selection("row")
        ColumnIndex = selection("column")

        dgv.Item(ColumnIndex, RowIndex).Selected = False

        If clip.Count > 0 Then
            For i As Integer = 1 To clip.Count
                source = DirectCast(clip(i), cCell)
                Dim gfx As DataGridViewCell = dgv.Item(ColumnIndex, RowIndex)
                target = DirectCast(gfx.Tag, cCell)
                If gfx.Tag IsNot Nothing Then
                    gfx.Tag = New cCell(ColumnIndex, RowIndex, target.Value, source.BackColor, source.Tag)
                    gfx.Style.BackColor = source.BackColor
                    setTitlePixel(dgvTitle, dgv.Item(ColumnIndex, RowIndex), ROMTYPE)
                End If
                gfx = Nothing
                If i < clip.Count Then

                    ' Subtracting the row offset flips the clip top to bottom. For example,
                    ' offsets of (0,0),(0,1) pasted at row 6 write to rows 6 and then 5.
                    RowIndex -= clip(i + 1).RowIndex
                    ColumnIndex += clip(i + 1).ColumnIndex

                    If RowIndex < 0 Then
                        RowIndex += dgv.RowCount
                    End If

                    If RowIndex > (dgv.RowCount - 1) Then
                        RowIndex -= dgv.RowCount
                    End If

                    If ColumnIndex < 0 Then
                        ColumnIndex += dgv.ColumnCount
                    End If

                    If ColumnIndex > (dgv.ColumnCount - 1) Then
                        ColumnIndex -= dgv.ColumnCount
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Horizontal-flip paste for grids other than the maze. It writes the clip's Tag and back
    ''' colour directly onto the cells, without wrapping them in a new cCell.
    ''' </summary>
    Public Sub PasteHorizontalFlip(ByVal clip As Collection, ByVal dgv As DataGridView)
        ' dgv.CurrentCell must be set, because it is read before the corner lookup replaces both
        ' indexes.
        Dim rowIndex As Integer = dgv.CurrentCell.RowIndex
        Dim columnIndex As Integer = dgv.CurrentCell.ColumnIndex
        Dim halfWidth As Integer = MAZEWIDTH / 2
        Dim selectionRefCorner As Collection = getSelectedUpperRightCorner(dgv)

        rowIndex = selectionRefCorner("row")
        columnIndex = selectionRefCorner("column")

        dgv.Item(columnIndex, rowIndex).Selected = False

        If clip.Count > 0 Then
            For i As Integer = 1 To clip.Count
                Dim source As cCell = clip(i)
                With dgv.Item(columnIndex, rowIndex)
                    ' Every written cell is selected, so after the paste the selection covers the
                    ' pasted area, including the corner cleared above.
                    .Selected = True
                    .Tag = source.Tag
                    .Style.BackColor = source.BackColor
                End With
                ' Redraw is driven by row index, once for each pasted cell.
                setPixel(dgv, rowIndex, ROMTYPE)

                If i < clip.Count Then
                    rowIndex += clip(i + 1).RowIndex
                    columnIndex -= clip(i + 1).ColumnIndex
                    If rowIndex < 0 Then
                        rowIndex += dgv.RowCount
                    End If

                    If rowIndex > (dgv.RowCount - 1) Then
                        rowIndex -= dgv.RowCount
                    End If

                    If columnIndex < 0 Then
                        columnIndex += dgv.ColumnCount
                    End If

                    If columnIndex > (dgv.ColumnCount - 1) Then
                        columnIndex -= dgv.ColumnCount
                    End If

                End If
            Next
        End If
    End Sub


    ''' <summary>
    ''' Vertical-flip paste for grids other than the maze. It starts at the lower-left corner,
    ''' subtracts row offsets and adds column offsets.
    ''' </summary>
    Public Sub PasteVerticalFlip(ByVal clip As Collection, ByVal dgv As DataGridView)
        Dim rowIndex As Integer = dgv.CurrentCell.RowIndex
        Dim columnIndex As Integer = dgv.CurrentCell.ColumnIndex
        Dim halfWidth As Integer = MAZEWIDTH / 2
        Dim selectionRefCorner As Collection = getSelectedLowerLeftCorner(dgv)

        rowIndex = selectionRefCorner("row")
        columnIndex = selectionRefCorner("column")

        dgv.Item(columnIndex, rowIndex).Selected = False

        If clip.Count > 0 Then
            For i As Integer = 1 To clip.Count
                Dim source As cCell = clip(i)
                With dgv.Item(columnIndex, rowIndex)
                    .Selected = True
                    .Tag = source.Tag
                    .Style.BackColor = source.BackColor
                End With
                setPixel(dgv, rowIndex, ROMTYPE)

                If i < clip.Count Then
                    rowIndex -= clip(i + 1).RowIndex
                    columnIndex += clip(i + 1).ColumnIndex
                    If rowIndex < 0 Then
                        rowIndex += dgv.RowCount
                    End If

                    If rowIndex > (dgv.RowCount - 1) Then
                        rowIndex -= dgv.RowCount
                    End If

                    If columnIndex < 0 Then
                        columnIndex += dgv.ColumnCount
                    End If

                    If columnIndex > (dgv.ColumnCount - 1) Then
                        columnIndex -= dgv.ColumnCount
                    End If

                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Flipped paste for the maze grid. The horizontal flag selects both the starting corner and
    ''' which axis has its offsets negated.
    ''' </summary>
    Public Sub PasteMazeFlip(ByVal clip As Collection, ByVal dgv As DataGridView, ByVal horizontal As Boolean)
        Dim rowIndex As Integer = dgv.CurrentCell.RowIndex
        Dim columnIndex As Integer = dgv.CurrentCell.ColumnIndex
        Dim halfWidth As Integer = MAZEWIDTH / 2
        Dim selectionRefCorner As Collection
        Dim rowIndexChange As Integer
        Dim columnIndexChange As Integer

        ' A horizontal flip negates columns and starts at the upper-right corner. A vertical flip
        ' negates rows and starts at the lower-left corner.
        If horizontal = True Then
            selectionRefCorner = getSelectedUpperRightCorner(dgv)
            rowIndexChange = 1
            columnIndexChange = -1
        Else
            selectionRefCorner = getSelectedLowerLeftCorner(dgv)
            rowIndexChange = -1
            columnIndexChange = 1
        End If

        rowIndex = selectionRefCorner("row")
        columnIndex = selectionRefCorner("column")

        dgv.Item(columnIndex, rowIndex).Selected = False

        If clip.Count > 0 Then
            For i As Integer = 1 To clip.Count
                Dim source As cCell = clip(i)
                ' Positions past halfWidth are folded back through reflectColumn, so writes always
                ' land in the left half, matching the coordinates createClipBoard records.
                If columnIndex > halfWidth Then
                    columnIndex = reflectColumn(columnIndex, rowIndex)
                End If
                dgv.Item(columnIndex, rowIndex).Selected = True
                ' The cell is cleared before it is rebuilt. A tag outside the cases below
                ' therefore leaves it empty.
                clearCell(dgv.Item(columnIndex, rowIndex))
                ' "#" rebuilds a maze wall. Both "l" and "m" rebuild a dot. Any other tag leaves
                ' the cleared cell as it is.
                Select Case source.Tag
                    Case "#"
                        setMaze(dgv.Item(columnIndex, rowIndex))
                    Case "l"
                        setDot(dgv.Item(columnIndex, rowIndex))
                    Case "m"
                        setDot(dgv.Item(columnIndex, rowIndex))
                End Select

                If i < clip.Count Then
                    rowIndex += rowIndexChange * clip(i + 1).RowIndex
                    columnIndex += columnIndexChange * clip(i + 1).ColumnIndex
                    If rowIndex < 0 Then
                        ' Maze indexes run from 0 to MAZEHEIGHT and 0 to MAZEWIDTH inclusive, so
                        ' the wrap adds or subtracts the count, which is the maximum index plus 1.
                        rowIndex += MAZEHEIGHT + 1
                    End If

                    If rowIndex > MAZEHEIGHT Then
                        rowIndex -= MAZEHEIGHT + 1
                    End If

                    If columnIndex < 0 Then
                        columnIndex += MAZEWIDTH + 1
                    End If

                    If columnIndex > MAZEWIDTH Then
                        columnIndex -= MAZEWIDTH + 1
                    End If

                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Unflipped paste that starts at the selection's upper-left corner. The maze grid and all
    ''' other grids are written differently.
    ''' </summary>
    Public Sub PasteClipBoard(ByVal clip As Collection, ByVal dgv As DataGridView)
        Dim rowIndex As Integer = dgv.CurrentCell.RowIndex
        Dim columnIndex As Integer = dgv.CurrentCell.ColumnIndex
        Dim halfWidth As Integer = MAZEWIDTH / 2
        Dim selectionRefCorner As Collection = getSelectedUpperLeftCorner(dgv)
        Dim i As Integer

        rowIndex = selectionRefCorner("row")
        columnIndex = selectionRefCorner("column")

        dgv.Item(columnIndex, rowIndex).Selected = False

        ' The maze is rebuilt from tags through clearCell, setMaze and setDot, with right-half
        ' positions folded into the left half. Other grids copy the tag and colour directly.
        If dgv Is dgvMaze Then
            If clip.Count > 0 Then
                For i = 1 To clip.Count
                    Dim source As cCell = clip(i)
                    If columnIndex > halfWidth Then
                        columnIndex = reflectColumn(columnIndex, rowIndex)
                    End If
                    dgv.Item(columnIndex, rowIndex).Selected = True
                    clearCell(dgv.Item(columnIndex, rowIndex))
                    Select Case source.Tag
                        Case "#"
                            setMaze(dgv.Item(columnIndex, rowIndex))
                        Case "l"
                            setDot(dgv.Item(columnIndex, rowIndex))
                        Case "m"
                            setDot(dgv.Item(columnIndex, rowIndex))

                    End Select

                    If i < clip.Count Then
                        rowIndex += clip(i + 1).RowIndex
                        columnIndex += clip(i + 1).ColumnIndex

                        If rowIndex < 0 Then
                            rowIndex += MAZEHEIGHT + 1
                        End If

                        If rowIndex > MAZEHEIGHT Then
                            rowIndex -= MAZEHEIGHT + 1
                        End If

                        If columnIndex < 0 Then
                            columnIndex += MAZEWIDTH + 1
                        End If

                        If columnIndex > MAZEWIDTH Then
                            columnIndex -= MAZEWIDTH + 1
                        End If

                    End If
                Next
            End If
        Else
            ' Offsets are added on both axes, and each wrap uses the grid's own RowCount and
            ' ColumnCount.
            If clip.Count > 0 Then
                For i = 1 To clip.Count
                    Dim source As cCell = clip(i)
                    With dgv.Item(columnIndex, rowIndex)
                        .Selected = True
                        .Tag = source.Tag
                        .Style.BackColor = source.BackColor
                    End With
                    setPixel(dgv, rowIndex, ROMTYPE)
                    If i < clip.Count Then
                        rowIndex += clip(i + 1).RowIndex
                        columnIndex += clip(i + 1).ColumnIndex
                        If rowIndex < 0 Then
                            rowIndex += dgv.RowCount
                        End If

                        If rowIndex > (dgv.RowCount - 1) Then
                            rowIndex -= dgv.RowCount
                        End If

                        If columnIndex < 0 Then
                            columnIndex += dgv.ColumnCount
                        End If

                        If columnIndex > (dgv.ColumnCount - 1) Then
                            columnIndex -= dgv.ColumnCount
                        End If
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Records an undo step for whichever tab is selected. The maze, graphics and title tabs push a
    ''' full snapshot of their grid. The text tab stores a single character at (col, row), which is
    ''' why those optional parameters matter only there.
    ''' </summary>
    Public Sub addUndoAction(Optional ByVal row As Integer = 0, Optional ByVal col As Integer = 0)
        Dim currenttab As String = TabControl1.SelectedTab.Name
        Dim clearselectcolor As System.Drawing.Color

        Select Case currenttab
            Case tabMaze.Name
                mazeUndo.Add(createSnapShot(dgvMaze))
                ' Each undo history holds at most 100 entries. Removing index 1 drops the oldest
                ' entry, because Collection is 1-based and new entries are appended.
                If mazeUndo.Count > 100 Then
                    mazeUndo.Remove(1)
                End If
                mazeundobutstate = True
            Case tabGraphics.Name
                gfxUndo.Add(createSnapShot(dgvSprite))
                If gfxUndo.Count > 100 Then
                    gfxUndo.Remove(1)
                End If
                gfxundobutstate = True
            Case TabText.Name
                ' The character index is row * 16 + col, so row 2, column 3 reads BIN(35).
                ' clearselectcolor is never assigned, so the stored colour is its default value.
                txtUndo.Add(New cCell(col, row, getChrW(BIN(row * 16 + col)), clearselectcolor, Nothing))
                If txtUndo.Count > 100 Then
                    txtUndo.Remove(1)
                End If
                txtundobutstate = True
            Case TabTitle.Name
                titleUndo.Add(createSnapShot(dgvTitle))
                If titleUndo.Count > 100 Then
                    titleUndo.Remove(1)
                End If
                titleundobutstate = True
        End Select

        ' The undo menu item is enabled after any call, including when the selected tab matches
        ' none of the cases above.
        ToolStripMenuItemUndo.Enabled = True

    End Sub

End Class
