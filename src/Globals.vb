''' <summary>
''' The program's state and the ROM-type table. Every ROM type shares one layout (the constants
''' below); getRomName and SetupRom give, per type, only what differs.
''' </summary>
Public Module Globals

#Region "ROM types"
    ''' <summary>Sprite layouts: PACMAN reads sprite rows 256 bytes apart, every other type reads them one after another.</summary>
    Public Enum ROMTYPES
        PACMAN = 0
    End Enum

    ''' <summary>The types with a fruit table (ShowFruit, SetFruit, validFruitLocations).</summary>
    Public Enum ROMS
        PacmanCollection = 2
        PacPamanCollection = 3
        JrPacmanPAL = 4
        PacmanCollectionPokey = 5
        Pacman = 8
        Pacplus = 9
        PacPamanCollectionEnhanced = 10
    End Enum

    ''' <summary>The types whose title the title tab treats apart.</summary>
    Public Enum ROMList
        JR = 11
        CRAZYOTTO = 12
        VOLCANO = 13
        COOKIE = 14
        CLIMBER = 15
        DOMINO = 16
    End Enum

    ''' <summary>The types whose maze colours sit at addresses of their own.</summary>
    Public Enum SupportedROM
        PacMan = 8
        PacMan_Plus = 9
        PacMan_Development = 17
        PacMan_Arrangement = 18
        WorldAdventures = 19
        PacNGuide = 20
        MsPacMan = 21
        DigDug = 22
        Galaxian = 23
    End Enum

    'the highest ROM type number; 99 is a file this program doesn't know
    Public Const LASTROMTYPE As Integer = 29
#End Region

#Region "The shared layout"
    Public Const ROMSIZE As Integer = 32768       'bytes of ROM data, without an A78 header
    Public Const SIGNATURELOC As Integer = &H30   'the game's name, 32 bytes padded with spaces
    Public Const LIVESLOC As Integer = &H100
    Public Const MAZEORDERLOC As Integer = &H110  'the maze (1..NUMMAZES) each level plays
    Public Const MAZEORDERLEN As Integer = 16
    Public Const GAMECOLORLOC As Integer = &H120  'the sprite colour bytes
    Public Const GAMECOLORCOUNT As Integer = 24
    Public Const ENERGYLOC As Integer = &H200     'energy dots, shared by every level
    Public Const MAZELOC As Integer = &H300       'each level: walls, then dots
    Public Const WALLBYTES As Integer = 2         'per row: columns 0 to 14, the left half
    Public Const DOTBYTES As Integer = 4          'per row: columns 0 to 27
#End Region

#Region "State"
    Public ROMTYPE As Integer = 99
    Public BIN() As Byte = New Byte() {}
    Public A78HEADER() As Byte = Nothing 'the 128-byte header of a loaded .a78, Nothing for a .bin
    Public FILENAME As String = ""
    Public CURRENTLEVEL As Integer = 1
    Public NUMMAZES As Integer = 4
    Public MAZEWIDTH As Integer
    Public MAZEHEIGHT As Integer
    Public SPRITEWIDTH As Integer
    Public SPRITEHEIGHT As Integer
    Public TITLEWIDTH As Integer
    Public TITLEHEIGHT As Integer
    Public _TITLESTART As Integer
    Public _TITLELENGTH As Integer
    Public _ROWMOD As Integer
    Public BARCOLORLOC As Integer
    Public Tiles As New Collection
    Public DOTREFLECT As Boolean = False
    Public PREVMODE As String = "Select Mode"
    Public EMULATOR As String = ""
    Public HOM As String = ""
    Public SHIFTKEY, CTRLKEY, ALTKEY As Boolean
    Public MOUSELEFT, MOUSERIGHT, MOUSEMIDDLE As Boolean
    Public mazeUndo As New Collection, mazeRedo As New Collection
    Public gfxUndo As New Collection, gfxRedo As New Collection
    Public txtUndo As New Collection, txtRedo As New Collection
    Public titleUndo As New Collection, titleRedo As New Collection
    Public clipMaze As New Collection, clipGraphics As New Collection
    Public clipTitle As New Collection, clipText As New Collection
    Public CurrentAssembly As String = "PacmanConstructionSet"
    Public _INSTRUCTIONS As String = "Left click paints the selected cells with the left mouse color, right click with the right mouse color." & vbCrLf & vbCrLf & _
        "Keys 1 to 4 paint the selection with palette colors 1 to 4." & vbCrLf & vbCrLf & _
        "Click L or R, then a palette color, to choose a mouse color; click a palette color alone to change it." & vbCrLf & vbCrLf & _
        "Hold Shift or Ctrl to select without painting. Color Fill fills the area of one color from the clicked cell." & vbCrLf & vbCrLf & _
        "Up, Down, Page Up and Page Down past the edge move to the next or previous sprite."
