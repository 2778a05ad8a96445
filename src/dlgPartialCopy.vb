''' <summary>
''' Copies a range of bytes from another file into the loaded ROM.
''' </summary>
Public Class dlgPartialCopy

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then txtSource.Text = OpenFileDialog1.FileName
    End Sub

    ''' <summary>
    ''' Copies bytes First to Last of the source into BIN from the destination on. A field that isn't
    ''' hex, an empty field or a range past the end of the source or of BIN is refused, and
    ''' nothing changes.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim address(2) As Integer
        Dim fields() As TextBox = {txtFirst, txtLast, txtDest}
        Dim problem As String = ""
        For i As Integer = 0 To 2
            If Not Integer.TryParse(fields(i).Text.Trim.Replace("$", ""), Globalization.NumberStyles.HexNumber, Nothing, address(i)) OrElse address(i) < 0 Then problem = "Each address must be a hex number."
        Next
        If Not My.Computer.FileSystem.FileExists(txtSource.Text) Then problem = "The source file could not be found."
        If problem = "" Then
            Dim source() As Byte = My.Computer.FileSystem.ReadAllBytes(txtSource.Text)
            Dim count As Integer = address(1) - address(0) + 1
            If count < 1 Or address(1) >= source.Length Then
                problem = "The range is past the end of the source file."
            ElseIf address(2) + count > BIN.Length Then
                problem = "The range is past the end of the ROM."
            Else
                Array.Copy(source, address(0), BIN, address(2), count)
                frmMain.RefreshTabs()
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
                Exit Sub
            End If
        End If
        MessageBox.Show(problem, "Partial File Copy", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
