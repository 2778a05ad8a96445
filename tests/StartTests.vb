''' <summary>
''' Issue 2: the program's start.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartCreatesMainFormWithNoRomAndClosesCleanly()
        Globals.FILENAME = ""
        Assert.Equal("Pacman Construction Set|No Rom Loaded", Ui.ReadOnStart(Function(f) f.Text & "|" & f.ToolStripStatusLabelROM.Text))
    End Sub

End Class
