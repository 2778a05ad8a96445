''' <summary>
''' The program's start.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartCreatesMainFormWithNoRomAndClosesCleanly()
        Globals.FILENAME = ""
        ' File > Exit ends the program: ReadOnStart returns only once it has.
        Assert.Equal("Pacman Construction Set|No Rom Loaded", Ui.ReadOnStart(Function(f)
                                                                                 Dim shown As String = f.Text & "|" & f.ToolStripStatusLabelROM.Text
                                                                                 f.ExitToolStripMenuItem.PerformClick()
                                                                                 Return shown
                                                                             End Function))
    End Sub

End Class
