''' <summary>
''' Conversions, colours, grid helpers and program starts shared by the forms.
''' </summary>
Public Module funcLib

    ''' <summary>
    ''' The NTSC and PAL colour tables, 256 entries "RRGGBB" each, in the Palette form's cell order:
    ''' entry row * 16 + column.
    ''' </summary>
    Public Const NTSCCOLORS As String = "000000,444400,702800,841800,880000,78005C,480078,140084,000088,00187C,002C5C,003C2C,003C00,143800,2C3000,442800,000000,444400,702800,841800,880000,78005C,480078,140084,000088,00187C,002C5C,003C2C,003C00,143800,2C3000,442800,404040,646410,844414,983418,9c2020,8c2074,602090,302098,1c209c,1c3890,1c4c78,1c5c48,205c20,345c1c,4c501c,644818,404040,646410,844414,983418,9c2020,8c2074,602090,302098,1c209c,1c3890,1c4c78,1c5c48,205c20,345c1c,4c501c,644818,6c6c6c,848424,985c28,ac5030,b03c3c,a03c88,783ca4,4c3cac,3840b0,3854a8,386890,387c64,407c40,507c38,687034,846830,6c6c6c,848424,985c28,ac5030,b03c3c,a03c88,783ca4,4c3cac,3840b0,3854a8,386890,387c64,407c40,507c38,687034,846830,909090,a0a034,ac783c,c06848,c05858,b0589c,8c58b8,6858c0,505cc0,5070bc,5084ac,509c80,5c9c5c,6c9850,848c4c,a08444,909090,a0a034,ac783c,c06848,c05858,b0589c,8c58b8,6858c0,505cc0,5070bc,5084ac,509c80,5c9c5c,6c9850,848c4c,a08444,b0b0b0,b8b840,bc8c4c,d0805c,d07070,c070b0,a070cc,7c70d0,6874d0,6888cc,689cc0,68b494,74b474,84b468,9ca864,b89c58,b0b0b0,b8b840,bc8c4c,d0805c,d07070,c070b0,a070cc,7c70d0,6874d0,6888cc,689cc0,68b494,74b474,84b468,9ca864,b89c58,c8c8c8,d0d050,cca05c,e09470,e08888,d084c0,b484dc,9488e0,7c8ce0,7c9cdc,7cb4d4,7cd0ac,8cd08c,9ccc7c,b4c078,d0b46c,c8c8c8,d0d050,cca05c,e09470,e08888,d084c0,b484dc,9488e0,7c8ce0,7c9cdc,7cb4d4,7cd0ac,8cd08c,9ccc7c,b4c078,d0b46c,dcdcdc,e8e85c,dcb468,eca880,eca0a0,dc9cd0,c49cec,a8a0ec,90a4ec,90b4ec,90cce8,90e4c0,a4e4a4,b4e490,ccd488,e8cc7c,dcdcdc,e8e85c,dcb468,eca880,eca0a0,dc9cd0,c49cec,a8a0ec,90a4ec,90b4ec,90cce8,90e4c0,a4e4a4,b4e490,ccd488,e8cc7c,ececec,fcfc68,ecc878,fcbc94,fcb4b4,ecb0e0,d4b0fc,bcb4fc,a4b8fc,a4c8fc,a4e0fc,a4fcd4,b8fcb8,c8fca4,e0ec9c,fce08c,ececec,fcfc68,ecc878,fcbc94,fcb4b4,ecb0e0,d4b0fc,bcb4fc,a4b8fc,a4c8fc,a4e0fc,a4fcd4,b8fcb8,c8fca4,e0ec9c,fce08c"
    ''' <summary>
    ''' GetColorCodefromHex indexes this table exactly as it does the NTSC one, so its entries must
    ''' stay in the same row * 16 + column order.
    ''' </summary>
    Public Const PALCOLORS As String = "000000,000000,805800,445c00,703400,006414,700014,005c5c,70005c,003c70,580070,002070,3c0080,000088,000000,000000,000000,000000,805800,445c00,703400,006414,700014,005c5c,70005c,003c70,580070,002070,3c0080,000088,000000,000000,282828,282828,947020,5c7820,885020,208034,882034,207474,842074,1c5888,6c2088,1c3c88,542094,20209c,282828,282828,282828,282828,947020,5c7820,885020,208034,882034,207474,842074,1c5888,6c2088,1c3c88,542094,20209c,282828,282828,505050,505050,a8843c,74903c,a0683c,3c9850,a03c50,3c8c8c,943c88,3874a0,803ca0,3858a0,6c3ca8,3c3cb0,505050,505050,505050,505050,a8843c,74903c,a0683c,3c9850,a03c50,3c8c8c,943c88,3874a0,803ca0,3858a0,6c3ca8,3c3cb0,505050,505050,747474,747474,bc9c58,8cac58,b48458,58b06c,b4586c,58a4a4,a8589c,508cb4,9458b4,5074b4,8058bc,5858c0,747474,747474,747474,747474,bc9c58,8cac58,b48458,58b06c,b4586c,58a4a4,a8589c,508cb4,9458b4,5074b4,8058bc,5858c0,747474,747474,949494,949494,ccac70,a0c070,c89870,70c484,c87084,70b8b8,b470b0,68a4c8,a470c8,6888c8,9470cc,7070d0,949494,949494,949494,949494,ccac70,a0c070,c89870,70c484,c87084,70b8b8,b470b0,68a4c8,a470c8,6888c8,9470cc,7070d0,949494,949494,b4b4b4,b4b4b4,dcc084,b0d484,dcac84,84d89c,dc849c,84c8c8,c484c0,7cb8dc,b484dc,7ca0dc,a884dc,8484e0,b4b4b4,b4b4b4,b4b4b4,b4b4b4,dcc084,b0d484,dcac84,84d89c,dc849c,84c8c8,c484c0,7cb8dc,b484dc,7ca0dc,a884dc,8484e0,b4b4b4,b4b4b4,d0d0d0,d0d0d0,ecd09c,c4e89c,ecc09c,9ce8b4,ec9cb4,9cdcdc,d09cd0,90ccec,c49cec,90b4ec,b89cec,9c9cec,d0d0d0,d0d0d0,d0d0d0,d0d0d0,ecd09c,c4e89c,ecc09c,9ce8b4,ec9cb4,9cdcdc,d09cd0,90ccec,c49cec,90b4ec,b89cec,9c9cec,d0d0d0,d0d0d0,ececec,ececec,fce0b0,d4fcb0,fcd4b0,b0fcc8,fcb0c8,b0ecec,e0b0e0,a4e0fc,d4b0fc,a4c8fc,c8b0fc,b0b0fc,ececec,ececec,ececec,ececec,fce0b0,d4fcb0,fcd4b0,b0fcc8,fcb0c8,b0ecec,e0b0e0,a4e0fc,d4b0fc,a4c8fc,c8b0fc,b0b0fc,ececec,ececec,"

    ''' <summary>The value of a hex string, without "$"; 0 when it isn't hex.</summary>
    Public Function HextoNum(ByVal hex As String) As Integer
        Dim n As Integer = 0
        ' TryParse leaves n at 0 when the text is empty, isn't hex or carries a "$" or "0x"
        ' prefix, so bad input gives 0 instead of throwing. HexNumber reads eight digits as two's
        ' complement, so "FFFFFFFF" gives -1. A Nothing argument throws at Trim.
        Integer.TryParse(hex.Trim, Globalization.NumberStyles.HexNumber, Nothing, n)
        Return n
    End Function

    ''' <summary>The value of a hex string, with or without its "$".</summary>
    Public Function ConvertHextoNum(ByVal hex As String) As Integer
        ' Replace drops every "$", not only a leading one, and HextoNum then parses the rest, so
        ' "$0A" and "0A" both give 10.
        Return HextoNum(hex.Replace("$", ""))
    End Function

    ''' <summary>"$" and two upper-case hex digits: 10 gives "$0A".</summary>
    Public Function ConvertNumtoHex(ByVal num As Integer) As String
        ' X2 sets a minimum width, not a maximum: 300 gives "$12C", and -1 gives "$FFFFFFFF".
        Return "$" & num.ToString("X2")
    End Function

    ''' <summary>Eight binary digits, most significant first: 5 gives "00000101".</summary>
    Public Function ConvertNumbertoBinary(ByVal num As Integer) As String
        ' And &HFF keeps only the low byte, so the result is always eight digits: 300 keeps 44 and
        ' gives "00101100".
        Return Convert.ToString(num And &HFF, 2).PadLeft(8, "0"c)
    End Function

    ''' <summary>The value of a string of binary digits.</summary>
    Public Function ConvertBinarytoNumber(ByVal binary As String) As Integer
        ' Unlike HextoNum, input that isn't binary digits throws here instead of giving 0.
        ' Thirty-two ones give -1.
        Return Convert.ToInt32(binary, 2)
    End Function

    ''' <summary>
    ''' The UTF-16 characters are reversed one by one, so "0011" gives "1100".
    ''' </summary>
    Public Function reverseString(ByVal s As String) As String
        Dim c() As Char = s.ToCharArray
        Array.Reverse(c)
        Return New String(c)
    End Function

    ''' <summary>
    ''' The three getters cut a six-character "RRGGBB" entry two digits at a time: "1A2B3C" gives
    ''' red 26, green 43 and blue 60. A shorter string throws from Substring.
    ''' </summary>
    Public Function getRed(ByVal rgb As String) As Integer
        Return HextoNum(rgb.Substring(0, 2))
    End Function

    Public Function getGreen(ByVal rgb As String) As Integer
        Return HextoNum(rgb.Substring(2, 2))
    End Function

    Public Function getBlue(ByVal rgb As String) As Integer
        Return HextoNum(rgb.Substring(4, 2))
    End Function

    ''' <summary>
    ''' The colour the Palette form shows for a code: its first digit is the column, its second the
    ''' row, so "1A" is entry 10 * 16 + 1. Any tvType but "NTSC" reads the PAL table.
    ''' </summary>
    Public Function GetColorCodefromHex(ByVal hex As String, ByVal tvType As String) As Color
        ' The table is split on commas again on every call. The comparison is case-sensitive, so
        ' "ntsc" reads the PAL table.
        Dim table() As String = Split(If(tvType = "NTSC", NTSCCOLORS, PALCOLORS), ",")
        ' Padding turns a one-digit code into two digits, so "7" is read as "07": column 0, row 7,
        ' entry 112. Characters after the second are ignored.
        hex = hex.Replace("$", "").PadLeft(2, "0"c)
        ' "$7C" becomes "7C", which is row C = 12 and column 7, giving entry 12 * 16 + 7 = 199. A
        ' digit that isn't hex counts as 0.
        Dim rgb As String = table(HextoNum(hex.Substring(1, 1)) * 16 + HextoNum(hex.Substring(0, 1)))
        ' The three-argument FromArgb makes an opaque colour.
        Return Color.FromArgb(getRed(rgb), getGreen(rgb), getBlue(rgb))
    End Function

    Public Sub UnselectAll(ByVal dgv As DataGridView)
        dgv.ClearSelection()
    End Sub

    ''' <summary>
    ''' Gives a grid rows by columns of cells (18 pixels unless given) that can't be sorted or resized.
    ''' </summary>
    Public Sub ConfigureDGV(ByVal dgv As DataGridView, ByVal rows As Integer, ByVal cols As Integer, Optional ByVal cell As Integer = 18)
        ' The grid is rebuilt from nothing on every call, so the values and styles of the old
        ' cells are lost.
        With dgv
            .Rows.Clear()
            .Columns.Clear()
            .RowTemplate.Height = cell
            For c As Integer = 0 To cols - 1
                ' Each column's name and header text are its index, so columns can be found by
                ' "0", "1" and so on.
                .Columns.Add(c.ToString, c.ToString)
                .Columns(c).Width = cell
                .Columns(c).SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns(c).Resizable = DataGridViewTriState.False
            Next
            ' Rows.Add with a count refuses anything below one, so a grid with no rows skips the
            ' call.
            If rows > 0 Then .Rows.Add(rows)
            ' The grid is sized to fit its cells exactly: two pixels of border, plus the header
            ' strip when it is shown. Eight 18-pixel columns without row headers give 8 * 18 + 2 =
            ' 146.
            .Width = (cols * cell) + 2 + If(.RowHeadersVisible, .RowHeadersWidth, 0)
            .Height = (rows * cell) + 2 + If(.ColumnHeadersVisible, .ColumnHeadersHeight, 0)
        End With
    End Sub

    ''' <summary>
    ''' Each edge helper draws one line on the Graphics of the painting event. Rectangle.Right and
    ''' Bottom lie one pixel outside the cell, so the lines stop at Right - 1 and Bottom - 1 and
    ''' stay out of the neighbouring cell.
    ''' </summary>
    Public Sub DrawTop(ByVal e As DataGridViewCellPaintingEventArgs, ByVal p As Pen)
        With e.CellBounds
            e.Graphics.DrawLine(p, .Left, .Top, .Right - 1, .Top)
        End With
    End Sub

    Public Sub DrawBottom(ByVal e As DataGridViewCellPaintingEventArgs, ByVal p As Pen)
        With e.CellBounds
            e.Graphics.DrawLine(p, .Left, .Bottom - 1, .Right - 1, .Bottom - 1)
        End With
    End Sub

    Public Sub DrawLeft(ByVal e As DataGridViewCellPaintingEventArgs, ByVal p As Pen)
        With e.CellBounds
            e.Graphics.DrawLine(p, .Left, .Top, .Left, .Bottom - 1)
        End With
    End Sub

    Public Sub Drawright(ByVal e As DataGridViewCellPaintingEventArgs, ByVal p As Pen)
        With e.CellBounds
            e.Graphics.DrawLine(p, .Right - 1, .Top, .Right - 1, .Bottom - 1)
        End With
    End Sub

    ''' <summary>
    ''' The icon of a program as a picture, or Nothing when none can be read.
    ''' </summary>
    Public Function getBmpfromIconEx(ByVal path As String, ByVal frm As Form) As Image
        ' ExtractAssociatedIcon throws when the path is empty or the file is missing. The catch
        ' turns any such failure into Nothing, so callers must check the result before using it.
        Try
            Return Icon.ExtractAssociatedIcon(path).ToBitmap
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Starts a program, looked up on PATH, with one argument.
    ''' </summary>
    Public Sub launchProcess(ByVal program As String, ByVal arguments As String)
        Try
            ' With UseShellExecute = False, the program is started as an executable instead of a
            ' document being opened. The argument is wrapped in double quotes so that a path with
            ' spaces arrives as one argument.
            Process.Start(New ProcessStartInfo(program, """" & arguments & """") With {.UseShellExecute = False})
        Catch ex As Exception
            ' The failure is shown to the user and not rethrown, so the caller gets no sign that
            ' the program did not start.
            MessageBox.Show("Could not start " & program & ": " & ex.Message, "Launch failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub OpenNotePad(ByVal file As String)
        launchProcess("notepad", file)
    End Sub

End Module
