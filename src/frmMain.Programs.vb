Imports System.IO

''' <summary>
''' The emulator and the editor, difference files (.dif) and the fast hack.
''' </summary>
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lets the user pick a program; "" when cancelled.
    ''' </summary>
    Private Function pickProgram(ByVal title As String) As String
        With OpenFileDialog1
            .FileName = ""
            .Title = title
            .Filter = "Programs (*.exe)|*.exe|All files (*.*)|*.*"
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then Return .FileName
        End With
        Return ""
    End Function

    ''' <summary>
    ''' Writes the keys that SetVariable reads.
    ''' </summary>
    Private Sub writeIni()
        My.Computer.FileSystem.WriteAllText("PacmanConstructionSet.ini", "EMULATOR=" & EMULATOR & vbCrLf & "HOM=" & HOM & vbCrLf, False)
    End Sub

    Public Sub launchSetEmulator()
        Dim program As String = pickProgram("Set Emulator")
        If program = "" Then Exit Sub
        EMULATOR = program
        writeIni()
        RunToolStripMenuItem.Enabled = True
        SetEmulatorMenus()
    End Sub

    Public Sub launchSetHOM()
        Dim program As String = pickProgram("Set Editor")
        If program = "" Then Exit Sub
        HOM = program
        writeIni()
        SetEmulatorMenus()
    End Sub

    Private Sub RunToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RunToolStripMenuItem.Click, ToolStripButtonEmulate.Click
        SaveToDisk(FILENAME, False)
        launchProcess(EMULATOR, FILENAME)
    End Sub

    Private Sub ToolStripMenuItemHOM_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItemHOM.Click, ToolStripButtonEditor.Click
        launchProcess(HOM, FILENAME)
    End Sub

    ''' <summary>
    ''' Applies a difference file to BIN: one change a line, "address old new" in hex ("$" allowed,
    ''' blank lines and lines starting with ";" skipped). A line that doesn't parse, an address
    ''' past BIN or an old byte that doesn't match refuses the whole file, and nothing changes.
    ''' </summary>
    Public Function ApplyDiff(ByVal path As String) As Boolean
        Dim changes As New List(Of Integer())
        Dim lineNumber As Integer = 0
        For Each line As String In File.ReadAllLines(path)
            lineNumber += 1
            If line.Trim = "" OrElse line.Trim.StartsWith(";") Then Continue For
            Dim parts() As String = line.Replace("$", "").Split(New Char() {" "c, vbTab, ","c, ":"c}, StringSplitOptions.RemoveEmptyEntries)
            Dim n(2) As Integer
            Dim valid As Boolean = parts.Length = 3
            For i As Integer = 0 To 2
                valid = valid AndAlso Integer.TryParse(parts(i), Globalization.NumberStyles.HexNumber, Nothing, n(i))
            Next
            Dim problem As String = ""
            If Not valid OrElse n.Min < 0 OrElse n(1) > 255 OrElse n(2) > 255 Then
                problem = "cannot be read"
            ElseIf n(0) >= BIN.Length Then
                problem = "is past the end of the ROM"
            ElseIf BIN(n(0)) <> n(1) Then
                problem = "expects $" & n(1).ToString("X2") & " at $" & n(0).ToString("X4") & ", the ROM holds $" & BIN(n(0)).ToString("X2")
            End If
            If problem <> "" Then
                MessageBox.Show("Line " & lineNumber & " of " & path & " " & problem & ". Nothing was changed.", "Invalid difference file", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            changes.Add(n)
        Next
        For Each change As Integer() In changes
            BIN(change(0)) = CByte(change(2))
        Next
        loadLevel()
        Return True
    End Function

    ''' <summary>
    ''' Writes the ROM type's fast-hack difference file from the program's archive (FastHacks\ beside
    ''' the program) to a temporary file and returns its path, or "" where the type has none.
    ''' </summary>
    Public Function GetBufferFromArchive() As String
        Dim archived As String = Path.Combine(My.Application.Info.DirectoryPath, "FastHacks", getRomName(ROMTYPE) & ".dif")
        If Not File.Exists(archived) Then
            MessageBox.Show("There is no fast hack for " & getRomName(ROMTYPE) & ".", "Apply Fast Hack", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return ""
        End If
        Dim diffName As String = Path.GetTempFileName()
        File.Copy(archived, diffName, True)
        Return diffName
    End Function

End Class
