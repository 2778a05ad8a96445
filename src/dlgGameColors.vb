''' <summary>
''' The game's sprite colour bytes, GAMECOLORCOUNT of them at GAMECOLORLOC, each a swatch with its
''' "$xx" code; a click picks a new colour on the Palette form.
''' </summary>
Public Class dlgGameColors
    ''' <summary>
    ''' One label per colour byte, in address order; OK writes label i back to GAMECOLORLOC + i, so
    ''' this list must keep the order the build loop gives it.
    ''' </summary>
    Private lblSwatches As New List(Of Label)

    Private Sub dlgGameColors_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' The swatches are rebuilt from BIN each time the dialog is shown, so choices not
        ' confirmed with OK are gone when it is reopened.
        If Not Me.Visible Then Exit Sub
        flpColors.Controls.Clear()
        lblSwatches.Clear()
        For i As Integer = 0 To GAMECOLORCOUNT - 1
            Dim lbl As New Label With {.Size = New Size(40, 30), .TextAlign = ContentAlignment.MiddleCenter, .BorderStyle = BorderStyle.FixedSingle}
            SetSwatch(lbl, BIN(GAMECOLORLOC + i).ToString("X2"))
            AddHandler lbl.Click, AddressOf Swatch_Click
            flpColors.Controls.Add(lbl)
            lblSwatches.Add(lbl)
        Next
    End Sub

    ''' <summary>
    ''' The Tag keeps the two-digit hex code that OK writes back; the text is black on bright
    ''' swatches and white on dark ones so the code stays readable.
    ''' </summary>
    Private Sub SetSwatch(ByVal lbl As Label, ByVal hex As String)
        lbl.Tag = hex
        lbl.Text = "$" & hex
        lbl.BackColor = GetColorCodefromHex(hex, "NTSC")
        lbl.ForeColor = If(lbl.BackColor.GetBrightness > 0.5, Color.Black, Color.White)
    End Sub

    Private Sub Swatch_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lbl As Label = CType(sender, Label)
        Using pal As New Palette
        With pal
            .Text = "Select Sprite Color"
            .isDialog = True
            ' The first hex digit picks the palette column and the second the row: "3A" opens the
            ' palette at column 3, row 10.
            .initialColumn = Int32.Parse(lbl.Tag(0), Globalization.NumberStyles.HexNumber)
            .initialRow = Int32.Parse(lbl.Tag(1), Globalization.NumberStyles.HexNumber)
            ' On any result other than OK the swatch keeps its old code.
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then SetSwatch(lbl, .SelectedHex)
        End With
        End Using
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' BIN changes only here; Cancel leaves the ROM as it was.
        For i As Integer = 0 To lblSwatches.Count - 1
            BIN(GAMECOLORLOC + i) = CByte(ConvertHextoNum(lblSwatches(i).Tag))
        Next
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
