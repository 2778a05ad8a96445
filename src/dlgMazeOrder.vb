''' <summary>
''' The ROM's maze order: which maze (1 to NUMMAZES) each level plays, MAZEORDERLEN bytes at
''' MAZEORDERLOC.
''' </summary>
Public Class dlgMazeOrder
    ''' <summary>
    ''' One drop-down per level, index i for level i + 1; OK writes each back to MAZEORDERLOC + i.
    ''' </summary>
    Private cbMazes As New List(Of ComboBox)

    Private Sub dlgMazeOrder_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' Rebuilt from BIN each time the dialog is shown, so unconfirmed choices are dropped.
        If Not Me.Visible Then Exit Sub
        tlpOrder.Controls.Clear()
        cbMazes.Clear()
        For level As Integer = 0 To MAZEORDERLEN - 1
            Dim cb As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 50}
            ' Item m - 1 holds maze m, so the selected index plus one is the byte stored.
            For m As Integer = 1 To NUMMAZES
                cb.Items.Add(m.ToString)
            Next
            Dim maze As Integer = BIN(MAZEORDERLOC + level)
            ' A byte outside 1 to NUMMAZES leaves the box unselected, e.g. 0 or 5 with NUMMAZES 3.
            If maze >= 1 And maze <= NUMMAZES Then cb.SelectedIndex = maze - 1
            tlpOrder.Controls.Add(New Label With {.Text = "Level " & (level + 1).ToString, .AutoSize = True})
            tlpOrder.Controls.Add(cb)
            cbMazes.Add(cb)
        Next
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        For level As Integer = 0 To cbMazes.Count - 1
            ' An unselected box leaves its byte unchanged.
            If cbMazes(level).SelectedIndex >= 0 Then BIN(MAZEORDERLOC + level) = CByte(cbMazes(level).SelectedIndex + 1)
        Next
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
