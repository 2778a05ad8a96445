''' <summary>
''' One grid cell as the clipboards, snapshots and the title grid keep it: its place (or its
''' offset from the cell before it), its value, its colour and its tag.
''' </summary>
Public Class cCell
    Private intColumnIndex As Integer
    Private intRowIndex As Integer
    Private objValue As Object
    Private clrBackColor As Color
    Private objTag As Object

    Public Sub New(ByVal ColumnIndex As Integer, ByVal RowIndex As Integer, ByVal Value As Object, ByVal BackColor As Color, ByVal Tag As Object)
        intColumnIndex = ColumnIndex
        intRowIndex = RowIndex
        objValue = Value
        clrBackColor = BackColor
        objTag = Tag
    End Sub

    Public ReadOnly Property ColumnIndex() As Integer
        Get
            Return intColumnIndex
        End Get
    End Property

    Public ReadOnly Property RowIndex() As Integer
        Get
            Return intRowIndex
        End Get
    End Property

    Public ReadOnly Property Value() As Object
        Get
            Return objValue
        End Get
    End Property

    Public ReadOnly Property BackColor() As Color
        Get
            Return clrBackColor
        End Get
    End Property

    Public ReadOnly Property Tag() As Object
        Get
            Return objTag
        End Get
    End Property
End Class
