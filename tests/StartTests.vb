Imports System.Threading

Public Class StartTests

    <Fact>
    Public Sub StartCreatesMainFormWithNoRomAndClosesCleanly()
        Dim status As String = Nothing, title As String = Nothing
        Dim err As Exception = Nothing
        Dim t As New Thread(Sub()
                                Try
                                    Dim app As New PacmanConstructionSet.My.MyApplication
                                    AddHandler Application.Idle, Sub()
                                                                     Dim f = Application.OpenForms.OfType(Of frmMain).FirstOrDefault
                                                                     If f IsNot Nothing AndAlso status Is Nothing AndAlso f.Visible Then
                                                                         status = f.ToolStripStatusLabelROM.Text
                                                                         title = f.Text
                                                                         f.Close()
                                                                     End If
                                                                 End Sub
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
