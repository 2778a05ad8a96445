Namespace My.Resources

    ''' <summary>
    ''' The images of the menus and tool bars, from Resources.resx (blank placeholders).
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("PacmanConstructionSet.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property AA() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AA"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AlignToGridHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AlignToGridHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AtariSaveAsRom32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AtariSaveAsRom32"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AtariSaveRom32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AtariSaveRom32"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Build() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Build"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Camera() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Camera"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ColorHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ColorHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Color_fill() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Color_fill"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CopyHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CopyHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CutHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CutHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DeleteHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DeleteHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Dot() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Dot"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DoubleLeftArrowHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DoubleLeftArrowHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DoubleRightArrowHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DoubleRightArrowHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property EditInformationHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("EditInformationHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property EditTableHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("EditTableHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Edit_RedoHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Edit_RedoHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Edit_UndoHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Edit_UndoHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Flag_redHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Flag_redHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FlipHorizontal() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FlipHorizontal"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FlipVertical() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FlipVertical"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FormRunHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FormRunHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Maze() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Maze"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Notepad() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Notepad"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Pac_Man() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Pac_Man"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PasteHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PasteHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Pointer_clear_() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Pointer_clear_"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RefreshDocViewHS_White() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RefreshDocViewHS_White"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ShowGridlines() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ShowGridlines"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ShowGridlines2HS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ShowGridlines2HS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Upload() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Upload"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Web() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Web"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WebInsertHyperlinkHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("WebInsertHyperlinkHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property computer() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("computer"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property fruit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("fruit"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property help() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("help"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property openHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("openHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property saveHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("saveHS"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module

End Namespace
