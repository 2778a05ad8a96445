' Draws and edits the graphics tab, where an 8-column, 16-row sprite grid shows a tile's pixels, a
' title grid is painted with the mouse, and four colour labels supply the palette. Picking a bank
' in cbBank fills cbSprite with one entry per sprite, and picking a sprite calls LoadTile.
' LoadTile decodes two bytes of BIN per row into 2-character bit pairs stored in each cell's Tag,
' and setPixel packs a row's tags back into those same two bytes. The left and right mouse labels
' keep a reference to a colour label in their Tag, and setMouseColor decides whether the next
' colour-label click assigns that colour to a button or opens the palette dialog. ROMTYPE selects
' between a PACMAN layout, where rows are 256 bytes apart, and a layout where each sprite is 16
' contiguous bytes.
Imports System.IO
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Viewing Tile Data    
#Region "Graphics View"
    ''' <summary>
    ''' Paints only when SHIFTKEY, CTRLKEY and ALTKEY are all false. An undo action is added once
    ''' per click before anything changes. In fill mode colorFill does the work. Otherwise each
    ''' selected cell whose Tag holds a cCell is replaced by a new cCell that keeps its column, row
    ''' and value but takes the bit code of the label that the pressed button's mouse label points
    ''' to. Untagged cells are skipped.
    ''' </summary>
    Private Sub dgvtitle_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvTitle.CellMouseClick
        If Not SHIFTKEY And Not CTRLKEY And Not ALTKEY Then
            Dim cellstyle As cCell
            addUndoAction(0, 0)
            If ToolStripButtonFill.Checked Then
                colorFill(dgvTitle, dgvTitle.CurrentCell, e)
            Else
                For Each dgvcell As DataGridViewCell In dgvTitle.SelectedCells
                    ' This tests the clicked cell's indices, not dgvcell's, so a click on a header
                    ' skips every selected cell.
                    If e.ColumnIndex <> -1 And e.RowIndex <> -1 Then
                        With dgvcell
                            If .Tag IsNot Nothing Then
                                cellstyle = .Tag
                                Select Case e.Button
                                    Case Windows.Forms.MouseButtons.Left
                                        .Tag = New cCell(cellstyle.ColumnIndex, cellstyle.RowIndex, cellstyle.Value, Nothing, getbitCodefromLabel(lblMouseLeft.Tag))
                                        .Style.BackColor = lblMouseLeft.BackColor
                                    Case Windows.Forms.MouseButtons.Right
                                        .Tag = New cCell(cellstyle.ColumnIndex, cellstyle.RowIndex, cellstyle.Value, Nothing, getbitCodefromLabel(lblMouseRight.Tag))
                                        .Style.BackColor = lblMouseRight.BackColor
                                End Select
                                ' Runs for each tagged cell, including on a middle click, where
                                ' the Select Case leaves Tag and colour unchanged.
                                setTitlePixel(dgvTitle, dgvcell, ROMTYPE)
                            End If
                        End With
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' These flags are shared with the colour-label handlers below: they are set on button down and
    ''' cleared on button up.
    ''' </summary>
    Private Sub dgvtitle_CellMouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvTitle.CellMouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Left Then MOUSELEFT = True
        If e.Button = System.Windows.Forms.MouseButtons.Right Then MOUSERIGHT = True
        If e.Button = System.Windows.Forms.MouseButtons.Middle Then MOUSEMIDDLE = True
    End Sub

    Private Sub dgvtitle_CellMouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvTitle.CellMouseUp
        If e.Button = System.Windows.Forms.MouseButtons.Left Then MOUSELEFT = False
        If e.Button = System.Windows.Forms.MouseButtons.Right Then MOUSERIGHT = False
        If e.Button = System.Windows.Forms.MouseButtons.Middle Then MOUSEMIDDLE = False
    End Sub


    Private Sub dgvTitle_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles dgvTitle.RowPostPaint
        Dim dgv As DataGridView = CType(sender, DataGridView)
        ' Row numbers are shifted by _ROWMOD, so with _ROWMOD = 2, row index 5 is labelled "3" and
        ' rows above index 2 show negative numbers.
        Dim text As String = (e.RowIndex - _ROWMOD).ToString()
        Dim rowheadercolor As Color = dgv.RowHeadersDefaultCellStyle.ForeColor
        ' A new font is built on each row paint and disposed at the end, whether or not the
        ' headers are visible.
        Dim ftprint As New Font("Microsoft Sans Serif", dgv.Font.Size, dgv.Font.Style, dgv.Font.Unit, dgv.Font.GdiCharSet)
        If dgv.RowHeadersVisible Then
            Using b As New SolidBrush(rowheadercolor)
                e.Graphics.DrawString(text, ftprint, b, e.RowBounds.Location.X + 15, e.RowBounds.Location.Y + 4)
            End Using
        End If
        ftprint.Dispose()
    End Sub

    ''' <summary>
    ''' Owner-draws every data cell and leaves header cells, with index -1, to the default painting.
    ''' Setting e.Handled stops the default painting, so cell values are never drawn as text, only
    ''' as colour.
    ''' </summary>
    Private Sub dgvTitle_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvTitle.CellPainting
        If (e.RowIndex = -1 Or e.ColumnIndex = -1) Then Exit Sub
        Dim r As Rectangle, dgv As DataGridView = CType(sender, DataGridView)
        r = New Rectangle(e.CellBounds.X, e.CellBounds.Y, e.CellBounds.Width, e.CellBounds.Height)
        Dim backbrush As New SolidBrush(e.CellStyle.BackColor), penbrush As New Pen(backbrush)
        Try
            If dgv(e.ColumnIndex, e.RowIndex).Selected Then
                ' The selection fill uses dgvSprite's selection colour, so both grids show the
                ' same highlight. The four edges are then drawn with a pen in the cell's own back
                ' colour.
                Using selbrush As New SolidBrush(dgvSprite.DefaultCellStyle.SelectionBackColor)
                    e.Graphics.FillRectangle(selbrush, e.CellBounds)
                End Using
                DrawTop(e, penbrush)
                DrawBottom(e, penbrush)
                DrawLeft(e, penbrush)
                Drawright(e, penbrush)
            Else
                e.Graphics.FillRectangle(backbrush, e.CellBounds)
            End If

            ' The gray outline is added only when the cell border style is Single.
            If dgv.CellBorderStyle = DataGridViewCellBorderStyle.Single Then e.Graphics.DrawRectangle(Pens.Gray, r)
            e.Handled = True
        Finally
            penbrush.Dispose()
            backbrush.Dispose()
        End Try

    End Sub

    Private Sub dgvTitle_BorderStyleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvTitle.BorderStyleChanged
        ResizeTitleDGV()
    End Sub

    ''' <summary>
    ''' Sizes the grid at 18 pixels per cell. For example, 32 columns by 30 rows gives 576 by 540,
    ''' plus 3 each way for a FixedSingle border, plus the header width and height when they are
    ''' shown.
    ''' </summary>
    Private Sub ResizeTitleDGV()
        With dgvTitle
            .Width = .ColumnCount * 18
            .Height = .RowCount * 18

            If .BorderStyle = BorderStyle.FixedSingle Then
                .Width += 3
                .Height += 3
            End If
            If .RowHeadersVisible Then .Width += .RowHeadersWidth
            If .ColumnHeadersVisible Then .Height += .ColumnHeadersHeight
        End With
    End Sub

    Public Sub SetupGraphicsTab()
        SetControlState(tabGraphics, True)

        ' 448 and 224 below are 16 and 8 times the 28 passed here, and 2 is added for the border.
        ConfigureDGV(dgvSprite, SPRITEHEIGHT, SPRITEWIDTH, 28)
        dgvSprite.ContextMenuStrip = Nothing
        dgvSprite.CellBorderStyle = DataGridViewCellBorderStyle.Single
        With dgvSprite
            If .RowHeadersVisible Then
                .Height = (.ColumnHeadersHeight + 448) + 2
                .Width = (.RowHeadersWidth + 224) + 2
            Else
                .Height = 451
                .Width = 227
            End If
        End With

        ' cbBank gets one entry per tile in Tiles, numbered from 0.
        Dim tnum As Integer = 0
        With cbBank
            .Items.Clear()
            For Each t As Tile In Tiles
                .Items.Add(tnum.ToString)
                tnum += 1
            Next
        End With

        ' The four colour labels get hex codes in their Tag, and the set depends on ROMTYPE. Each
        ' code is shown with "$" in a tooltip and converted to a colour under "NTSC".
        Select Case ROMTYPE
            Case ROMTYPES.PACMAN
                lblColor0.Tag = "00" : lblColor1.Tag = "42" : lblColor2.Tag = "1E" : lblColor3.Tag = "98"
            Case Else
                lblColor0.Tag = "00" : lblColor1.Tag = "1E" : lblColor2.Tag = "42" : lblColor3.Tag = "0C"
        End Select

        ToolTip1.SetToolTip(lblColor0, "$" & lblColor0.Tag)
        lblColor0.BackColor = GetColorCodefromHex(lblColor0.Tag, "NTSC")
        ToolTip1.SetToolTip(lblColor1, "$" & lblColor1.Tag)
        lblColor1.BackColor = GetColorCodefromHex(lblColor1.Tag, "NTSC")
        ToolTip1.SetToolTip(lblColor2, "$" & lblColor2.Tag)
        lblColor2.BackColor = GetColorCodefromHex(lblColor2.Tag, "NTSC")
        ToolTip1.SetToolTip(lblColor3, "$" & lblColor3.Tag)
        lblColor3.BackColor = GetColorCodefromHex(lblColor3.Tag, "NTSC")

        ' Mouse labels hold the colour label object itself, not a hex string. getbitCodefromLabel
        ' and the Is checks in SetLabelColor depend on this.
        lblMouseLeft.Tag = lblColor0
        lblMouseLeft.BackColor = lblColor0.BackColor

        lblMouseLeft.ForeColor = Color.White

        lblMouseRight.Tag = lblColor1
        lblMouseRight.BackColor = lblColor1.BackColor
        lblMouseRight.ForeColor = Color.Black

        btnNext.Top = dgvSprite.Bottom + 2
        btnPrevious.Top = dgvSprite.Bottom + 2
        tbSprite.Top = dgvSprite.Bottom + 2

        ' Raises cbBank_SelectedIndexChanged, which fills cbSprite and loads the first sprite.
        ' This needs at least one tile in Tiles.
        cbBank.SelectedIndex = 0

        ' The bank selector is usable only when there is more than one bank.
        If cbBank.Items.Count > 1 Then
            cbBank.Enabled = True
        Else
            cbBank.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Opens the palette as a modal dialog. On OK, the label takes the colour and hex code of the
    ''' palette's current cell. Any mouse label that points to this same label object takes the new
    ''' colour, with white text only for exact black. On cancel nothing changes, and the dialog is
    ''' disposed either way.
    ''' </summary>
    Private Sub SetLabelColor(ByVal lbl As Label)
        Using pal As New Palette
        With pal
            .Text = "Select Color"
            .isDialog = True
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                lbl.BackColor = .dgv.CurrentCell.Style.BackColor
                lbl.Tag = .SelectedHex
                ToolTip1.SetToolTip(lbl, "$" & .SelectedHex)
                If lblMouseLeft.Tag Is lbl Then
                    lblMouseLeft.BackColor = lbl.BackColor
                    If lbl.BackColor.ToArgb = Color.Black.ToArgb Then
                        lblMouseLeft.ForeColor = Color.White
                    Else
                        lblMouseLeft.ForeColor = Color.Black
                    End If
                End If
                If lblMouseRight.Tag Is lbl Then
                    lblMouseRight.BackColor = lbl.BackColor
                    If lbl.BackColor.ToArgb = Color.Black.ToArgb Then
                        lblMouseRight.ForeColor = Color.White
                    Else
                        lblMouseRight.ForeColor = Color.Black
                    End If
                End If
            End If
        End With
        End Using
    End Sub

    ''' <summary>
    ''' Recolours every sprite cell from its bit-pair Tag after the palette changes. A cell with any
    ''' other tag keeps its colour.
    ''' </summary>
    Private Sub RefreshSpriteColors()
        For y As Integer = 0 To SPRITEHEIGHT - 1
            For x As Integer = 0 To SPRITEWIDTH - 1
                With dgvSprite(x, y)
                    Select Case .Tag
                        Case "00" : .Style.BackColor = lblColor0.BackColor
                        Case "01" : .Style.BackColor = lblColor1.BackColor
                        Case "10" : .Style.BackColor = lblColor2.BackColor
                        Case "11" : .Style.BackColor = lblColor3.BackColor
                    End Select
                End With
            Next
        Next
    End Sub

    ''' <summary>
    ''' Title cells keep a cCell in Tag, and the bit pair sits in that cCell's own Tag. Cells with
    ''' no Tag are skipped.
    ''' </summary>
    Private Sub RefreshTitleColors()
        Dim bitCode As cCell
        For y As Integer = 0 To dgvTitle.RowCount - 1
            For x As Integer = 0 To dgvTitle.ColumnCount - 1
                With dgvTitle(x, y)
                    If .Tag IsNot Nothing Then
                        bitCode = .Tag
                        Select Case bitCode.Tag
                            Case "00" : .Style.BackColor = lblColor0.BackColor
                            Case "01" : .Style.BackColor = lblColor1.BackColor
                            Case "10" : .Style.BackColor = lblColor2.BackColor
                            Case "11" : .Style.BackColor = lblColor3.BackColor
                        End Select
                    End If
                End With
            Next
        Next
    End Sub

    Private Sub lbl_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMouseRight.BackColorChanged, lblMouseLeft.BackColorChanged, lblColor3.BackColorChanged, lblColor2.BackColorChanged, lblColor1.BackColorChanged, lblColor0.BackColorChanged, lblMouseRight.ForeColorChanged, lblMouseLeft.ForeColorChanged, lblColor3.ForeColorChanged, lblColor2.ForeColorChanged, lblColor1.ForeColorChanged, lblColor0.ForeColorChanged
        ' Copies colours to the matching title-tab label whenever either colour changes.
        Dim lbl As Label = sender, lblTitle As Label = Nothing
        Select Case lbl.Name
            Case lblMouseRight.Name : lblTitle = lblTitleMouseRight
            Case lblMouseLeft.Name : lblTitle = lblTitleMouseLeft
            Case lblColor0.Name : lblTitle = lblTitleColor0
            Case lblColor1.Name : lblTitle = lblTitleColor1
            Case lblColor2.Name : lblTitle = lblTitleColor2
            Case lblColor3.Name : lblTitle = lblTitleColor3
            ' Any unlisted sender exits here, so lblTitle is never used while Nothing.
            Case Else : Exit Sub
        End Select
        lblTitle.BackColor = lbl.BackColor
        lblTitle.ForeColor = lbl.ForeColor
    End Sub

    ''' <summary>
    ''' Arms the assign mode: the next click on a colour label gives that colour to the left button
    ''' (1) or, in the next handler, the right button (2).
    ''' </summary>
    Private Sub lblMouseLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTitleMouseLeft.Click, lblMouseLeft.Click
        setMouseColor = 1
    End Sub

    Private Sub lblMouseRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTitleMouseRight.Click, lblMouseRight.Click
        setMouseColor = 2
    End Sub

    Private Sub lblColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTitleColor0.Click, lblTitleColor1.Click, lblTitleColor2.Click, lblTitleColor3.Click, lblColor3.Click, lblColor2.Click, lblColor1.Click, lblColor0.Click
        ' Title-tab labels are mapped to the graphics-tab labels, so both tabs share one set of
        ' state.
        Dim lbl As Label = sender, foreC As Color = Color.Black
        Select Case lbl.Name
            Case lblTitleColor0.Name : lbl = lblColor0
            Case lblTitleColor1.Name : lbl = lblColor1
            Case lblTitleColor2.Name : lbl = lblColor2
            Case lblTitleColor3.Name : lbl = lblColor3
            Case lblTitleMouseLeft.Name : lbl = lblMouseLeft
            Case lblTitleMouseRight.Name : lbl = lblMouseRight
        End Select
        Select Case setMouseColor
            Case 1
                ' Tag is set first so that later paint clicks use this label. Setting ForeColor
                ' and BackColor raises lbl_BackColorChanged, which mirrors them onto the title-tab
                ' mouse label. The mode resets to 0, so only one assignment happens per arming.
                lblMouseLeft.Tag = lbl
                If lbl.BackColor.ToArgb = Color.Black.ToArgb Then foreC = Color.White
                lblMouseLeft.ForeColor = foreC
                setMouseColor = 0
                lblMouseLeft.BackColor = lbl.BackColor
                Return
            Case 2
                lblMouseRight.Tag = lbl
                If lbl.BackColor.ToArgb = Color.Black.ToArgb Then foreC = Color.White
                lblMouseRight.ForeColor = foreC
                setMouseColor = 0
                lblMouseRight.BackColor = lbl.BackColor
                Return
            Case Else
                ' With no mode armed, the palette opens. Both grids are recoloured and repainted
                ' even if the dialog was cancelled. The text colour is then picked from the
                ' label's resulting back colour.
                SetLabelColor(lbl)
                RefreshSpriteColors()
                RefreshTitleColors()
                dgvSprite.Refresh()
                dgvTitle.Refresh()
                If lbl.BackColor.ToArgb = Color.Black.ToArgb Then foreC = Color.White
                lbl.ForeColor = foreC

        End Select
    End Sub

    ''' <summary>
    ''' Keeps the same shared button flags while the pointer is pressed on a colour label.
    ''' </summary>
    Private Sub lblColor0_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblColor3.MouseDown, lblColor2.MouseDown, lblColor1.MouseDown, lblColor0.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Left Then MOUSELEFT = True
        If e.Button = System.Windows.Forms.MouseButtons.Right Then MOUSERIGHT = True
        If e.Button = System.Windows.Forms.MouseButtons.Middle Then MOUSEMIDDLE = True
    End Sub

    Private Sub lblColor0_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblColor3.MouseUp, lblColor2.MouseUp, lblColor1.MouseUp, lblColor0.MouseUp
        If e.Button = System.Windows.Forms.MouseButtons.Left Then MOUSELEFT = False
        If e.Button = System.Windows.Forms.MouseButtons.Right Then MOUSERIGHT = False
        If e.Button = System.Windows.Forms.MouseButtons.Middle Then MOUSEMIDDLE = False
    End Sub

