' Shows a 16-by-16 grid of colour swatches from a comma-separated colour list, either the NTSC one
' or the other (PAL) one, and turns a clicked cell into a two-digit hex code. Load builds the grid
' and calls SetColors, which fills it with the list for tvType. Changing MenuTV calls SetColors
' again with the other list. When isDialog is True, a click stores the code in SelectedHex,
' returns OK and closes the form, so callers read SelectedHex afterwards.
Imports System.Windows.Forms
Public Class Palette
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


        ' The form opens at the mouse pointer.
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
        SetColors(tvType)
        MenuTV.Text = tvType
        Me.MainMenuStrip.Visible = False
        dgv.Location = New Point(0, 0)
        ' initialColumn and initialRow must be set before the form loads and must each be 0 to 15,
        ' or this cell lookup fails.
        dgv.CurrentCell = dgv(Me.initialColumn, Me.initialRow)

        Me.Width = 330
        Me.Height = 338
    End Sub
    ''' <summary>
    ''' Cells are filled row by row with one running index, so the list must have at least 256
    ''' entries.
    ''' </summary>
    Private Sub SetColors(ByVal videoType As String)
        Dim ArrayColores As Array

        If videoType = "NTSC" Then
            ArrayColores = Split(NTSCCOLORS, ",")

        Else
            ArrayColores = Split(PALCOLORS, ",")
        End If

        Dim ColumnNumber As Integer
        Dim RowNumber As Integer

        Dim Index As Integer
        Dim Index2 As Integer

        Dim ColorIndex As Integer

        ColorIndex = 0
        Index2 = 0
        For RowNumber = 0 To 15

            Index = 0
            For ColumnNumber = 0 To 15
                Dim Tmp As String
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

        ' Header cells report an index of -1 and are ignored.
        If e.ColumnIndex < 0 Or e.RowIndex < 0 Then Exit Sub

        ' The column digit comes first, then the row digit. For example, column 2 and row 12 give
        ' "2C", which is shown as "$2C".
        Hexa = e.ColumnIndex.ToString("X") & e.RowIndex.ToString("X")

        lblCode.Text = "$" & Hexa

        lblColor.BackColor = dgv(e.ColumnIndex, e.RowIndex).Style.BackColor
        If Me.isDialog Then
            Me.SelectedHex = Hexa
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub


    ''' <summary>
    ''' Rows are added without header text, so each row's hex index is drawn into its header here.
    ''' </summary>
    Private Sub dgv_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles dgv.RowPostPaint
        Dim grid As DataGridView
        grid = sender

        Using b As SolidBrush = New SolidBrush(grid.RowHeadersDefaultCellStyle.ForeColor)
            Dim strRowNumber As String = (e.RowIndex).ToString("X")
            e.Graphics.DrawString(strRowNumber, grid.Font, b, _
                              e.RowBounds.Location.X + 15, _
                               e.RowBounds.Location.Y + 4)

        End Using

    End Sub

    Private Sub MenuTV_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTV.SelectedIndexChanged
        ' The grid is only recoloured when the choice differs from tvType. tvType is updated
        ' afterwards so the next comparison is correct.
        If MenuTV.Text <> Me.tvType Then
            SetColors(MenuTV.Text)
            lblColor.BackColor = dgv.CurrentCell.Style.BackColor
            Me.tvType = MenuTV.Text
            Me.Refresh()
        End If
    End Sub
End Class
