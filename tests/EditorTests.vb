''' <summary>
''' The Graphics, Title and Text tabs on a ROM the program loaded.
''' </summary>
Public Class EditorTests

    ''' <summary>
    ''' Loads a generated ROM of the given type and shows the chosen tab. The Fill button toggles,
    ''' so it is clicked only when it is checked; this leaves clicks setting single pixels.
    ''' </summary>
    Private Shared Function OnTab(ByVal romType As Integer, ByVal tab As Func(Of frmMain, TabPage)) As frmMain
        Dim f As frmMain = RomTests.Load(RomBuilder.MakeRom(romType))
        Ui.Run(Sub()
                   f.TabControl1.SelectedTab = tab(f)
                   If f.ToolStripButtonFill.Checked Then f.ToolStripButtonFill.PerformClick()
               End Sub)
        Return f
    End Function

    ''' <summary>
    ''' The first point also becomes the current cell. It is set before the loop so that moving it
    ''' cannot undo the selection made afterwards. At least one point must be given.
    ''' </summary>
    Private Shared Sub SelectOnly(ByVal dgv As DataGridView, ByVal ParamArray cells() As Point)
        dgv.ClearSelection()
        dgv.CurrentCell = dgv(cells(0).X, cells(0).Y)
        For Each c As Point In cells
            dgv(c.X, c.Y).Selected = True
        Next
    End Sub

    ''' <summary>
    ''' Raises the grid's cell click directly, as a single click of the given button at the cell's
    ''' top-left corner.
    ''' </summary>
    Private Shared Sub ClickCell(ByVal dgv As DataGridView, ByVal col As Integer, ByVal row As Integer, Optional ByVal button As MouseButtons = MouseButtons.Left)
        Ui.Raise(dgv, "OnCellMouseClick", New DataGridViewCellMouseEventArgs(col, row, 0, 0, New MouseEventArgs(button, 1, 0, 0, 0)))
    End Sub

    ''' <summary>Makes a palette label the left mouse colour, as clicking L then the label does.</summary>
    Private Shared Sub LeftMouseColor(ByVal f As frmMain, ByVal lbl As Label)
        Ui.Raise(f.lblMouseLeft, "OnClick", EventArgs.Empty)
        Ui.Raise(lbl, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Runs once for each sprite layout. In each, colour 3 in the leftmost pixel must set the top
    ''' two bits of its byte.
    ''' </summary>
    <Fact>
    Public Sub PaintingASpritePixelWritesItsByteInBothLayouts()
        For Each romType As Integer In {ROMTYPES.PACMAN, ROMS.Pacplus}
            Dim f As frmMain = OnTab(romType, Function(g) g.tabGraphics)
            Ui.Run(Sub()
                       f.cbSprite.SelectedIndex = 3
                       LeftMouseColor(f, f.lblColor3)
                       SelectOnly(f.dgvSprite, New Point(0, 0))
                       ClickCell(f.dgvSprite, 0, 0)
                       ' For sprite 3, cell (0,0) is at &H5000 + 6 + 3840 = &H5F06 for PACMAN and
                       ' at &H5000 + 48 = &H5030 for Pacplus.
                       Dim address As Integer = If(romType = ROMTYPES.PACMAN, &H5000 + 3 * 2 + 3840, &H5000 + 3 * 16)
                       Assert.Equal(3, Globals.BIN(address) >> 6)
                       Assert.Equal(f.lblColor3.BackColor, f.dgvSprite(0, 0).Style.BackColor)
                       ' Row 15 is the lowest address in the 2D layout, the last pair in the 1D.
                       SelectOnly(f.dgvSprite, New Point(7, 15))
                       ClickCell(f.dgvSprite, 7, 15)
                       ' The bottom-right pixel is at &H5007 for PACMAN and at &H5030 + 31 =
                       ' &H504F for Pacplus. Column 7 takes the byte's lowest two bits.
                       address = If(romType = ROMTYPES.PACMAN, &H5000 + 3 * 2 + 1, &H5000 + 3 * 16 + 31)
                       Assert.Equal(3, Globals.BIN(address) And 3)
                   End Sub)
        Next
    End Sub

    ''' <summary>
    ''' Keys 1 to 4 paint colours 0 to 3. Every cell is set to 0, then column 3 to 1, so each row's
    ''' first byte reads 00 00 00 01 = &amp;H01 and its second reads 0.
    ''' </summary>
    <Fact>
    Public Sub KeysPaintTheSelectionFillStopsAtOtherColoursAndUndoRedo()
        Dim f As frmMain = OnTab(ROMS.Pacplus, Function(g) g.tabGraphics)
        Ui.Run(Sub()
                   Dim all = From r In Enumerable.Range(0, 16) From c In Enumerable.Range(0, 8) Select New Point(c, r)
                   SelectOnly(f.dgvSprite, all.ToArray)
                   Ui.Raise(f.dgvSprite, "OnKeyDown", New KeyEventArgs(Keys.D1))
                   SelectOnly(f.dgvSprite, Enumerable.Range(0, 16).Select(Function(r) New Point(3, r)).ToArray)
                   Ui.Raise(f.dgvSprite, "OnKeyDown", New KeyEventArgs(Keys.D2))
                   Assert.Equal(New Byte() {&H1, 0}, Globals.BIN.Skip(&H5000).Take(2).ToArray)
                   f.ToolStripButtonFill.PerformClick()
                   LeftMouseColor(f, f.lblColor3)
                   SelectOnly(f.dgvSprite, New Point(0, 5))
                   ' Filling with colour 3 from (0,5) covers columns 0 to 2 of every row and stops
                   ' at column 3. Row 5 (offset 10) and row 15 (offset 30) become 11 11 11 01 =
                   ' &HFD, and their second bytes stay 0.
                   ClickCell(f.dgvSprite, 0, 5)
                   Assert.Equal(New Byte() {&HFD, 0}, Globals.BIN.Skip(&H5000 + 10).Take(2).ToArray)
                   Assert.Equal(New Byte() {&HFD, 0}, Globals.BIN.Skip(&H5000 + 30).Take(2).ToArray)
                   ' Fill is switched off before Undo, and Undo takes back the whole fill as one
                   ' step.
                   f.ToolStripButtonFill.PerformClick()
                   f.ToolStripMenuItemUndo.PerformClick()
                   Assert.Equal(New Byte() {&H1, 0}, Globals.BIN.Skip(&H5000 + 10).Take(2).ToArray)
                   f.ToolStripMenuItemRedo.PerformClick()
                   Assert.Equal(New Byte() {&HFD, 0}, Globals.BIN.Skip(&H5000 + 10).Take(2).ToArray)
               End Sub)
    End Sub

    ''' <summary>
    ''' Page Down on the bottom row moves to the next sprite, and Page Up on the top row moves to
    ''' the previous one. Keys.Next is Page Down.
    ''' </summary>
    <Fact>
    Public Sub SpriteChoicePastTheEdgesAndThePaletteColours()
        Dim f As frmMain = OnTab(ROMS.Pacplus, Function(g) g.tabGraphics)
        Ui.Run(Sub()
                   f.cbSprite.SelectedIndex = 5
                   f.dgvSprite.CurrentCell = f.dgvSprite(2, 15)
                   Ui.Raise(f.dgvSprite, "OnKeyDown", New KeyEventArgs(Keys.Next))
                   Assert.Equal(6, f.cbSprite.SelectedIndex)
                   f.dgvSprite.CurrentCell = f.dgvSprite(2, 0)
                   Ui.Raise(f.dgvSprite, "OnKeyDown", New KeyEventArgs(Keys.PageUp))
                   Assert.Equal(5, f.cbSprite.SelectedIndex)
                   ' From sprite 6, Next and then Previous twice gives 5, and the track bar
                   ' follows the choice.
                   f.cbSprite.SelectedIndex = 6
                   f.btnNext.PerformClick()
                   f.btnPrevious.PerformClick()
                   f.btnPrevious.PerformClick()
                   Assert.Equal(5, f.tbSprite.Value)
                   ' Choosing the second bank goes back to sprite 0, read from &H6000. Each cell's
                   ' Tag holds its pixel's two bits as a binary string.
                   f.cbBank.SelectedIndex = 1
                   Assert.Equal(0, f.cbSprite.SelectedIndex)
                   Assert.Equal(Globals.BIN(&H6000) >> 6, Convert.ToInt32(CStr(f.dgvSprite(0, 0).Tag), 2))
                   ' Palette cell column 4, row 9 is code "49". The title tab's matching swatch
                   ' takes the same colour.
                   Ui.ChoosePaletteCell(4, 9)
                   Ui.Raise(f.lblColor2, "OnClick", EventArgs.Empty)
                   Assert.Equal("49", f.lblColor2.Tag)
                   Assert.Equal(funcLib.GetColorCodefromHex("49", "NTSC"), f.lblColor2.BackColor)
                   Assert.Equal(f.lblColor2.BackColor, f.lblTitleColor2.BackColor)
               End Sub)
    End Sub

    ''' <summary>
    ''' Checks three title layouts: Pacplus with its twin areas, JR with 68 columns, and COOKIE with
    ''' one row hidden.
    ''' </summary>
    <Fact>
    Public Sub TitlePixelsWriteTheirBytesAndTwinAreasShareThem()
        Dim f As frmMain = OnTab(ROMS.Pacplus, Function(g) g.TabTitle)
        Ui.Run(Sub()
                   LeftMouseColor(f, f.lblColor3)
                   SelectOnly(f.dgvTitle, New Point(33, 13))
                   ClickCell(f.dgvTitle, 33, 13)
                   ' Row 13 of columns 32-35 is title byte 199; its twin is columns 52-55.
                   Assert.Equal(3, (Globals.BIN(&H5880 + 199) >> 4) And 3)
                   ' The twin columns hold the same Tag object, not a copy, and show the new
                   ' colour too. Column 40 of row 0 belongs to neither area and has no Tag.
                   Assert.Equal(f.lblColor3.BackColor, f.dgvTitle(53, 13).Style.BackColor)
                   Assert.Same(f.dgvTitle(33, 13).Tag, f.dgvTitle(53, 13).Tag)
                   Assert.Null(f.dgvTitle(40, 0).Tag)
               End Sub)
        f = OnTab(ROMList.JR, Function(g) g.TabTitle)
        Ui.Run(Sub()
                   Assert.Equal(68, f.dgvTitle.ColumnCount)
                   LeftMouseColor(f, f.lblColor3)
                   SelectOnly(f.dgvTitle, New Point(67, 17))
                   ClickCell(f.dgvTitle, 67, 17)
                   ' Row 17 comes from the last pass, which starts at $5880; column 67 is bits 0-1 of that byte, reversed.
                   Assert.Equal(3, Globals.BIN(&H5880) And 3)
               End Sub)
        f = OnTab(ROMList.COOKIE, Function(g) g.TabTitle)
        Ui.Run(Sub() Assert.True(Not f.dgvTitle.Rows(11).Visible And f.dgvTitle.Rows(12).Visible))
    End Sub

    ''' <summary>
    ''' Text cells are stored in the game's own code, not ASCII. For these letters a byte is the
    ''' character code minus 3, so "Z" writes 90 - 3 = 87, and the "c" it replaced was 96. Digits do
    ''' not follow that rule: "1" is &amp;H55.
    ''' </summary>
    <Fact>
    Public Sub TextIsTypedInTheGamesCodeFoundAndUndone()
        Dim f As frmMain = OnTab(ROMS.Pacplus, Function(g) g.TabText)
        Ui.Run(Sub()
                   f.dgvText.CurrentCell = f.dgvText(2, &H780)
                   f.dgvText.BeginEdit(True)
                   f.dgvText.EditingControl.Text = "Z"
                   f.dgvText.EndEdit()
                   Assert.Equal(AscW("Z") - 3, CInt(Globals.BIN(&H7802)))
                   f.ToolStripMenuItemUndo.PerformClick()
                   Assert.Equal(AscW("c") - 3, CInt(Globals.BIN(&H7802)))
                   ' On screen the grid (EditOnEnter) opens its editor on the cell Undo made current, and Redo
                   ' lands under it; the user's next cell ends that edit.
                   f.dgvText.BeginEdit(False)
                   f.ToolStripMenuItemRedo.PerformClick()
                   f.dgvText.CurrentCell = f.dgvText(0, 0)
                   Assert.Equal(AscW("Z") - 3, CInt(Globals.BIN(&H7802)))
                   Assert.Equal(&H55, f.getAsciiCode("1"))
                   Assert.Equal("!", f.getChrW(&H78))
                   ' Bytes &H7800 to &H7802 now read "paZ", so Find lands on column 0 of row
                   ' &H780.
                   f.txtSearch.Text = "paZ"
                   f.btnFind.PerformClick()
                   Assert.Equal(New Point(0, &H780), New Point(f.dgvText.CurrentCell.ColumnIndex, f.dgvText.CurrentCell.RowIndex))
                   Ui.Messages.Clear()
                   f.txtSearch.Text = "QQQX"
                   f.btnFind.PerformClick()
                   ' A search with no match produces one message.
                   Assert.Contains("Could not find another instance of:", Ui.Messages.Single)
               End Sub)
    End Sub

    ''' <summary>
    ''' Blanks the sprite to colour 0, puts colour 3 at (0,0) so that byte 0 is &amp;HC0, and then
    ''' moves that one pixel with each tool.
    ''' </summary>
    <Fact>
    Public Sub SpriteCutCopyPasteDeleteAndBothFlips()
        Dim f As frmMain = OnTab(ROMS.Pacplus, Function(g) g.tabGraphics)
        Ui.Run(Sub()
                   Dim start As Integer = &H5000
                   Dim all = From r In Enumerable.Range(0, 16) From c In Enumerable.Range(0, 8) Select New Point(c, r)
                   SelectOnly(f.dgvSprite, all.ToArray)
                   Ui.Raise(f.dgvSprite, "OnKeyDown", New KeyEventArgs(Keys.D1))
                   SelectOnly(f.dgvSprite, New Point(0, 0))
                   Ui.Raise(f.dgvSprite, "OnKeyDown", New KeyEventArgs(Keys.D4))
                   SelectOnly(f.dgvSprite, Enumerable.Range(0, 8).Select(Function(c) New Point(c, 0)).ToArray)
                   f.HorizontalFlipToolStripMenuItem.PerformClick()
                   ' Flipping row 0 sends the pixel to column 7, the low bits of byte 1.
                   Assert.Equal(New Byte() {0, 3}, Globals.BIN.Skip(start).Take(2).ToArray)
                   SelectOnly(f.dgvSprite, Enumerable.Range(0, 16).Select(Function(r) New Point(7, r)).ToArray)
                   f.VerticalFlipToolStripMenuItem.PerformClick()
                   ' Flipping column 7 sends the pixel to row 15: byte 31 becomes 3 and row 0 is
                   ' empty again.
                   Assert.Equal(New Byte() {0, 0, 0, 3}, {Globals.BIN(start), Globals.BIN(start + 1), Globals.BIN(start + 30), Globals.BIN(start + 31)})
                   SelectOnly(f.dgvSprite, New Point(7, 15))
                   f.ToolStripMenuItemCopy.PerformClick()
                   SelectOnly(f.dgvSprite, New Point(0, 1))
                   f.ToolStripMenuItemPaste.PerformClick()
                   ' Pasting at (0,1) puts colour 3 in the top bits of byte 2, the first byte of
                   ' row 1.
                   Assert.Equal(&HC0, Globals.BIN(start + 2))
                   SelectOnly(f.dgvSprite, New Point(0, 1))
                   f.ToolStripMenuItemCut.PerformClick()
                   ' Cut leaves colour 0 behind, and so does Delete.
                   Assert.Equal(0, Globals.BIN(start + 2))
                   SelectOnly(f.dgvSprite, New Point(7, 15))
                   f.ToolStripMenuItemDelete.PerformClick()
                   Assert.Equal(0, Globals.BIN(start + 31))
               End Sub)
    End Sub

    <Fact>
    Public Sub TitleCopyPasteDeleteAndFlip()
        Dim f As frmMain = OnTab(ROMS.Pacplus, Function(g) g.TabTitle)
        Ui.Run(Sub()
                   Dim row0() As Point = Enumerable.Range(0, 4).Select(Function(c) New Point(c, 0)).ToArray
                   SelectOnly(f.dgvTitle, row0)
                   Ui.Raise(f.dgvTitle, "OnKeyDown", New KeyEventArgs(Keys.D1))
                   SelectOnly(f.dgvTitle, New Point(0, 0))
                   Ui.Raise(f.dgvTitle, "OnKeyDown", New KeyEventArgs(Keys.D4))
                   ' Columns 0 to 3 of title row 0 make up byte &H5880, with column 0 in the top
                   ' bits, so colour 3 there gives &HC0. The flip then moves it to the low bits,
                   ' giving 3.
                   Assert.Equal(&HC0, Globals.BIN(&H5880))
                   SelectOnly(f.dgvTitle, row0)
                   f.HorizontalFlipToolStripMenuItem.PerformClick()
                   Assert.Equal(3, Globals.BIN(&H5880))
                   SelectOnly(f.dgvTitle, New Point(3, 0))
                   f.ToolStripMenuItemCopy.PerformClick()
                   SelectOnly(f.dgvTitle, New Point(0, 1))
                   f.ToolStripMenuItemPaste.PerformClick()
                   ' Row 1, column 0 is the next byte, &H5881, and the pasted pixel lands in its
                   ' top bits.
                   Assert.Equal(3, Globals.BIN(&H5881) >> 6)
                   SelectOnly(f.dgvTitle, New Point(0, 1))
                   f.ToolStripMenuItemDelete.PerformClick()
                   Assert.Equal(0, Globals.BIN(&H5881) >> 6)
                   f.ToolStripMenuItemUndo.PerformClick()
                   Assert.Equal(3, Globals.BIN(&H5881) >> 6)
               End Sub)
    End Sub

    ''' <summary>
    ''' The sprite cells must stay 28 by 28 with headings on and off. The loop toggles headings
    ''' twice, leaving them as they were.
    ''' </summary>
    <Fact>
    Public Sub TheSpriteFillsItsGridAndRecolouredGridsRepaintAtOnce()
        Dim f As frmMain = OnTab(ROMS.Pacplus, Function(g) g.tabGraphics)
        ' The colours of a grid's cells as it last painted them, by grid.
        Dim colours = Function(g As DataGridView) String.Join(",", From r As DataGridViewRow In g.Rows From c As DataGridViewCell In r.Cells Select c.Style.BackColor.ToArgb)
        Dim shown As New Dictionary(Of String, String)
        ' Each paint records the grid's colours at that moment. A matching string after a change
        ' shows the grid had already repainted when the click returned. If the grid never painted,
        ' the lookup throws.
        Dim record As PaintEventHandler = Sub(sender, e) shown(CType(sender, Control).Name) = colours(CType(sender, DataGridView))
        Ui.Run(Sub()
                   For Each headings As Boolean In {True, False}
                       Assert.Equal(New Size(28, 28), f.dgvSprite.GetCellDisplayRectangle(7, 15, False).Size)
                       f.ViewToolStripMenuItemHeadings.PerformClick()
                   Next
                   AddHandler f.dgvSprite.Paint, record
                   AddHandler f.dgvMaze.Paint, record
                   f.btnNext.PerformClick()
                   Assert.Equal(colours(f.dgvSprite), shown("dgvSprite"))
                   Ui.ChoosePaletteCell(4, 9)
                   Ui.Raise(f.lblColor2, "OnClick", EventArgs.Empty)
                   Assert.Equal(colours(f.dgvSprite), shown("dgvSprite"))
                   f.TabControl1.SelectedTab = f.tabMaze
                   Ui.ChoosePaletteCell(3, 5)
                   ' The maze bar colour takes palette cell column 3, row 5.
                   f.ToolStripButtonBarColor.PerformClick()
                   Assert.Equal(colours(f.dgvMaze), shown("dgvMaze"))
                   ' The handlers are removed so the form records nothing after the test.
                   RemoveHandler f.dgvSprite.Paint, record
                   RemoveHandler f.dgvMaze.Paint, record
               End Sub)
    End Sub

    <Fact>
    Public Sub TextFindNextEnterGotoAndTheClipboard()
        Dim f As frmMain = OnTab(ROMS.Pacplus, Function(g) g.TabText)
        Ui.Run(Sub()
                   Dim code As Integer = f.getAsciiCode("p")
                   ' Find and Find Next must reach the first two addresses that hold the code for
                   ' "p". The at function turns the current cell back into an address: row * 16 +
                   ' column.
                   Dim found = Enumerable.Range(0, Globals.BIN.Length).Where(Function(i) Globals.BIN(i) = code).Take(2).ToArray
                   Dim at = Function() f.dgvText.CurrentCell.RowIndex * 16 + f.dgvText.CurrentCell.ColumnIndex
                   f.txtSearch.Text = "p"
                   f.btnFind.PerformClick()
                   Assert.Equal(found(0), at())
                   f.btnFindNext.PerformClick()
                   Assert.Equal(found(1), at())
                   f.txtSearch.Text = "high"
                   ' Enter in the search box searches as Find does; "high" starts at &H780B.
                   Ui.Raise(f.txtSearch, "OnKeyPress", New KeyPressEventArgs(ControlChars.Cr))
                   Assert.Equal(&H780B, at())
                   Ui.Dialogs.Enqueue(Sub(d)
                                          ' The Goto dialog accepts a "$" address. $7FFF is the
                                          ' last cell: row &H7FF, column 15.
                                          d.Controls.OfType(Of TextBox).First.Text = "$7FFF"
                                          d.AcceptButton.PerformClick()
                                      End Sub)
                   f.GotoToolStripMenuItem.PerformClick()
                   Assert.Equal(&H7FFF, at())
                   SelectOnly(f.dgvText, New Point(0, &H780), New Point(1, &H780))
                   f.ToolStripMenuItemTextCopy.PerformClick()
                   ' Cell (4, &H781) is address &H7814, where the two bytes copied from &H7800 are
                   ' pasted.
                   SelectOnly(f.dgvText, New Point(4, &H781))
                   f.ToolStripMenuItemTextPaste.PerformClick()
                   Assert.Equal(New Byte() {Globals.BIN(&H7800), Globals.BIN(&H7801)}, Globals.BIN.Skip(&H7814).Take(2).ToArray)
                   SelectOnly(f.dgvText, New Point(4, &H781))
                   f.ToolStripMenuItemTextDelete.PerformClick()
                   ' Text Delete writes &H50 into the cell, not 0.
                   Assert.Equal(&H50, Globals.BIN(&H7814))
               End Sub)
    End Sub

End Class