#Region "Graphics Sprite and Tile Loading"
    Private Sub cbBank_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbBank.SelectedIndexChanged
        ' Tiles is indexed from 1 here, so combo index 0 maps to Tiles(1).
        Dim T As Tile = CType(Tiles(cbBank.SelectedIndex + 1), Tile)
        Dim incrementMOD As Integer = 16
        If ROMTYPE = ROMTYPES.PACMAN Then incrementMOD = 32
        cbSprite.Items.Clear()
        ' The sprite count is the byte span divided by 16, or by 32 for PACMAN. A 4096-byte span
        ' gives 256 sprites, or 128 for PACMAN. Because the quotient is a Double, a span that is
        ' not a multiple is rounded, not truncated, when it becomes the loop bound.
        For i As Integer = 0 To ((T.EndLocation - T.StartLocation) / incrementMOD) - 1
            cbSprite.Items.Add(i.ToString)
        Next
        With tbSprite
            .Maximum = ((T.EndLocation - T.StartLocation) / incrementMOD) - 1
        End With
        ' Setting the index to 0 raises cbSprite's handler, which loads the sprite. Otherwise the
        ' sprite is loaded here directly, so it is loaded once either way.
        If cbSprite.SelectedIndex = -1 Then
            cbSprite.SelectedIndex = 0
        Else
            LoadTile(T)
        End If
    End Sub

    Private Sub cbSprite_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbSprite.SelectedIndexChanged
        With CType(Tiles(cbBank.SelectedIndex + 1), Tile)
            ' Setting Value from code does not raise tbSprite.Scroll, so this does not loop back
            ' into the combo.
            tbSprite.Value = cbSprite.SelectedIndex
            LoadTile(Tiles(cbBank.SelectedIndex + 1))
        End With
    End Sub

    ''' <summary>
    ''' The sprite's first byte depends on the layout. Sprite 3 starts at StartLocation + 6 under
    ''' PACMAN, where sprites are 2 bytes wide and rows are interleaved, and at StartLocation + 48
    ''' otherwise, with 16 bytes per sprite.
    ''' </summary>
    Private Sub LoadTile(ByVal T As Tile)
        Select Case ROMTYPE
            Case ROMTYPES.PACMAN
                loadSprite2DReverse(T.StartLocation + (cbSprite.SelectedIndex * 2))
            Case Else
                loadSprite1DReverse(T.StartLocation + (cbSprite.SelectedIndex * 16))
        End Select
        dgvSprite.Refresh()
    End Sub

    Private Sub tbSprite_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSprite.Scroll
        cbSprite.SelectedIndex = tbSprite.Value
    End Sub

    ''' <summary>
    ''' Reads 16 rows top down: row j comes from base + 256*j and base + 256*j + 1. Their binary
    ''' strings are joined and cut into pairs, so column i\2 gets digits i and i+1.
    ''' </summary>
    Public Sub loadSprite2D(ByVal [base] As Integer)
        Dim s As String, j As Integer = 0
        For startImage As Integer = [base] To [base] + 3840 Step 256
            Dim gstring As String = funcLib.ConvertNumbertoBinary(BIN(startImage)) & funcLib.ConvertNumbertoBinary(BIN(startImage + 1))
            For i As Integer = 0 To gstring.Length - 1 Step 2
                s = gstring.Substring(i, 2)
                With dgvSprite(i \ 2, j)
                    .Tag = s
                    Select Case s
                        Case "00" : .Style.BackColor = lblColor0.BackColor
                        Case "01" : .Style.BackColor = lblColor1.BackColor
                        Case "10" : .Style.BackColor = lblColor2.BackColor
                        Case "11" : .Style.BackColor = lblColor3.BackColor
                    End Select
                End With
            Next
            j += 1
        Next
    End Sub

    ''' <summary>
    ''' Packs one grid row back into BIN. The first four cell tags make byte1 and the last four make
    ''' byte2, at the same address the loader read from. Under PACMAN, row 0 goes to base + 3840 and
    ''' row 15 to base, which matches loadSprite2DReverse. Otherwise row 5 of sprite 2 goes to
    ''' StartLocation + 32 + 10.
    ''' </summary>
    Private Sub setPixel(ByVal dgv As System.Windows.Forms.DataGridView, ByVal row As Integer, ByVal rom As Integer)
        Dim thisByte As Integer = 0, byte1 As Integer, byte2 As Integer, thisTile As Tile = Tiles(cbBank.SelectedIndex + 1)
        Select Case rom
            Case ROMTYPES.PACMAN
                thisByte = thisTile.StartLocation + (cbSprite.SelectedIndex * 2) + 3840 - (256 * row)
                With dgv
                    byte1 = funcLib.ConvertBinarytoNumber((.Item(0, row).Tag & .Item(1, row).Tag & .Item(2, row).Tag & .Item(3, row).Tag).ToCharArray)
                    byte2 = funcLib.ConvertBinarytoNumber((.Item(4, row).Tag & .Item(5, row).Tag & .Item(6, row).Tag & .Item(7, row).Tag).ToCharArray)
                End With
                BIN(thisByte) = byte1
                BIN(thisByte + 1) = byte2
            Case Else
                thisByte = thisTile.StartLocation + (cbSprite.SelectedIndex * 16) + ((row * 2))
                With dgv
                    byte1 = funcLib.ConvertBinarytoNumber((.Item(0, row).Tag & .Item(1, row).Tag & .Item(2, row).Tag & .Item(3, row).Tag).ToCharArray)
                    byte2 = funcLib.ConvertBinarytoNumber((.Item(4, row).Tag & .Item(5, row).Tag & .Item(6, row).Tag & .Item(7, row).Tag).ToCharArray)
                End With
                BIN(thisByte) = byte1
                BIN(thisByte + 1) = byte2
        End Select
    End Sub

    Public Sub loadSprite2DReverse(ByVal [base] As Integer)
        Dim s As String, j As Integer = 0
        ' Reads the same 16 blocks as loadSprite2D in reverse, so grid row 0 comes from base +
        ' 3840 and row 15 from base.
        For startImage As Integer = [base] + 3840 To [base] Step -256
            Dim gstring As String = funcLib.ConvertNumbertoBinary(BIN(startImage)) & funcLib.ConvertNumbertoBinary(BIN(startImage + 1))
            For i As Integer = 0 To gstring.Length - 1 Step 2
                s = gstring.Substring(i, 2)
                With dgvSprite(i \ 2, j)
                    .Tag = s
                    Select Case s
                        Case "00" : .Style.BackColor = lblColor0.BackColor
                        Case "01" : .Style.BackColor = lblColor1.BackColor
                        Case "10" : .Style.BackColor = lblColor2.BackColor
                        Case "11" : .Style.BackColor = lblColor3.BackColor
                    End Select
                End With
            Next
            j += 1
        Next
    End Sub

    ''' <summary>
    ''' Gathers the bits of six bytes from Tiles(1) at fixed places and returns them as one string.
    ''' </summary>
    Public Function GetDotNibbles(ByVal dottype As String) As String
        Dim baseaddy As Integer, y As Integer, b As String = "", xrow As Integer, p As String = ""
        Dim xcol As Integer, superrow As Integer = 0
        Dim supercol As Integer = 0
        Dim t As Tile = Tiles(1)
        Select Case ROMTYPE
            Case ROMTYPES.PACMAN
                ' Under PACMAN, "l" selects row 40 and the second byte of each pair, and any other
                ' type selects row 41 and the first byte. Bytes are read every 256 from
                ' StartLocation + 80 or + 82, six in all. Each is prepended, so the last one read
                ' comes first.
                xrow = 41
                superrow = 0
                If dottype = "l" Then
                    xrow = 40
                    superrow = 1
                End If
                baseaddy = t.StartLocation + (xrow * 2)
                For yy As Integer = baseaddy To baseaddy + 1280 Step 256
                    b = funcLib.ConvertNumbertoBinary(BIN(yy + superrow)) & b
                Next
                Return b
            Case Else
                ' Otherwise six consecutive bytes are appended in address order, starting at
                ' StartLocation + 192 + 6, or + 12 when the type is "m".
                xrow = 12
                xcol = 3
                If dottype = "m" Then xcol = 6
                baseaddy = t.StartLocation + ((xrow * 16) + (xcol) * 2)
                For yy As Integer = 0 To 5
                    p = p & funcLib.ConvertNumbertoBinary(BIN(baseaddy + yy))
                Next
                Return p
        End Select
    End Function

    Public Sub loadSprite1DReverse(ByVal [base] As Integer)
        Dim s As String, j As Integer = 0
        ' Reads rows in ascending address order: row j comes from base + 2j, from base up to base
        ' + 30, two bytes per row, as setPixel writes them back.
        For startImage As Integer = [base] To [base] + (15 * 2) Step 2
            Dim gstring As String = funcLib.ConvertNumbertoBinary(BIN(startImage)) & funcLib.ConvertNumbertoBinary(BIN(startImage + 1))
            For i As Integer = 0 To gstring.Length - 1 Step 2
                s = gstring.Substring(i, 2)
                With dgvSprite(i \ 2, j)
                    .Tag = s
                    Select Case s
                        Case "00" : .Style.BackColor = lblColor0.BackColor
                        Case "01" : .Style.BackColor = lblColor1.BackColor
                        Case "10" : .Style.BackColor = lblColor2.BackColor
                        Case "11" : .Style.BackColor = lblColor3.BackColor
                    End Select
                End With
            Next
            j += 1
        Next
    End Sub

