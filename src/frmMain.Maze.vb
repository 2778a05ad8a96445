''' <summary>
''' The maze core: each level's walls and dots in BIN, drawn into dgvMaze and edited there. Every
''' change to a maze cell is written to BIN at once, so loadLevel always shows what Save writes.
''' </summary>
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'True once dgvMaze holds a level of the loaded ROM
    Private levelShown As Boolean = False

    ''' <summary>
    ''' Where a level starts in BIN: its walls (WALLBYTES a row, left half only), then its dots
    ''' (DOTBYTES a row, full width). Bit 7 of a row's first byte is column 0.
    ''' </summary>
    Private Function levelLoc(ByVal level As Integer) As Integer
        Return MAZELOC + level * (MAZEHEIGHT + 1) * (WALLBYTES + DOTBYTES)
    End Function

    Private Function getBit(ByVal loc As Integer, ByVal rowBytes As Integer, ByVal row As Integer, ByVal col As Integer) As Boolean
        Return (BIN(loc + (row * rowBytes) + (col \ 8)) And (&H80 >> (col Mod 8))) <> 0
    End Function

    Private Sub setBit(ByVal loc As Integer, ByVal rowBytes As Integer, ByVal row As Integer, ByVal col As Integer, ByVal value As Boolean)
        Dim i As Integer = loc + (row * rowBytes) + (col \ 8)
        If value Then
            BIN(i) = BIN(i) Or (&H80 >> (col Mod 8))
        Else
            BIN(i) = BIN(i) And Not (&H80 >> (col Mod 8))
        End If
    End Sub

    ''' <summary>
    ''' The left-half column that holds a column's wall bit.
    ''' </summary>
    Private Function wallColumn(ByVal col As Integer) As Integer
        Dim halfWidth As Integer = MAZEWIDTH / 2
        If col > halfWidth Then Return reflectColumn(col, 0)
        Return col
    End Function

    ''' <summary>
    ''' Writes one maze cell of the current level to BIN.
    ''' </summary>
    Private Sub storeCell(ByVal cell As DataGridViewCell)
        Dim loc As Integer = levelLoc(CURRENTLEVEL - 1)
        With cell
            setBit(loc, WALLBYTES, .RowIndex, wallColumn(.ColumnIndex), .Tag = "#")
            setBit(loc + (MAZEHEIGHT + 1) * WALLBYTES, DOTBYTES, .RowIndex, .ColumnIndex, .Tag = "l")
            setBit(ENERGYLOC, DOTBYTES, .RowIndex, .ColumnIndex, .Tag = "m")
        End With
    End Sub

    Public Sub WriteMazeToBuffer(ByVal level As Integer)
        Dim halfWidth As Integer = MAZEWIDTH / 2
        For row As Integer = 0 To MAZEHEIGHT
            For col As Integer = 0 To halfWidth
                setBit(levelLoc(level), WALLBYTES, row, col, dgvMaze(col, row).Tag = "#")
            Next
        Next
    End Sub

    Public Sub WriteDotsToBuffer(ByVal level As Integer)
        For row As Integer = 0 To MAZEHEIGHT
            For col As Integer = 0 To MAZEWIDTH
                setBit(levelLoc(level) + (MAZEHEIGHT + 1) * WALLBYTES, DOTBYTES, row, col, dgvMaze(col, row).Tag = "l")
            Next
        Next
    End Sub

    ''' <summary>
    ''' The energy dots are one table that every level shares.
    ''' </summary>
    Public Sub WriteEnergyDotsToBuffer(ByVal level As Integer)
        For row As Integer = 0 To MAZEHEIGHT
            For col As Integer = 0 To MAZEWIDTH
                setBit(ENERGYLOC, DOTBYTES, row, col, dgvMaze(col, row).Tag = "m")
            Next
        Next
    End Sub

    ''' <summary>
    ''' Draws CURRENTLEVEL from BIN: "#" wall (mirrored from the left half), "m" energy dot, "l"
    ''' dot, "0" empty.
    ''' </summary>
    Public Sub loadLevel()
        Dim loc As Integer = levelLoc(CURRENTLEVEL - 1)
        Dim tag As String
        For row As Integer = 0 To MAZEHEIGHT
            For col As Integer = 0 To MAZEWIDTH
                tag = "0"
                If getBit(ENERGYLOC, DOTBYTES, row, col) Then tag = "m"
                If tag = "0" AndAlso getBit(loc + (MAZEHEIGHT + 1) * WALLBYTES, DOTBYTES, row, col) Then tag = "l"
                If getBit(loc, WALLBYTES, row, wallColumn(col)) Then tag = "#"
                With dgvMaze(col, row)
                    .Tag = tag
                    .Style.BackColor = mazeColor(tag)
                    .Style.ForeColor = ToolStripButtonDotColor.BackColor
                End With
                RestoreValue(dgvMaze(col, row))
            Next
        Next
        levelShown = True
        dgvMaze.Refresh()
    End Sub

    Private Function mazeColor(ByVal tag As String) As Color
        If tag = "#" Then Return ToolStripButtonBarColor.BackColor
        Return Color.Black
    End Function

    ''' <summary>
    ''' Sets one maze cell and writes it to BIN; with reflect, its mirror cell too.
    ''' </summary>
    Public Sub setCell(ByVal dgv As DataGridView, ByVal row As Integer, ByVal col As Integer, ByVal tag As String, ByVal color As Color, ByVal reflect As Boolean)
        With dgv.Item(col, row)
            .Tag = tag
            .Style.BackColor = color
        End With
        RestoreValue(dgv.Item(col, row))
        storeCell(dgv.Item(col, row))
        If reflect Then
            Dim mirror As Integer = reflectColumn(col, row)
            If mirror <> col AndAlso mirror <= MAZEWIDTH Then setCell(dgv, row, mirror, tag, color, False)
        End If
    End Sub

    ''' <summary>A wall, always mirrored.</summary>
    Public Sub setMaze(ByVal cell As DataGridViewCell)
        setCell(dgvMaze, cell.RowIndex, cell.ColumnIndex, "#", mazeColor("#"), True)
    End Sub

    ''' <summary>A dot, mirrored while Dot Reflect is on.</summary>
    Public Sub setDot(ByVal cell As DataGridViewCell)
        setCell(dgvMaze, cell.RowIndex, cell.ColumnIndex, "l", mazeColor("l"), DOTREFLECT)
    End Sub

    Private Sub setEnergyDot(ByVal cell As DataGridViewCell)
        setCell(dgvMaze, cell.RowIndex, cell.ColumnIndex, "m", mazeColor("m"), DOTREFLECT)
    End Sub

    ''' <summary>Empties this cell only.</summary>
    Public Sub setEmpty(ByVal cell As DataGridViewCell)
        setCell(dgvMaze, cell.RowIndex, cell.ColumnIndex, "0", mazeColor("0"), False)
    End Sub

    ''' <summary>
    ''' Empties a cell, and its mirror where that holds the same: a wall always, a dot while Dot
    ''' Reflect is on.
    ''' </summary>
    Public Sub clearCell(ByVal cell As DataGridViewCell)
        Dim tag As String = cell.Tag
        Dim mirror As Integer = reflectColumn(cell.ColumnIndex, cell.RowIndex)
        setEmpty(cell)
        If mirror <> cell.ColumnIndex AndAlso mirror <= MAZEWIDTH AndAlso (tag = "#" OrElse DOTREFLECT) Then
            If dgvMaze(mirror, cell.RowIndex).Tag = tag Then setEmpty(dgvMaze(mirror, cell.RowIndex))
        End If
    End Sub

    Private Function mazeTag(ByVal col As Integer, ByVal row As Integer) As String
        If col < 0 Or row < 0 Or col > MAZEWIDTH Or row > MAZEHEIGHT Then Return "0"
        Return dgvMaze(col, row).Tag
    End Function

    ''' <summary>
    ''' The maze rule for a dot: no wall to its left, above or above-left.
    ''' </summary>
    Private Function dotAllowed(ByVal cell As DataGridViewCell) As Boolean
        Dim c As Integer = cell.ColumnIndex, r As Integer = cell.RowIndex
        Return mazeTag(c - 1, r) <> "#" And mazeTag(c, r - 1) <> "#" And mazeTag(c - 1, r - 1) <> "#"
    End Function

    ''' <summary>
    ''' The maze rule for a wall: no dot to its right, below or below-right.
    ''' </summary>
    Private Function wallAllowed(ByVal cell As DataGridViewCell) As Boolean
        Dim c As Integer = cell.ColumnIndex, r As Integer = cell.RowIndex
        For Each t As String In New String() {mazeTag(c + 1, r), mazeTag(c, r + 1), mazeTag(c + 1, r + 1)}
            If t = "l" Or t = "m" Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' The colour bytes that the colour buttons of frmMain.Toolbar.vb write: kind 0 inside, 1 outer,
    ''' 2 dot.
    ''' </summary>
    Private Function colorLoc(ByVal kind As Integer, ByVal level As Integer, ByVal plus As Boolean) As Integer
        Dim offset As Integer = kind + If(plus, 3, 0)
        Select Case ROMTYPE
            Case SupportedROM.PacMan_Plus, SupportedROM.PacMan_Development, SupportedROM.PacMan_Arrangement
                Return BARCOLORLOC + (offset * (NUMMAZES + 8)) + level - 1
            Case SupportedROM.PacMan
                If kind = 0 And plus Then Return 5741 + level - 1
                If kind = 1 Then Return 5725 + level - 1 + If(plus, 0, 13)
                If kind = 2 Then Return If(plus, 5757, 5749) + level - 1
            Case SupportedROM.WorldAdventures
                If kind = 1 Then Return 17965 + level - 1
                If kind = 2 Then Return 17971 + level - 1
            Case SupportedROM.MsPacMan
                If kind = 1 Then Return 4128 + level - 1
                If kind = 2 Then Return 4136 + level - 1
            Case SupportedROM.DigDug, SupportedROM.Galaxian
                If kind > 0 Then Return (16 * kind) + level - 1
        End Select
        Return BARCOLORLOC + (offset * NUMMAZES) + level - 1
    End Function

    ''' <summary>
    ''' Shows a level's inside, outer and dot colours on their buttons, plain or Plus.
    ''' </summary>
    Public Sub loadColors(ByVal level As Integer, ByVal plus As Boolean)
        Dim buttons() As ToolStripButton = {ToolStripButtonBarColor, ToolStripButtonOutColor, ToolStripButtonDotColor}
        Dim names() As String = {"Inner Color", "Outer Color", "Dot Color"}
        For kind As Integer = 0 To 2
            Dim hex As String = BIN(colorLoc(kind, level, plus)).ToString("X2")
            buttons(kind).Tag = hex
            buttons(kind).BackColor = GetColorCodefromHex(hex, "NTSC")
            buttons(kind).ToolTipText = names(kind) & " [$" & hex & "]"
        Next
    End Sub

    Private Sub ToolStripcbLevel_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripcbLevel.SelectedIndexChanged
        If ToolStripcbLevel.SelectedIndex < 0 Then Exit Sub
        If levelShown Then
            WriteMazeToBuffer(CURRENTLEVEL - 1)
            WriteDotsToBuffer(CURRENTLEVEL - 1)
            WriteEnergyDotsToBuffer(CURRENTLEVEL - 1)
        End If
        CURRENTLEVEL = ToolStripcbLevel.SelectedIndex + 1
        loadColors(CURRENTLEVEL, ToolStripButtonPlus.Checked)
        loadLevel()
        If FruitLocationsToolStripMenuItem.Checked Then
            ' ShowFruit keeps the mode before fruit mode, which is still the one to go back to.
            Dim mode As String = PREVMODE
            ShowFruit()
            PREVMODE = mode
        End If
    End Sub

    Private Sub dgvMaze_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles dgvMaze.MouseDown
        If e.Button = MouseButtons.Left Then MOUSELEFT = True
        If e.Button = MouseButtons.Right Then MOUSERIGHT = True
        If e.Button = MouseButtons.Middle Then MOUSEMIDDLE = True
    End Sub

    ''' <summary>
    ''' In Maze Mode the first square of a drag decides whether the drag fills or empties.
    ''' </summary>
    Private Sub dgvMaze_CellMouseDown(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles dgvMaze.CellMouseDown
        If e.RowIndex < 0 Or e.ColumnIndex < 0 Then Exit Sub
        If ToolStripStatusLabelMode.Text = "Maze Mode" Then isErasing = (dgvMaze(e.ColumnIndex, e.RowIndex).Tag = "#")
    End Sub

    ''' <summary>
    ''' In Maze Mode the squares swept (selected) by the click or drag are filled or emptied.
    ''' </summary>
    Private Sub dgvMaze_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles dgvMaze.MouseUp
        If e.Button = MouseButtons.Left Then MOUSELEFT = False
        If e.Button = MouseButtons.Right Then MOUSERIGHT = False
        If e.Button = MouseButtons.Middle Then MOUSEMIDDLE = False
        If ToolStripStatusLabelMode.Text <> "Maze Mode" Or dgvMaze.SelectedCells.Count = 0 Then Exit Sub
        addUndoAction(0, 0)
        For Each cell As DataGridViewCell In dgvMaze.SelectedCells
            If isErasing Then
                If cell.Tag = "#" Then clearCell(cell)
            ElseIf cell.Tag <> "#" AndAlso (ToolStripButtonExpertMode.Checked OrElse wallAllowed(cell)) Then
                setMaze(cell)
            End If
        Next
        dgvMaze.ClearSelection()
    End Sub

    ''' <summary>
    ''' Dot Mode: a click turns an empty square into a dot, a dot into an energy dot and an energy
    ''' dot back into an empty square. Fruit Mode: a click moves a fruit.
    ''' </summary>
    Private Sub dgvMaze_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvMaze.CellClick
        If e.RowIndex < 0 Or e.ColumnIndex < 0 Then Exit Sub
        Dim cell As DataGridViewCell = dgvMaze(e.ColumnIndex, e.RowIndex)
        Select Case ToolStripStatusLabelMode.Text
            Case "Dot Mode"
                addUndoAction(0, 0)
                Select Case cell.Tag
                    Case "0"
                        If ToolStripButtonExpertMode.Checked OrElse dotAllowed(cell) Then setDot(cell)
                    Case "l"
                        setEnergyDot(cell)
                    Case "m"
                        clearCell(cell)
                End Select
                dgvMaze.ClearSelection()
            Case "Fruit Mode (Maze Edit Disabled)"
                SetFruit(cell)
        End Select
    End Sub

    Private Sub dgvMaze_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles dgvMaze.KeyDown
        SHIFTKEY = e.Shift : CTRLKEY = e.Control : ALTKEY = e.Alt
        If e.KeyCode = Keys.Escape Then UnselectAll(dgvMaze)
    End Sub

    Private Sub dgvMaze_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles dgvMaze.KeyUp
        SHIFTKEY = e.Shift : CTRLKEY = e.Control : ALTKEY = e.Alt
    End Sub

    ''' <summary>
    ''' Walls in the inside colour edged with the outer colour where they meet an open square;
    ''' dots and energy dots in the dot colour, drawn from the game's dot graphics.
    ''' </summary>
    Private Sub dgvMaze_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs) Handles dgvMaze.CellPainting
        If e.RowIndex = -1 Or e.ColumnIndex = -1 Then Return
        Dim cell As DataGridViewCell = dgvMaze(e.ColumnIndex, e.RowIndex)
        Dim c As Integer = e.ColumnIndex, r As Integer = e.RowIndex
        Using b As New SolidBrush(If(cell.Selected, dgvMaze.DefaultCellStyle.SelectionBackColor, e.CellStyle.BackColor))
            e.Graphics.FillRectangle(b, e.CellBounds)
        End Using
        Select Case cell.Tag
            Case "#"
                Using p As New Pen(ToolStripButtonOutColor.BackColor, 2)
                    If mazeTag(c, r - 1) <> "#" Then DrawTop(e, p)
                    If mazeTag(c, r + 1) <> "#" Then DrawBottom(e, p)
                    If mazeTag(c - 1, r) <> "#" Then DrawLeft(e, p)
                    If mazeTag(c + 1, r) <> "#" Then Drawright(e, p)
                End Using
            Case "l", "m"
                ' Six rows of four two-bit pixels, each pixel 3 by 3.
                Dim nibbles As String = GetDotNibbles(cell.Tag)
                Using b As New SolidBrush(e.CellStyle.ForeColor)
                    For i As Integer = 0 To nibbles.Length - 2 Step 2
                        If nibbles.Substring(i, 2) <> "00" Then
                            e.Graphics.FillRectangle(b, e.CellBounds.X + 3 + ((i Mod 8) \ 2) * 3, e.CellBounds.Y + (i \ 8) * 3, 3, 3)
                        End If
                    Next
                End Using
        End Select
        If TypeOf cell.Value Is Image Then e.Graphics.DrawImage(CType(cell.Value, Image), e.CellBounds)
        If dgvMaze.CellBorderStyle = DataGridViewCellBorderStyle.Single Then e.Graphics.DrawRectangle(Pens.Gray, e.CellBounds)
        e.Handled = True
    End Sub

    Private Sub dgvMaze_RowPostPaint(ByVal sender As Object, ByVal e As DataGridViewRowPostPaintEventArgs) Handles dgvMaze.RowPostPaint
        If dgvMaze.RowHeadersVisible Then
            Using b As Brush = New SolidBrush(dgvMaze.RowHeadersDefaultCellStyle.ForeColor)
                e.Graphics.DrawString(e.RowIndex.ToString, dgvMaze.Font, b, e.RowBounds.Location.X + 15, e.RowBounds.Location.Y + 4)
            End Using
        End If
    End Sub

End Class