#End Region

    ''' <summary>
    ''' The grid sizes before any ROM: 28 columns (0 to MAZEWIDTH) and 31 rows, 8 by 16 sprites.
    ''' </summary>
    Public Sub SetupArrays()
        MAZEWIDTH = 27
        MAZEHEIGHT = 30
        SPRITEWIDTH = 8
        SPRITEHEIGHT = 16
    End Sub

    ''' <summary>
    ''' Takes one key of PacmanConstructionSet.ini.
    ''' </summary>
    Public Sub SetVariable(ByVal section As String, ByVal param As String)
        Select Case section.Trim.ToUpper
            Case "EMULATOR"
                EMULATOR = param.Trim
            Case "HOM"
                HOM = param.Trim
        End Select
    End Sub

    ''' <summary>
    ''' The game's name, which is also its signature at SIGNATURELOC; "" for no type.
    ''' </summary>
    Public Function getRomName(ByVal romType As Integer) As String
        Select Case romType
            Case ROMTYPES.PACMAN : Return "Pacman 2D"
            Case 1 : Return "Pacman Fast"
            Case ROMS.PacmanCollection : Return "Pacman Collection"
            Case ROMS.PacPamanCollection : Return "Pac-Paman Collection"
            Case ROMS.JrPacmanPAL : Return "Jr. Pacman (PAL)"
            Case ROMS.PacmanCollectionPokey : Return "Pacman Collection (Pokey)"
            Case 6 : Return "Hangly Man"
            Case 7 : Return "Ms. Pacman Fast"
            Case ROMS.Pacman : Return "Pacman"
            Case ROMS.Pacplus : Return "Pacman Plus"
            Case ROMS.PacPamanCollectionEnhanced : Return "Pac-Paman Collection Enhanced"
            Case ROMList.JR : Return "Jr. Pacman"
            Case ROMList.CRAZYOTTO : Return "Crazy Otto"
            Case ROMList.VOLCANO : Return "Volcano"
            Case ROMList.COOKIE : Return "Cookie"
            Case ROMList.CLIMBER : Return "Climber"
            Case ROMList.DOMINO : Return "Domino"
            Case SupportedROM.PacMan_Development : Return "Pacman Development"
            Case SupportedROM.PacMan_Arrangement : Return "Pacman Arrangement"
            Case SupportedROM.WorldAdventures : Return "World Adventures"
            Case SupportedROM.PacNGuide : Return "Pac-N-Guide"
            Case SupportedROM.MsPacMan : Return "Ms Pacman"
            Case SupportedROM.DigDug : Return "Dig Dug"
            Case SupportedROM.Galaxian : Return "Galaxian"
            Case 24 : Return "Dual Pacman"
            Case 25 : Return "Ms. Pacman (Arcade Hack)"
            Case 26 : Return "Ms. Pac Attack"
            Case 27 : Return "Ultra Pacman"
            Case 28 : Return "Pac Polux"
            Case 29 : Return "Pac Nestor"
            Case Else : Return ""
        End Select
    End Function

    ''' <summary>
    ''' Sets what the files read once a ROM is loaded: the shared layout, then what differs by type.
    ''' </summary>
    Public Sub SetupRom(ByVal romType As Integer)
        SetupArrays()
        NUMMAZES = 4
        TITLEWIDTH = 64 : TITLEHEIGHT = 30 : _TITLESTART = &H880 : _TITLELENGTH = 305 : _ROWMOD = 0
        BARCOLORLOC = &H140
        Select Case romType
            Case SupportedROM.PacMan
                ' Its fixed colour tables (frmMain.Toolbar.vb) leave room for three levels.
                NUMMAZES = 3
            Case ROMList.JR
                ' loadJrPacTitle: 17 bytes a row make 68 columns, six passes 256 bytes apart 18 rows.
                TITLEWIDTH = 68 : TITLEHEIGHT = 18 : _TITLELENGTH = 1280
            Case ROMList.COOKIE, ROMList.CLIMBER, ROMList.DOMINO
                ' Rows 0 to 11 are hidden, so the row numbers start at the first shown row.
                _ROWMOD = 12
        End Select
        ' Two sprite banks of 4096 bytes; bank 1 also holds the title and the dot graphics.
        Tiles = New Collection
        Tiles.Add(New Tile(romType, &H5000, &H6000))
        Tiles.Add(New Tile(romType, &H6000, &H7000))
    End Sub

    ''' <summary>
    ''' True when the file begins with an A78 header ("ATARI7800" at byte 1).
    ''' </summary>
    Public Function isA78(ByVal data() As Byte) As Boolean
        Return data.Length >= 128 AndAlso Text.Encoding.ASCII.GetString(data, 1, 9) = "ATARI7800"
    End Function

    ''' <summary>
    ''' The ROM type of a file, or 99 for one this program doesn't know (and for an empty path).
    ''' </summary>
    Public Function getRomType(ByVal path As String) As Integer
        If path = "" OrElse Not IO.File.Exists(path) Then Return 99
        Dim data() As Byte = IO.File.ReadAllBytes(path)
        Dim start As Integer = 0
        If isA78(data) Then start = 128
        If data.Length - start <> ROMSIZE Then Return 99
        Dim name As String = Text.Encoding.ASCII.GetString(data, start + SIGNATURELOC, 32).TrimEnd(" "c)
        For romType As Integer = 0 To LASTROMTYPE
            If getRomName(romType) = name Then Return romType
        Next
        Return 99
    End Function

End Module
