Imports System.Windows.Forms
Public Class Palette
    ''' <summary>
    ''' These fields are read in Load and must be set before the form is shown.
    ''' </summary>
    Public tvType As String = "NTSC"
    Public SelectedHex As String
    Public isDialog As Boolean = True
    Public initialRow As Integer
    Public initialColumn As Integer
    Private Sub Palette_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        System.GC.Collect()
    End Sub

    Private Sub Palette_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dgvRow As New DataGridViewRow
        Dim ColumnNumber As Integer
        Dim RowNumber As Integer


        Me.Location = MousePosition

        RowNumber = 0
        ColumnNumber = 0

        Dim i As Integer
        Dim dgvc As DataGridViewColumn
        For ColumnNumber = 0 To 15
            dgv.Columns.Add(ColumnNumber.ToString("X"), ColumnNumber.ToString("X"))
            dgvc = dgv.Columns(ColumnNumber)
            dgvc.Width = 18
            dgvc.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            dgvc.SortMode = DataGridViewColumnSortMode.NotSortable
            dgvc.Resizable = DataGridViewTriState.[False]
            dgvc.DividerWidth = 1
            dgvc = Nothing
        Next


        For i = 0 To 15
            dgv.Rows.Add(New DataGridViewRow)
            dgv.Rows(i).Height = 18
            For ColumnNumber = 0 To 15

            Next
        Next i

        dgv.RowHeadersWidth = 35
        ' This must follow the row and column setup, because SetColors writes into dgv(column,
        ' row) for all 256 cells.
        SetColors(tvType)
        MenuTV.Text = tvType
        Me.MainMenuStrip.Visible = False
        dgv.Location = New Point(0, 0)
        ' initialColumn and initialRow must be 0 to 15 before the form loads, or this indexer
        ' throws.
        dgv.CurrentCell = dgv(Me.initialColumn, Me.initialRow)

        Me.Width = 330
        Me.Height = 338
    End Sub
    Private Sub SetColors(ByVal videoType As String)
        Dim ArrayColores As Array

        ' Any value other than "NTSC" selects the PAL table.
        If videoType = "NTSC" Then
            ArrayColores = Split("000000,444400,702800,841800,880000,78005C,480078,140084,000088,00187C,002C5C,003C2C,003C00,143800,2C3000,442800,000000,444400,702800,841800,880000,78005C,480078,140084,000088,00187C,002C5C,003C2C,003C00,143800,2C3000,442800,404040,646410,844414,983418,9c2020,8c2074,602090,302098,1c209c,1c3890,1c4c78,1c5c48,205c20,345c1c,4c501c,644818,404040,646410,844414,983418,9c2020,8c2074,602090,302098,1c209c,1c3890,1c4c78,1c5c48,205c20,345c1c,4c501c,644818,6c6c6c,848424,985c28,ac5030,b03c3c,a03c88,783ca4,4c3cac,3840b0,3854a8,386890,387c64,407c40,507c38,687034,846830,6c6c6c,848424,985c28,ac5030,b03c3c,a03c88,783ca4,4c3cac,3840b0,3854a8,386890,387c64,407c40,507c38,687034,846830,909090,a0a034,ac783c,c06848,c05858,b0589c,8c58b8,6858c0,505cc0,5070bc,5084ac,509c80,5c9c5c,6c9850,848c4c,a08444,909090,a0a034,ac783c,c06848,c05858,b0589c,8c58b8,6858c0,505cc0,5070bc,5084ac,509c80,5c9c5c,6c9850,848c4c,a08444,b0b0b0,b8b840,bc8c4c,d0805c,d07070,c070b0,a070cc,7c70d0,6874d0,6888cc,689cc0,68b494,74b474,84b468,9ca864,b89c58,b0b0b0,b8b840,bc8c4c,d0805c,d07070,c070b0,a070cc,7c70d0,6874d0,6888cc,689cc0,68b494,74b474,84b468,9ca864,b89c58,c8c8c8,d0d050,cca05c,e09470,e08888,d084c0,b484dc,9488e0,7c8ce0,7c9cdc,7cb4d4,7cd0ac,8cd08c,9ccc7c,b4c078,d0b46c,c8c8c8,d0d050,cca05c,e09470,e08888,d084c0,b484dc,9488e0,7c8ce0,7c9cdc,7cb4d4,7cd0ac,8cd08c,9ccc7c,b4c078,d0b46c,dcdcdc,e8e85c,dcb468,eca880,eca0a0,dc9cd0,c49cec,a8a0ec,90a4ec,90b4ec,90cce8,90e4c0,a4e4a4,b4e490,ccd488,e8cc7c,dcdcdc,e8e85c,dcb468,eca880,eca0a0,dc9cd0,c49cec,a8a0ec,90a4ec,90b4ec,90cce8,90e4c0,a4e4a4,b4e490,ccd488,e8cc7c,ececec,fcfc68,ecc878,fcbc94,fcb4b4,ecb0e0,d4b0fc,bcb4fc,a4b8fc,a4c8fc,a4e0fc,a4fcd4,b8fcb8,c8fca4,e0ec9c,fce08c,ececec,fcfc68,ecc878,fcbc94,fcb4b4,ecb0e0,d4b0fc,bcb4fc,a4b8fc,a4c8fc,a4e0fc,a4fcd4,b8fcb8,c8fca4,e0ec9c,fce08c", ",")

        Else
            ArrayColores = Split("000000,000000,805800,445c00,703400,006414,700014,005c5c,70005c,003c70,580070,002070,3c0080,000088,000000,000000,000000,000000,805800,445c00,703400,006414,700014,005c5c,70005c,003c70,580070,002070,3c0080,000088,000000,000000,282828,282828,947020,5c7820,885020,208034,882034,207474,842074,1c5888,6c2088,1c3c88,542094,20209c,282828,282828,282828,282828,947020,5c7820,885020,208034,882034,207474,842074,1c5888,6c2088,1c3c88,542094,20209c,282828,282828,505050,505050,a8843c,74903c,a0683c,3c9850,a03c50,3c8c8c,943c88,3874a0,803ca0,3858a0,6c3ca8,3c3cb0,505050,505050,505050,505050,a8843c,74903c,a0683c,3c9850,a03c50,3c8c8c,943c88,3874a0,803ca0,3858a0,6c3ca8,3c3cb0,505050,505050,747474,747474,bc9c58,8cac58,b48458,58b06c,b4586c,58a4a4,a8589c,508cb4,9458b4,5074b4,8058bc,5858c0,747474,747474,747474,747474,bc9c58,8cac58,b48458,58b06c,b4586c,58a4a4,a8589c,508cb4,9458b4,5074b4,8058bc,5858c0,747474,747474,949494,949494,ccac70,a0c070,c89870,70c484,c87084,70b8b8,b470b0,68a4c8,a470c8,6888c8,9470cc,7070d0,949494,949494,949494,949494,ccac70,a0c070,c89870,70c484,c87084,70b8b8,b470b0,68a4c8,a470c8,6888c8,9470cc,7070d0,949494,949494,b4b4b4,b4b4b4,dcc084,b0d484,dcac84,84d89c,dc849c,84c8c8,c484c0,7cb8dc,b484dc,7ca0dc,a884dc,8484e0,b4b4b4,b4b4b4,b4b4b4,b4b4b4,dcc084,b0d484,dcac84,84d89c,dc849c,84c8c8,c484c0,7cb8dc,b484dc,7ca0dc,a884dc,8484e0,b4b4b4,b4b4b4,d0d0d0,d0d0d0,ecd09c,c4e89c,ecc09c,9ce8b4,ec9cb4,9cdcdc,d09cd0,90ccec,c49cec,90b4ec,b89cec,9c9cec,d0d0d0,d0d0d0,d0d0d0,d0d0d0,ecd09c,c4e89c,ecc09c,9ce8b4,ec9cb4,9cdcdc,d09cd0,90ccec,c49cec,90b4ec,b89cec,9c9cec,d0d0d0,d0d0d0,ececec,ececec,fce0b0,d4fcb0,fcd4b0,b0fcc8,fcb0c8,b0ecec,e0b0e0,a4e0fc,d4b0fc,a4c8fc,c8b0fc,b0b0fc,ececec,ececec,ececec,ececec,fce0b0,d4fcb0,fcd4b0,b0fcc8,fcb0c8,b0ecec,e0b0e0,a4e0fc,d4b0fc,a4c8fc,c8b0fc,b0b0fc,ececec,ececec,", ",")
        End If

        Dim ColumnNumber As Integer
        Dim RowNumber As Integer

        Dim Index As Integer
        Dim Index2 As Integer

        Dim ColorIndex As Integer

        ColorIndex = 0
        Index2 = 0
        ' Exactly 256 entries are read, so each table needs at least 256. The PAL string ends in a
        ' comma, which adds an empty 257th element that this loop does not reach.
        For RowNumber = 0 To 15

            Index = 0
            For ColumnNumber = 0 To 15
                Dim Tmp As String
                ' Cells are filled row by row, so cell (row, column) takes entry row * 16 +
                ' column. Row 2, column 3 takes entry 35.
                Tmp = ArrayColores(ColorIndex).ToString
                dgv(Index, Index2).Style.BackColor = Color.FromArgb(funcLib.getRed(Tmp), funcLib.getGreen(Tmp), funcLib.getBlue(Tmp))
                ColorIndex += 1
                Index += 1
            Next
            Index2 += 1

        Next
    End Sub


    Private Sub dgv_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv.CellClick
        Dim Hexa As String

        ' Clicks on the row or column headers have an index of -1 and are ignored.
        If e.ColumnIndex < 0 Or e.RowIndex < 0 Then Exit Sub

        ' The code is the column digit followed by the row digit. Each index is 0 to 15, so each
        ' is one hex digit: column 3, row 2 gives "32".
        Hexa = e.ColumnIndex.ToString("X") & e.RowIndex.ToString("X")

        lblCode.Text = "$" & Hexa

        lblColor.BackColor = dgv(e.ColumnIndex, e.RowIndex).Style.BackColor
        If Me.isDialog Then
            ' SelectedHex holds the two digits without the "$" that lblCode shows.
            Me.SelectedHex = Hexa
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub


    Private Sub dgv_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles dgv.RowPostPaint
        Dim grid As DataGridView
        grid = sender

        Using b As SolidBrush = New SolidBrush(grid.RowHeadersDefaultCellStyle.ForeColor)
            ' Rows have no header text, so the row index is drawn as one hex digit inside the
            ' 35-pixel header.
            Dim strRowNumber As String = (e.RowIndex).ToString("X")
            e.Graphics.DrawString(strRowNumber, grid.Font, b, _
                              e.RowBounds.Location.X + 15, _
                               e.RowBounds.Location.Y + 4)

        End Using

    End Sub

    Private Sub MenuTV_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTV.SelectedIndexChanged
        ' The guard skips the redraw when the selection already matches tvType. This also covers
        ' the selection made when Load sets MenuTV.Text.
        If MenuTV.Text <> Me.tvType Then
            SetColors(MenuTV.Text)
            ' The same cell now has a new colour, so the swatch is reloaded. CurrentCell must not
            ' be Nothing here; Load sets it.
            lblColor.BackColor = dgv.CurrentCell.Style.BackColor
            ' tvType changes only after the grid is repainted, so the guard above compares against
            ' the table currently shown.
            Me.tvType = MenuTV.Text
            Me.Refresh()
        End If
    End Sub
End Class
