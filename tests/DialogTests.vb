''' <summary>
''' The Maze Order, Set Sprite Colors and Partial File Copy dialogs.
''' </summary>
Public Class DialogTests

    ''' <summary>
    ''' Opens Maze Order twice on a generated Pacplus ROM. The first queued handler reads the
    ''' sixteen boxes, picks the third entry and presses OK. The second changes a box and presses
    ''' Cancel.
    ''' </summary>
    <Fact>
    Public Sub MazeOrderShowsTheTableAndOkWritesIt()
        Dim f As frmMain = RomTests.Load(RomBuilder.MakeRom(ROMS.Pacplus))
        Dim shown As String = ""
        Ui.Dialogs.Enqueue(Sub(d)
                               Dim boxes = d.Controls.OfType(Of TableLayoutPanel).Single.Controls.OfType(Of ComboBox).ToList
                               shown = String.Join(",", boxes.Select(Function(b) b.Text))
                               boxes(0).SelectedIndex = 2
                               CType(d, dlgMazeOrder).OK_Button.PerformClick()
                           End Sub)
        Ui.Run(Sub() f.MazeOrderToolStripMenuItem.PerformClick())
        Assert.Equal("1,2,3,4,1,2,3,4,1,2,3,4,1,2,3,4", shown)
        ' The third entry is written as 3 at &H110.
        Assert.Equal(3, Globals.BIN(&H110))
        Ui.Dialogs.Enqueue(Sub(d)
                               d.Controls.OfType(Of TableLayoutPanel).Single.Controls.OfType(Of ComboBox).First.SelectedIndex = 0
                               CType(d, dlgMazeOrder).Cancel_Button.PerformClick()
                           End Sub)
        Ui.Run(Sub() f.MazeOrderToolStripMenuItem.PerformClick())
        ' Cancel must leave the byte as OK wrote it, even though the first box was changed.
        Assert.Equal(3, Globals.BIN(&H110))
    End Sub

    <Fact>
    Public Sub SpriteColorsPickedOnThePaletteAreWrittenOnOk()
        Dim f As frmMain = RomTests.Load(RomBuilder.MakeRom(ROMS.Pacplus))
        Dim first As String = ""
        Dim picked As Color
        ' The swatch's click opens the Palette form, so it runs from the dialog's own message loop.
        Ui.Dialogs.Enqueue(Sub(d) d.BeginInvoke(New Action(Sub()
                                                                Dim swatches = d.Controls.OfType(Of FlowLayoutPanel).Single.Controls.OfType(Of Label).ToList
                                                                first = swatches(1).Text
                                                                ' Palette cell column 7, row 12 is code "7C", which
                                                                ' is entry 12 * 16 + 7 of the NTSC table.
                                                                Ui.ChoosePaletteCell(7, 12)
                                                                Ui.Raise(swatches(1), "OnClick", EventArgs.Empty)
                                                                picked = swatches(1).BackColor
                                                                CType(d, dlgGameColors).OK_Button.PerformClick()
                                                            End Sub)))
        Ui.Run(Sub() f.SetGameColorsToolStripMenuItem.PerformClick())
        Assert.Equal("$14", first)
        Assert.Equal(funcLib.GetColorCodefromHex("7C", "NTSC"), picked)
        ' The second swatch's code goes to &H121. &H120 is checked too, so a write one byte off
        ' fails the test.
        Assert.Equal(&H7C, Globals.BIN(&H121))
        Assert.Equal(&H4, Globals.BIN(&H120))
    End Sub

    ''' <summary>Fills the Partial File Copy fields and presses OK.</summary>
    Private Shared Sub PartialCopy(ByVal source As String, ByVal first As String, ByVal last As String, ByVal dest As String)
        ' A refusal opens a message box, so OK runs from the dialog's own message loop.
        Ui.Dialogs.Enqueue(Sub(d) d.BeginInvoke(New Action(Sub()
                                                                Dim dlg As dlgPartialCopy = CType(d, dlgPartialCopy)
                                                                dlg.txtSource.Text = source : dlg.txtFirst.Text = first : dlg.txtLast.Text = last : dlg.txtDest.Text = dest
                                                                dlg.OK_Button.PerformClick()
                                                                ' When OK refuses the input the dialog stays open,
                                                                ' so Cancel closes it and lets Ui.Run return.
                                                                If dlg.Visible Then dlg.Cancel_Button.PerformClick()
                                                            End Sub)))
        Ui.Run(Sub() Ui.Main.ToolStripMenuItemPartFileCopy.PerformClick())
    End Sub

    <Fact>
    Public Sub PartialFileCopyCopiesTheRangeAndRefusesOneThatIsNot()
        Dim f As frmMain = RomTests.Load(RomBuilder.MakeRom(ROMS.Pacplus))
        Dim source As String = Path.Combine(Path.GetTempPath, "pcs-tests", "source.bin")
        ' Each byte of the source equals its offset, 0 to 63, so any copied range can be checked
        ' by value.
        File.WriteAllBytes(source, Enumerable.Range(0, 64).Select(Function(i) CByte(i)).ToArray)
        ' First and last are inclusive hex offsets, with or without "$": $10 to 1F is sixteen
        ' bytes, written from address &H100.
        PartialCopy(source, "$10", "1F", "100")
        Assert.Equal(Enumerable.Range(16, 16).Select(Function(i) CByte(i)).ToArray, Globals.BIN.Skip(&H100).Take(16).ToArray)
        ' Row &H10, column 0 of the text grid is address &H100, so the grid must already show the
        ' copied byte 16.
        Ui.Run(Sub() Assert.Equal(f.getChrW(16), f.dgvText(0, &H10).Value))
        Dim before() As Byte = CType(Globals.BIN.Clone, Byte())
        ' Each case must be refused: a range past the end of the 64-byte source, sixteen bytes
        ' aimed at $7FF8, a non-hex last offset, an empty last offset, and a first offset that hex
        ' parsing reads as -1.
        For Each bad As String() In {New String() {"30", "40", "0"}, New String() {"0", "F", "7FF8"}, New String() {"0", "xx", "0"}, New String() {"0", "", "0"}, New String() {"FFFFFFFF", "F", "0"}}
            Ui.Messages.Clear()
            PartialCopy(source, bad(0), bad(1), bad(2))
            Assert.Single(Ui.Messages)
        Next
        ' The snapshot shows that refused copies change no byte.
        Assert.Equal(before, Globals.BIN)
    End Sub

End Class