#End Region


    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Dim T As Tile
        T = CType(Tiles(cbBank.SelectedIndex + 1), Tile)
        ' Stops at the last sprite. Changing the index raises cbSprite's handler, which loads the
        ' new sprite.
        If cbSprite.SelectedIndex <> cbSprite.Items.Count - 1 Then
            cbSprite.SelectedIndex += 1
        End If
    End Sub

    Private Sub btnPrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        If cbSprite.SelectedIndex <> 0 Then cbSprite.SelectedIndex -= 1
    End Sub


    Public Function getTable() As DataTable
        Dim bytes As Integer = 0, nrow As DataRow, g As String = "", c As Integer = 0
        Dim dtfile As New FileInfo(FILENAME)
        Dim rc As Long = dtfile.Length
        ' The row count comes from the file length, not from BIN. A last part row counts as a
        ' row, so 40 bytes give rows 0-2. A 4096-byte file gives rows 0-255.
        Dim totalrows As Integer = Math.Ceiling(rc / 16) - 1
        Dim dt As New DataTable
        dt.Rows.Clear()
        ' Builds 16 columns, one per byte in a row.
        If dt.Columns.Count < 16 Then
            For col As Integer = 0 To 15
                dt.Columns.Add(col)
            Next
        End If
        For r As Integer = 0 To totalrows
            nrow = dt.NewRow
            For col As Integer = 0 To 15
                ' Once BIN runs out, the remaining cells stay empty, so a BIN shorter than the
                ' file leaves trailing blank rows. Each byte is shown as the text getChrW gives
                ' for it.
                If bytes < BIN.Length Then
                    g = getChrW(BIN(bytes))
                    nrow(col) = g
                    bytes += 1
                End If
            Next
            dt.Rows.Add(nrow)
        Next
        Return dt
    End Function

#End Region

End Class
