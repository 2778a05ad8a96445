Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    'undo/redo button states for mode, mode gfx
    Dim mazeundobutstate As Boolean = False
    Dim mazeredobutstate As Boolean = False
    Dim mazepastebutstate As Boolean = False
    Dim gfxundobutstate As Boolean = False
    Dim gfxredobutstate As Boolean = False
    Dim gfxpastebutstate As Boolean = False
    Dim txtundobutstate As Boolean = False
    Dim txtredobutstate As Boolean = False
    Dim txtpastebutstate As Boolean = False
    Dim titleundobutstate As Boolean = False
    Dim titleredobutstate As Boolean = False
    Dim titlepastebutstate As Boolean = False

    Dim gfxcolorfillstate As Boolean = False

    Dim searchString As String = ""
    Dim boolTextEditorLoaded = False
    Dim boolSupressNotify As Boolean = False

    'stores whether the user is erasing maze squares
    ' quadratis either fills or empties a square
    Dim isErasing As Boolean = False

    ''' <summary>
    ''' Declared without As, so this field is typed Object, not Integer.
    ''' </summary>
    Dim TITLEROWWIDTH = 16

    Dim setMouseColor As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only on an explicit Dispose, not from the finalizer,
            ' and components may still be Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is always disposed, even if disposing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
