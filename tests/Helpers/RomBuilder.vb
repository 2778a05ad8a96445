''' <summary>
''' Makes ROM images by hand from the README's ROM-type table and layout.
''' </summary>
Public Module RomBuilder
    Public Const TunnelRow As Integer = 14

    ''' <summary>The fruit tables of the README: row table, column table.</summary>
    Public Function FruitTable(ByVal romType As Integer) As Integer()
        Select Case romType
            Case 2 : Return {&H164F, &H164F + 8}
            Case 3 : Return {&H4C75, &H4C75 + 8}
            Case 4 : Return {&H2635, &H2675}
            Case 5 : Return {&H2591, &H25D1}
            Case 8 : Return {&H147D, &H147D + 8}
            Case 9 : Return {&H2638, &H2678}
            Case 10 : Return {&H1489, &H1489 + 8}
        End Select
        Return Nothing
    End Function

    Private Sub SetBit(ByVal rom() As Byte, ByVal loc As Integer, ByVal rowBytes As Integer, ByVal row As Integer, ByVal col As Integer)
        rom(loc + row * rowBytes + col \ 8) = rom(loc + row * rowBytes + col \ 8) Or CByte(&H80 >> (col Mod 8))
    End Sub

    Public Function GetBit(ByVal rom() As Byte, ByVal loc As Integer, ByVal rowBytes As Integer, ByVal row As Integer, ByVal col As Integer) As Boolean
        Return (rom(loc + row * rowBytes + col \ 8) And (&H80 >> (col Mod 8))) <> 0
    End Function

    ''' <summary>Where a level's walls start; its dots follow 62 bytes on.</summary>
    Public Function LevelLoc(ByVal level As Integer) As Integer
        Return &H300 + level * 31 * 6
    End Function

    ''' <summary>
    ''' The data of a ROM of the named type: a bordered maze with a tunnel in row 14 and a block in
    ''' each level, dots where the maze rules allow them, four energy dots, 3 lives, colours,
    ''' fruit in the tunnel, patterned sprites, dot graphics, title and text.
    ''' </summary>
    Public Function MakeData(ByVal name As String, ByVal romType As Integer, ByVal levels As Integer) As Byte()
        Dim rom(32767) As Byte
        Text.Encoding.ASCII.GetBytes(name.PadRight(32)).CopyTo(rom, &H30)
        rom(&H100) = 3
        rom(&H104) = 1
        For i As Integer = 0 To 15 : rom(&H110 + i) = CByte(i Mod levels + 1) : Next
        For i As Integer = 0 To 23 : rom(&H120 + i) = CByte((i * 16 + 4) And &HFF) : Next
        For i As Integer = 0 To 71 : rom(&H140 + i) = CByte(&H20 + i) : Next
        For Each rc As Integer() In New Integer()() {New Integer() {3, 2}, New Integer() {3, 26}, New Integer() {23, 2}, New Integer() {23, 26}}
            SetBit(rom, &H200, 4, rc(0), rc(1))
        Next
        For level As Integer = 0 To levels - 1
            Dim loc As Integer = LevelLoc(level)
            Dim wall(30, 27) As Boolean
            For c As Integer = 1 To 27 : wall(0, c) = True : wall(30, c) = True : Next
            For r As Integer = 0 To 30
                If Math.Abs(r - TunnelRow) > 1 Then wall(r, 1) = True : wall(r, 27) = True
            Next
            For r As Integer = 5 To 8
                For c As Integer = 4 To 6 + level : wall(r, c) = True : wall(r, 28 - c) = True : Next
            Next
            For r As Integer = 0 To 30
                For c As Integer = 0 To 14
                    If wall(r, c) Then SetBit(rom, loc, 2, r, c)
                Next
                For c As Integer = 2 To 26
                    If r > 0 AndAlso Not (wall(r, c) Or wall(r, c - 1) Or wall(r - 1, c) Or wall(r - 1, c - 1)) _
                        AndAlso Not GetBit(rom, &H200, 4, r, c) Then SetBit(rom, loc + 62, 4, r, c)
                Next
            Next
        Next
        Dim fruit() As Integer = FruitTable(romType)
        If fruit IsNot Nothing Then
            For i As Integer = 0 To 2 * levels - 1 : rom(fruit(0) + i) = TunnelRow : Next
            rom(fruit(1)) = 0 : rom(fruit(1) + 1) = 27
        End If
        For i As Integer = &H5000 To &H6FFF : rom(i) = CByte((i * 37 + i \ 256) And &HFF) : Next
        For i As Integer = 0 To 11 : rom(&H5000 + 198 + i) = CByte({0, 0, &H14, &H14, 0, 0, &H14, &H55, &H55, &H55, &H55, &H14}(i)) : Next
        For k As Integer = 0 To 5
            rom(&H5000 + 81 + 256 * k) = CByte(If(k = 2 Or k = 3, &H14, 0))
            rom(&H5000 + 82 + 256 * k) = CByte({&H14, &H55, &H55, &H55, &H55, &H14}(k))
        Next
        Dim message As String = "pacman 1up high score"
        For i As Integer = 0 To message.Length - 1
            Dim ch As Char = message(i)
            rom(&H7800 + i) = CByte(If(ch = " "c, &H50, If(Char.IsDigit(ch), &H54 + AscW(ch) - 48, AscW(ch) - 3)))
        Next
        Return rom
    End Function

    ''' <summary>Writes a ROM of the type to a new temporary .bin (or .a78 with a header) and returns its path.</summary>
    Public Function MakeRom(ByVal romType As Integer, Optional ByVal a78 As Boolean = False) As String
        Dim levels As Integer = If(romType = 8, 3, 4)
        Dim data() As Byte = MakeData(Globals.getRomName(romType), romType, levels)
        Dim dir As String = Path.Combine(Path.GetTempPath, "pcs-tests", Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(dir)
        Dim file As String = Path.Combine(dir, "game" & If(a78, ".a78", ".bin"))
        If a78 Then
            Dim header(127) As Byte
            header(0) = 1
            Text.Encoding.ASCII.GetBytes("ATARI7800").CopyTo(header, 1)
            Text.Encoding.ASCII.GetBytes("Hand made").CopyTo(header, 17)
            header(51) = &H80 : header(57) = 1
            data = header.Concat(data).ToArray
        End If
        IO.File.WriteAllBytes(file, data)
        Return file
    End Function
End Module
