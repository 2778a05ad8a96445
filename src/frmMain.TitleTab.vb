' Lets the user edit the title-screen graphic and sprite pixel grids as DataGridView cells that
' map to two-bit pixel codes held in the BIN byte array. RefreshTitle picks a loader by ROMTYPE,
' and that loader unpacks bytes from BIN into cells. Each title cell's Tag then holds a cCell
' whose Value is the source byte index and whose Tag is the two-character pixel code. Edits made
' by colorFill or the 1–4 keys replace that cCell and the cell colour, then setTitlePixel packs
' the byte's four cells back into BIN and mirrors any twin cell. SetupTitleTab sizes and
' configures dgvTitle and must run before RefreshTitle fills it, while mouse and key handlers
' record button and modifier state in shared flags.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Flood fill: it recolours the clicked cell with the colour of the left or right mouse label,
    ''' then recurses into each of the four neighbours whose code still equals the cell's old code.
    ''' For a left or right click, the early Return when the cell already has the target code is
    ''' what ends the recursion. Title cells keep their code inside a cCell, and sprite cells keep
    ''' it directly as the Tag string.
    ''' </summary>
    Public Sub colorFill(ByVal dgv As DataGridView, ByVal dgvc As DataGridViewCell, ByVal e As DataGridViewCellMouseEventArgs)
        Dim dgvc1 As cCell
        Dim ColorTAG As String = Nothing
        Select Case dgv.Name
            Case dgvTitle.Name
                ' Title cells without a cCell map to no byte, so they are neither painted nor used
                ' as fill seeds.
                If dgvc.Tag Is Nothing Then Exit Sub
                dgvc1 = dgvc.Tag
                ColorTAG = dgvc1.Tag
                Select Case e.Button
                    Case Windows.Forms.MouseButtons.Left
                        If ColorTAG = getbitCodefromLabel(lblMouseLeft.Tag) Then Return
                        ' A fresh cCell keeps the position and byte index but gets the new code.
                        ' The colour argument is Nothing because the display colour is set on the
                        ' cell style instead.
                        dgvc.Tag = New cCell(dgvc1.ColumnIndex, dgvc1.RowIndex, dgvc1.Value, Nothing, getbitCodefromLabel(lblMouseLeft.Tag))
                        dgvc.Style.BackColor = lblMouseLeft.BackColor
                    Case Windows.Forms.MouseButtons.Right
                        If ColorTAG = getbitCodefromLabel(lblMouseRight.Tag) Then Return
                        dgvc.Tag = New cCell(dgvc1.ColumnIndex, dgvc1.RowIndex, dgvc1.Value, Nothing, getbitCodefromLabel(lblMouseRight.Tag))
                        dgvc.Style.BackColor = lblMouseRight.BackColor
                End Select
                ' The byte is repacked before neighbours are visited, so BIN matches the grid
                ' after every single cell change.
                setTitlePixel(dgvTitle, dgvc, ROMTYPE)
                ' Each neighbour is bounds-checked and must carry a cCell, because cells outside
                ' the title area have no Tag.
                If dgvc.ColumnIndex - 1 > -1 Then
                    dgvc1 = dgv.Item(dgvc.ColumnIndex - 1, dgvc.RowIndex).Tag
                    If Not dgvc1 Is Nothing Then
                        If dgvc1.Tag = ColorTAG Then colorFill(dgv, dgv.Item(dgvc.ColumnIndex - 1, dgvc.RowIndex), e)
                    End If
                End If
                If dgvc.ColumnIndex + 1 < dgv.ColumnCount Then
                    dgvc1 = dgv.Item(dgvc.ColumnIndex + 1, dgvc.RowIndex).Tag
                    If Not dgvc1 Is Nothing Then
                        If dgvc1.Tag = ColorTAG Then colorFill(dgv, dgv.Item(dgvc.ColumnIndex + 1, dgvc.RowIndex), e)
                    End If
                End If
                If dgvc.RowIndex - 1 > -1 Then
                    dgvc1 = dgv.Item(dgvc.ColumnIndex, dgvc.RowIndex - 1).Tag
                    If Not dgvc1 Is Nothing Then
                        If dgvc1.Tag = ColorTAG Then colorFill(dgv, dgv.Item(dgvc.ColumnIndex, dgvc.RowIndex - 1), e)
                    End If
                End If
                If dgvc.RowIndex + 1 < dgv.RowCount Then
                    dgvc1 = dgv.Item(dgvc.ColumnIndex, dgvc.RowIndex + 1).Tag
                    If Not dgvc1 Is Nothing Then
                        If dgvc1.Tag = ColorTAG Then colorFill(dgv, dgv.Item(dgvc.ColumnIndex, dgvc.RowIndex + 1), e)
                    End If
                End If
            Case dgvSprite.Name
                ' Sprite cells store the code string itself, so it is compared directly without a
                ' cCell.
                ColorTAG = dgvc.Tag
                Select Case e.Button
                    Case Windows.Forms.MouseButtons.Left
                        If ColorTAG = getbitCodefromLabel(lblMouseLeft.Tag) Then Return
                        dgvc.Tag = getbitCodefromLabel(lblMouseLeft.Tag)
                        dgvc.Style.BackColor = lblMouseLeft.BackColor
                    Case Windows.Forms.MouseButtons.Right
                        If ColorTAG = getbitCodefromLabel(lblMouseRight.Tag) Then Return
                        dgvc.Tag = getbitCodefromLabel(lblMouseRight.Tag)
                        dgvc.Style.BackColor = lblMouseRight.BackColor
                End Select
                ' Sprite pixels are written back by row, so setPixel receives only the row index.
                setPixel(dgv, dgvc.RowIndex, ROMTYPE)
                If dgvc.ColumnIndex - 1 > -1 Then
                    If dgv.Item(dgvc.ColumnIndex - 1, dgvc.RowIndex).Tag = ColorTAG Then colorFill(dgv, dgv.Item(dgvc.ColumnIndex - 1, dgvc.RowIndex), e)
                End If
                If dgvc.ColumnIndex + 1 < dgv.ColumnCount Then
                    If dgv.Item(dgvc.ColumnIndex + 1, dgvc.RowIndex).Tag = ColorTAG Then colorFill(dgv, dgv.Item(dgvc.ColumnIndex + 1, dgvc.RowIndex), e)
                End If
                If dgvc.RowIndex - 1 > -1 Then
                    If dgv.Item(dgvc.ColumnIndex, dgvc.RowIndex - 1).Tag = ColorTAG Then colorFill(dgv, dgv.Item(dgvc.ColumnIndex, dgvc.RowIndex - 1), e)
                End If
                If dgvc.RowIndex + 1 < dgv.RowCount Then
                    If dgv.Item(dgvc.ColumnIndex, dgvc.RowIndex + 1).Tag = ColorTAG Then colorFill(dgv, dgv.Item(dgvc.ColumnIndex, dgvc.RowIndex + 1), e)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The flags stay set until the matching CellMouseUp, and each button is tracked on its own, so
    ''' several can be down at once.
    ''' </summary>
    Private Sub dgvSprite_CellMouseDown(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles dgvSprite.CellMouseDown
        If e.Button() = Windows.Forms.MouseButtons.Left Then
            MOUSELEFT = True
        End If
        If e.Button = Windows.Forms.MouseButtons.Right Then
            MOUSERIGHT = True
        End If
        If e.Button = Windows.Forms.MouseButtons.Middle Then
            MOUSEMIDDLE = True
        End If
    End Sub

    Private Sub dgvSprite_CellMouseUp(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles dgvSprite.CellMouseUp
        If e.Button() = Windows.Forms.MouseButtons.Left Then
            MOUSELEFT = False
        End If
        If e.Button = Windows.Forms.MouseButtons.Right Then
            MOUSERIGHT = False
        End If
        If e.Button = Windows.Forms.MouseButtons.Middle Then
            MOUSEMIDDLE = False
        End If
    End Sub

    ''' <summary>
    ''' Draws the row number inside each row header, 15 pixels right of and 4 pixels below the row's
    ''' top-left corner. It uses a Microsoft Sans Serif copy of the grid font, which is created and
    ''' disposed on every paint.
    ''' </summary>
    Private Sub dgvSprite_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles dgvSprite.RowPostPaint
        Dim dgv As DataGridView = CType(sender, DataGridView)
        Dim rowIdx As String = e.RowIndex.ToString
        Dim dgvForeColor As Color = dgv.RowHeadersDefaultCellStyle.ForeColor
        Dim fonnt As Font = New Font("Microsoft Sans Serif", dgv.Font.Size, dgv.Font.Style, dgv.Font.Unit, dgv.Font.GdiCharSet)
        If dgv.RowHeadersVisible Then
            Using b As Brush = New SolidBrush(dgvForeColor)
                e.Graphics.DrawString(rowIdx, fonnt, b, _
                                      e.RowBounds.Location.X + 15, _
                                      e.RowBounds.Location.Y + 4)
            End Using
        End If
        fonnt.Dispose()
    End Sub

    ''' <summary>
    ''' Paints every data cell by hand and sets e.Handled, so the grid's default painting is
    ''' skipped. Selected cells get the selection colour plus a border in the cell's own colour,
    ''' drawn by the Draw helpers. Unselected cells get a plain fill, and a gray outline follows
    ''' when borders are Single.
    ''' </summary>
    Private Sub dgvSprite_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvSprite.CellPainting
        Dim dgv As DataGridView = CType(sender, DataGridView)
        Dim r As Rectangle = e.CellBounds
        Dim r2 As New Rectangle(r.X, e.CellBounds.Y, e.CellBounds.Width, e.CellBounds.Height)
        ' Header cells have index -1 and keep default painting; returning here also happens before
        ' any brush or pen is created.
        If e.RowIndex = -1 Or e.ColumnIndex = -1 Then Return
        Dim cellBrush As New SolidBrush(e.CellStyle.BackColor)
        Dim cellPen As New Pen(cellBrush)

        ' The brush and pen are bound to Using aliases so both are disposed even when drawing
        ' throws.
        Using brushResource As IDisposable = cellBrush, penResource As IDisposable = cellPen
            If dgv.Item(e.ColumnIndex, e.RowIndex).Selected = True Then
                Using selBrush As New SolidBrush(dgvSprite.DefaultCellStyle.SelectionBackColor)
                    e.Graphics.FillRectangle(selBrush, e.CellBounds)
                End Using
                DrawTop(e, cellPen) : DrawBottom(e, cellPen) : DrawLeft(e, cellPen) : Drawright(e, cellPen)
            Else
                e.Graphics.FillRectangle(cellBrush, e.CellBounds)
            End If
            If dgv.CellBorderStyle = DataGridViewCellBorderStyle.Single Then e.Graphics.DrawRectangle(Pens.Gray, r2)
            e.Handled = True
        End Using
    End Sub


    ''' <summary>
    ''' The first title byte is the second tile's StartLocation plus _TITLESTART. CRAZYOTTO and
    ''' VOLCANO load nothing, which matches SetupTitleTab disabling the grid for them.
    ''' </summary>
    Private Sub RefreshTitle()
        Dim TitleTile As Tile = Tiles.Item(1)
        Select Case ROMTYPE
            Case ROMList.JR
                loadJrPacTitle(TitleTile.StartLocation + _TITLESTART, _TITLELENGTH, dgvTitle)
            Case ROMList.CRAZYOTTO

            Case ROMList.VOLCANO

            Case Else
                loadPacTitle(TitleTile.StartLocation + _TITLESTART, _TITLELENGTH, dgvTitle)
        End Select
    End Sub

    ''' <summary>
    ''' Configures dgvTitle for the current ROMTYPE and then fills it. ConfigureDGV has to run
    ''' first, because the row hiding and the loaders index into the rows and columns it creates.
    ''' </summary>
    Public Sub SetupTitleTab()
        Dim SingleFlag As Boolean = True
        SetControlState(TabTitle, True)
        ConfigureDGV(dgvTitle, TITLEHEIGHT, TITLEWIDTH)
        dgvTitle.ContextMenuStrip = Nothing
        dgvTitle.CellBorderStyle = DataGridViewCellBorderStyle.Single
        ResizeTitleDGV()

        ' For COOKIE, CLIMBER and DOMINO, SingleFlag turns false, so rows 0 to 11 are hidden
        ' below; loadPacTitle also clears those rows for the same three types.
        Select Case ROMTYPE
            Case ROMList.JR
                lblWarning.Visible = False
            Case ROMList.COOKIE, ROMList.CLIMBER, ROMList.DOMINO
                lblWarning.Visible = True : SingleFlag = False
            Case Else
                lblWarning.Visible = True
        End Select

        For a = 0 To 11
            dgvTitle.Rows(a).Visible = SingleFlag
        Next
        If ROMTYPE = ROMList.CRAZYOTTO Or ROMTYPE = ROMList.VOLCANO Then
            dgvTitle.Enabled = False
            lblWarning.Text = "Crazy Otto does not have title graphics"
        Else
            dgvTitle.Enabled = True
            lblWarning.Text = "Area in white cannot be modified"
        End If
        RefreshTitle()

    End Sub

    ''' <summary>
    ''' Maps a two-character code from "00" to "11" to the matching palette label colour. Any other
    ''' value falls through and returns the default Color.
    ''' </summary>
    Private Function GetPixelColor(ByVal Pixel) As Color
        Select Case Pixel
            Case "00" : Return lblColor0.BackColor
            Case "01" : Return lblColor1.BackColor
            Case "10" : Return lblColor2.BackColor
            Case "11" : Return lblColor3.BackColor
        End Select
    End Function

    ''' <summary>
    ''' Builds the JR title from three bands read together, writing grid rows CurrentRow, CurrentRow
    ''' - 6 and CurrentRow - 12. CurrentRow starts at 12 and rises by one per pass, so the first
    ''' pass fills rows 12, 6 and 0. Passes step back 256 bytes at a time from TitleStart +
    ''' TitleLength, and the second and third bands sit TITLEROWWIDTH + 1 and twice that many bytes
    ''' below the first.
    ''' </summary>
    Public Sub loadJrPacTitle(ByVal TitleStart As Integer, ByVal TitleLength As Integer, ByVal dgv As DataGridView)
        Dim TitleRowLast As String = ""
        Dim TitleRow As String = ""
        Dim TitleRowKey As String = ""
        Dim Pixel As String = ""
        Dim PixelC As String = ""
        Dim PixelK As String = ""
        Dim CurrentCol As Integer = 0
        Dim CurrentRow As Integer = 12
        Dim TitleColumnCounter As Integer = 0
        ' Hiding the grid while hundreds of cells change avoids repainting after each one.
        dgvTitle.Visible = False
        For x As Integer = TitleStart + TitleLength To TitleStart Step -256
            For y As Integer = 0 To TITLEROWWIDTH
                ' Reversing each byte's bit string puts pixels in the right-to-left order used for
                ' columns; setTitlePixel reverses again when packing.
                TitleRow += reverseString(ConvertNumbertoBinary(BIN(x - y)))
                TitleRowKey += reverseString(ConvertNumbertoBinary(BIN( _
                x - (y + ((TITLEROWWIDTH + 1) * 1)))))
                TitleRowLast += reverseString(ConvertNumbertoBinary(BIN( _
                x - (y + ((TITLEROWWIDTH + 1) * 2)))))
            Next
            ' Every two characters form one pixel, and column placement runs right to left. For
            ' example, y = 10 gives column TITLEWIDTH - 6, and TitleColumn becomes floor(10 / 8) =
            ' 1, so that pixel belongs to byte x - 1.
            For y As Integer = 0 To TitleRow.Length - 1 Step 2
                CurrentCol = TITLEWIDTH - 1 - (y / 2)
                Dim TitleColumn As Double = y / 8
                TitleColumn = Math.Floor(TitleColumn)
                Pixel = TitleRow.Substring(y, 2)
                PixelC = TitleRowKey.Substring(y, 2)
                PixelK = TitleRowLast.Substring(y, 2)
                With dgvTitle
                    .Item(CurrentCol, CurrentRow - 0).Tag = New cCell(CurrentCol, CurrentRow, x - CInt(TitleColumn), GetPixelColor(Pixel), Pixel)
                    .Item(CurrentCol, CurrentRow - 0).Style.BackColor = GetPixelColor(Pixel)
                    ' The middle and top bands store byte indexes offset by TITLEROWWIDTH + 1 and
                    ' twice that, matching the bytes they were read from.
                    .Item(CurrentCol, CurrentRow - 6).Tag = New cCell(CurrentCol, CurrentRow - 6, x - (CInt(TitleColumn) + TITLEROWWIDTH + 1), GetPixelColor(PixelC), PixelC)
                    .Item(CurrentCol, CurrentRow - 6).Style.BackColor = GetPixelColor(PixelC)
                    .Item(CurrentCol, CurrentRow - 12).Style.BackColor = GetPixelColor(PixelK)
                    .Item(CurrentCol, CurrentRow - 12).Tag = New cCell(CurrentCol, CurrentRow - 12, x - (CInt(TitleColumn) + (TITLEROWWIDTH + 1) * 2), GetPixelColor(PixelK), PixelK)
                End With
            Next
            ' The next pass reads 256 bytes lower and writes one row further down. The row strings
            ' are cleared because they are built with +=.
            CurrentRow += 1
            TitleRow = ""
            TitleRowKey = ""
            TitleRowLast = ""
        Next
        dgvTitle.Visible = True
    End Sub

    ''' <summary>
    ''' Unpacks bytes in order from TitleStart through TitleStart + TitleLength inclusive. Each byte
    ''' becomes four pixels across columns CurrentCol to CurrentCol + 3 of one row, and the next
    ''' byte goes one row down. The value x is stored in each cell's cCell so later edits know which
    ''' BIN byte to rewrite.
    ''' </summary>
    Public Sub loadPacTitle(ByVal TitleStart As Integer, ByVal TitleLength As Integer, ByVal dgv As DataGridView)
        Dim Numbers As String
        Dim CurrentRow As Integer = 0
        Dim CurrentCol As Integer = 0
        dgvTitle.Visible = False
        For x As Integer = TitleStart To TitleStart + TitleLength
            Numbers = ConvertNumbertoBinary(BIN(x))
            For y As Integer = 0 To Numbers.Length - 1 Step 2
                Dim PixelColor As String = Numbers.Substring(y, 2)
                Dim dgvc As DataGridViewCell = dgv.Item(CurrentCol + CInt(y / 2), CurrentRow)
                dgvc.Tag = New cCell(CurrentCol + CInt(y / 2), CurrentRow, x, Nothing, PixelColor)
                Select Case PixelColor
                    Case "00" : dgvc.Style.BackColor = lblColor0.BackColor
                    Case "01" : dgvc.Style.BackColor = lblColor1.BackColor
                    Case "10" : dgvc.Style.BackColor = lblColor2.BackColor
                    Case "11" : dgvc.Style.BackColor = lblColor3.BackColor
                End Select
            Next
            ' After certain bytes the placement jumps to a fixed position; for example, the byte
            ' after TitleStart + 149 is drawn at row 6, column 20, and the other bytes simply
            ' advance one row.
            Select Case x
                Case TitleStart + 149 : CurrentRow = 6 : CurrentCol = 20
                Case TitleStart + 173 : CurrentRow = 12 : CurrentCol = 24
                Case TitleStart + 191 : CurrentRow = 19 : CurrentCol = 28
                Case TitleStart + 197 : CurrentRow = 12 : CurrentCol = 32
                Case TitleStart + 215 : CurrentRow = 12 : CurrentCol = 36
                Case TitleStart + 233 : CurrentRow = 12 : CurrentCol = 40
                Case TitleStart + 251 : CurrentRow = 12 : CurrentCol = 44
                Case TitleStart + 263 : CurrentRow = 12 : CurrentCol = 48
                Case TitleStart + 269 : CurrentRow = 18 : CurrentCol = 52
                Case TitleStart + 281 : CurrentRow = 12 : CurrentCol = 56
                Case TitleStart + 287 : CurrentRow = 12 : CurrentCol = 60
                Case Else : CurrentRow = CurrentRow + 1
            End Select
            ' Reaching the bottom wraps to row 0 of the next four-column strip.
            If CurrentRow = TITLEHEIGHT Then CurrentRow = 0 : CurrentCol += 4
        Next
        ' These four loops copy blocks of cells to a second location, in both colour and Tag, for
        ' example rows 12 to 17 of columns 32 to 35 into columns 52 to 55. Each copy keeps the
        ' same byte index, and loadPacTwinPixels uses the same ranges and offsets to keep the
        ' pairs in step during edits.
        For x As Integer = 12 To 17
            For y As Integer = 32 To 35
                With dgv.Item(y, x)
                    dgv.Item(y + 20, x).Style.BackColor = .Style.BackColor
                    dgv.Item(y + 20, x).Tag = .Tag
                End With
            Next
        Next
        For x As Integer = 18 To 23
            For y As Integer = 12 To 15
                With dgv.Item(y, x)
                    dgv.Item(y + 36, x).Style.BackColor = .Style.BackColor
                    dgv.Item(y + 36, x).Tag = .Tag
                End With
            Next
        Next
        For x As Integer = 24 To 29
            For y As Integer = 8 To 15
                With dgv.Item(y, x)
                    dgv.Item(y + 36, x).Style.BackColor = .Style.BackColor
                    dgv.Item(y + 36, x).Tag = .Tag
                End With
            Next
        Next
        For x As Integer = 18 To 29
            For y As Integer = 36 To 43
                With dgv.Item(y, x)
                    dgv.Item(y + 20, x).Style.BackColor = .Style.BackColor
                    dgv.Item(y + 20, x).Tag = .Tag
                End With
            Next
        Next
        ' Clearing the Tag makes these cells uneditable, because colorFill, setTitlePixel and the
        ' key handler all skip cells without a Tag.
        If ROMTYPE = ROMList.COOKIE Or ROMTYPE = ROMList.CLIMBER Or ROMTYPE = ROMList.DOMINO Then
            For x As Integer = 0 To 11
                For y As Integer = 0 To 23
                    With dgv.Item(y, x)
                        .Style.BackColor = Nothing
                        .Tag = Nothing
                    End With
                Next
            Next
        End If
        dgvTitle.Visible = True
    End Sub

    Private Sub setTitlePixel(ByVal dgv As DataGridView, ByVal dgvc As DataGridViewCell, ByVal rom As Integer)
        Select Case rom
            Case ROMList.JR
                With dgvc
                    If Not .Tag Is Nothing Then
                        Dim cellData As cCell = CType(.Tag, cCell)
                        Dim byteLoc As Integer = CInt(cellData.Value)
                        Dim offset As Integer
                        ' The remainder is the cell's place in its group of four columns, and each
                        ' group holds one byte at two bits per pixel. Example: column 13 gives
                        ' offset 1, so columns 12 to 15 are packed into BIN(cellData.Value). Only the
                        ' edited cell's Tag is checked, so all four cells of the group must carry
                        ' a cCell.
                        Math.DivRem(.ColumnIndex, 4, offset)
                        ' Cells are gathered from the group's rightmost column down to its
                        ' leftmost, and the joined string is reversed, undoing the reversal done
                        ' when loading.
                        Dim cCell1 As cCell = dgv.Item(.ColumnIndex + 3 - offset, .RowIndex).Tag
                        Dim cCell2 As cCell = CType(dgv.Item(.ColumnIndex + 2 - offset, .RowIndex).Tag, cCell)
                        Dim cCell3 As cCell = dgv.Item(.ColumnIndex + 1 - offset, .RowIndex).Tag
                        Dim cCell4 As cCell = dgv.Item(.ColumnIndex + 0 - offset, .RowIndex).Tag
                        BIN(byteLoc) = ConvertBinarytoNumber( _
                        reverseString(cCell1.Tag + cCell2.Tag + cCell3.Tag + cCell4.Tag))
                    End If
                End With
            Case Else
                With dgvc
                    If Not .Tag Is Nothing Then
                        Dim cellData As cCell = CType(.Tag, cCell)
                        Dim byteLoc As Integer = CInt(cellData.Value)
                        Dim offset As Integer
                        Math.DivRem(.ColumnIndex, 4, offset)
                        ' Non-JR titles are packed left to right with no reversal, the same order
                        ' loadPacTitle uses to unpack them.
                        Dim cCell1 As cCell = dgv.Item(.ColumnIndex + 0 - offset, .RowIndex).Tag
                        Dim cCell2 As cCell = CType(dgv.Item(.ColumnIndex + 1 - offset, .RowIndex).Tag, cCell)
                        Dim cCell3 As cCell = dgv.Item(.ColumnIndex + 2 - offset, .RowIndex).Tag
                        Dim cCell4 As cCell = dgv.Item(.ColumnIndex + 3 - offset, .RowIndex).Tag
                        BIN(byteLoc) = ConvertBinarytoNumber( _
                        cCell1.Tag + cCell2.Tag + cCell3.Tag + cCell4.Tag)
                        ' After BIN is updated, the edited pixel is mirrored into its twin cell,
                        ' if it has one.
                        loadPacTwinPixels(dgvc, dgv)
                    End If
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Finds the twin of a cell inside one of the duplicated blocks built by loadPacTitle; each
    ''' range maps to its partner by plus or minus 36 or 20 columns. For example, row 20, column 13
    ''' gives offset 36, which is column 49. A cell outside every range keeps offset 0 and is copied
    ''' onto itself.
    ''' </summary>
    Private Sub loadPacTwinPixels(ByVal dgvc As DataGridViewCell, ByVal dgv As DataGridView)
        Dim offset As Integer = 0
        With dgvc
            If .RowIndex > 17 And .RowIndex < 24 And (.ColumnIndex > 11 And .ColumnIndex < 16) Then offset = 36
            If .RowIndex > 17 And .RowIndex < 24 And (.ColumnIndex > 47 And .ColumnIndex < 52) Then offset = -36
            If .RowIndex > 23 And .RowIndex < 30 And (.ColumnIndex > 7 And .ColumnIndex < 16) Then offset = 36
            If .RowIndex > 23 And .RowIndex < 30 And (.ColumnIndex > 43 And .ColumnIndex < 52) Then offset = -36
            If .RowIndex > 17 And .RowIndex < 30 And (.ColumnIndex > 35 And .ColumnIndex < 44) Then offset = 20
            If .RowIndex > 17 And .RowIndex < 30 And (.ColumnIndex > 55 And .ColumnIndex < 64) Then offset = -20
            If .RowIndex > 11 And .RowIndex < 18 And (.ColumnIndex > 31 And .ColumnIndex < 36) Then offset = 20
            If .RowIndex > 11 And .RowIndex < 18 And (.ColumnIndex > 51 And .ColumnIndex < 56) Then offset = -20
        End With
        CopyPixel(dgvc, dgv.Item(dgvc.ColumnIndex + offset, dgvc.RowIndex))

    End Sub

    ''' <summary>
    ''' Copies both the colour and the Tag, so the target cell refers to the same byte index as the
    ''' source.
    ''' </summary>
    Public Sub CopyPixel(ByVal dgvFrom As DataGridViewCell, ByVal dgvTo As DataGridViewCell)
        dgvTo.Style.BackColor = dgvFrom.Style.BackColor
        dgvTo.Tag = dgvFrom.Tag
    End Sub

    ''' <summary>
    ''' Keys 1 to 4 set every selected, Tagged cell to code 00, 01, 10 or 11. The matching palette
    ''' label is shown pressed until KeyUp, and Escape clears the selection.
    ''' </summary>
    Private Sub dgvtitle_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvTitle.KeyDown
        SHIFTKEY = e.Shift : CTRLKEY = e.Control : ALTKEY = e.Alt
        If e.KeyCode.ToString = "D1" Or e.KeyCode.ToString = "D2" _
        Or e.KeyCode.ToString = "D3" Or e.KeyCode.ToString = "D4" Then
            ' Called once before any cell changes, so the whole batch follows a single call.
            addUndoAction(0, 0)
            For Each dgvc As DataGridViewCell In dgvTitle.SelectedCells
                If dgvc.ColumnIndex <> -1 And dgvc.RowIndex <> -1 Then
                    With dgvc
                        If Not .Tag Is Nothing Then
                            Dim cellData As cCell = CType(.Tag, cCell)
                            Select Case e.KeyCode.ToString
                                Case "D1"
                                    .Tag = New cCell(cellData.ColumnIndex, cellData.RowIndex, cellData.Value, Nothing, "00")
                                    .Style.BackColor = lblColor0.BackColor
                                    lblTitleColor0.BorderStyle = BorderStyle.Fixed3D
                                Case "D2"
                                    .Tag = New cCell(cellData.ColumnIndex, cellData.RowIndex, cellData.Value, Nothing, "01")
                                    .Style.BackColor = lblColor1.BackColor
                                    lblTitleColor1.BorderStyle = BorderStyle.Fixed3D
                                Case "D3"
                                    .Tag = New cCell(cellData.ColumnIndex, cellData.RowIndex, cellData.Value, Nothing, "10")
                                    .Style.BackColor = lblColor2.BackColor
                                    lblTitleColor2.BorderStyle = BorderStyle.Fixed3D
                                Case "D4"
                                    .Tag = New cCell(cellData.ColumnIndex, cellData.RowIndex, cellData.Value, Nothing, "11")
                                    .Style.BackColor = lblColor3.BackColor
                                    lblTitleColor3.BorderStyle = BorderStyle.Fixed3D
                            End Select
                            ' Each cell is repacked on its own; because packing reads all four
                            ' cells of a byte, a later cell in the same byte rewrites it using its
                            ' neighbours' updated codes.
                            setTitlePixel(dgvTitle, dgvc, ROMTYPE)
                        End If
                    End With
                End If
            Next
        End If
        If e.KeyCode.ToString = "Escape" Then UnselectAll(dgvTitle)
    End Sub

    ''' <summary>
    ''' Resets the label borders raised in KeyDown and refreshes the modifier flags.
    ''' </summary>
    Private Sub dgvtitle_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvTitle.KeyUp
        SHIFTKEY = e.Shift : CTRLKEY = e.Control : ALTKEY = e.Alt
        lblTitleColor0.BorderStyle = BorderStyle.None
        lblTitleColor1.BorderStyle = BorderStyle.None
        lblTitleColor2.BorderStyle = BorderStyle.None
        lblTitleColor3.BorderStyle = BorderStyle.None
    End Sub

End Class
