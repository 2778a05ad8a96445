Imports System.Threading

''' <summary>
''' Issue 2: the program's start.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartCreatesMainFormWithNoRomAndClosesCleanly()
        Dim status As String = Nothing, title As String = Nothing
        Dim err As Exception = Nothing
        Globals.FILENAME = ""
        Dim t As New Thread(Sub()
                                Try
                                    Dim app As New PacmanConstructionSet.My.MyApplication
                                    Dim timer As New Windows.Forms.Timer With {.Interval = 100}
                                    AddHandler timer.Tick, Sub()
                                                               Dim f = Application.OpenForms.OfType(Of frmMain).FirstOrDefault(Function(x) Not x.InvokeRequired)
                                                               If f IsNot Nothing AndAlso f.Visible AndAlso f.ToolStripcbLives.Items.Count > 0 Then
                                                                   timer.Stop()
                                                                   status = f.ToolStripStatusLabelROM.Text
                                                                   title = f.Text
                                                                   f.Close()
                                                               End If
                                                           End Sub
                                    timer.Start()
                                    app.Run(New String() {})
                                Catch ex As Exception
                                    err = ex
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Assert.True(t.Join(60000), "the program did not close")
        Assert.Null(err)
        Assert.Equal("Pacman Construction Set", title)
        Assert.Equal("No Rom Loaded", status)
    End Sub

End Class
