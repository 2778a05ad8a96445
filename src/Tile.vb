' Holds three integers, a ROM type plus start and end locations, which are set once by the
' constructor and then exposed only through read-only properties.
Option Strict On
Option Explicit On 
Public Class Tile
    Private intTypeOfRom As Integer
    Private intStartLocation As Integer
    Private intEndLocation As Integer

    ''' <summary>
    ''' Values are stored exactly as passed, with no check that StartLocation is at most EndLocation
    ''' or that any value is non-negative.
    ''' </summary>
    Public Sub New(ByVal TypeofRom As Integer, ByVal StartLocation As Integer, ByVal EndLocation As Integer)
        intTypeOfRom = TypeofRom
        intStartLocation = StartLocation
        intEndLocation = EndLocation
    End Sub

    Public ReadOnly Property TypeOfRom() As Integer
        Get
            Return intTypeOfRom
        End Get
    End Property

    Public ReadOnly Property StartLocation() As Integer
        Get
            Return intStartLocation
        End Get
    End Property

    Public ReadOnly Property EndLocation() As Integer
        Get
            Return intEndLocation
        End Get
    End Property
End Class
