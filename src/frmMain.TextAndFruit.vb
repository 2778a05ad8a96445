' Lets the user edit the loaded ROM bytes in BIN as characters in a 16-column grid, search them,
' open help and reference pages, and show, move and check the two fruit positions on the maze
' grid. The text grid maps cell (row, column) to BIN offset row*16+column, and getAsciiCode and
' getChrW translate between typed characters and stored byte values, so edits, redraws and
' searches agree. The fruit routines pick an offset pair from ROMTYPE, read each fruit's row per
' level and a shared column pair from BIN, and draw on or inspect dgvMaze cells by their Tag. They
' take ToolStripcbLevel.SelectedIndex as the zero-based level.
#Region "Namespaces"
Imports System.IO
Imports System.Reflection
Imports System.Resources
#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "control/text search"
    ''' <summary>
    ''' Builds the grid from getTable and limits each of the first 16 columns to one typed
    ''' character, so row r, column c stands for BIN offset r*16+c. Sorting is turned off because
    ''' reordering rows would break that offset mapping. The header font is kept in dgvf for
    ''' dgvText_RowPostPaint to draw offsets with.
    ''' </summary>
    Public Sub setupTextEditor()
        SetControlState(TabText, True)

        With dgvText
            dgvf = .RowHeadersDefaultCellStyle.Font
            .RowHeadersWidth = 80
            .RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DataSource = getTable()
            For i As Integer = 0 To 15
                .Columns(i).Width = 18
                .Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                .Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns(i).ContextMenuStrip = Me.cmsText
                Dim dgvtc As DataGridViewTextBoxColumn = CType(.Columns(i), _
                        DataGridViewTextBoxColumn)
                dgvtc.MaxInputLength = 1
            Next
        End With

    End Sub

    ''' <summary>
    ''' Starting at offset 0 finds the first match in the whole buffer.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FindTextLoc(0, txtSearch.Text)
    End Sub

    Private Sub btnFindNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindNext.Click
        ' Turns the current cell back into its BIN offset, e.g. row 2, column 5 gives 37. The
        ' search starts one past it so the match already selected is not found again.
        Dim cloc As Integer = ((dgvText.CurrentCell.RowIndex * 16) + dgvText.CurrentCell.ColumnIndex)
        FindTextLoc(cloc + 1, txtSearch.Text)
    End Sub

    ''' <summary>
    ''' Writes an edited cell back into BIN after translating the typed character with getAsciiCode.
    ''' An undo step is recorded before BIN changes unless boolundoredo is set.
    ''' </summary>
    Private Sub dgvText_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvText.CellValueChanged
        If dgvText.CurrentCell.RowIndex < 0 Or dgvText.CurrentCell.ColumnIndex < 0 Then Exit Sub
        ' A cell left unchanged (its edit ending on a new ROM or tab) writes nothing.
        If dgvText.Item(e.ColumnIndex, e.RowIndex).Value.ToString() = getChrW(BIN((e.RowIndex * 16) + e.ColumnIndex)) Then Exit Sub

        If Not boolundoredo Then
            addUndoAction(e.RowIndex, e.ColumnIndex)
        End If

        ' A cleared cell is stored as a space, which getAsciiCode maps to $50. Without this, AscW
        ' on an empty string would throw.
        If dgvText.Item(e.ColumnIndex, e.RowIndex).Value.ToString() = "" Then
            dgvText.Item(e.ColumnIndex, e.RowIndex).Value = " "
        End If

        ' A character whose translated code is above 255 does not fit in a byte and makes CByte
        ' throw.
        BIN(((e.RowIndex * 16) + e.ColumnIndex)) = CByte(getAsciiCode(CStr(dgvText.Item(e.ColumnIndex, e.RowIndex).Value)))

    End Sub

    ''' <summary>
    ''' Draws each row's starting BIN offset as four hex digits in the row header, e.g. row 3 gives
    ''' 48, shown as 0030. It uses the font that setupTextEditor stored in dgvf, and the brush is
    ''' disposed after each row.
    ''' </summary>
    Private Sub dgvText_RowPostPaint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles dgvText.RowPostPaint
        Dim dg As DataGridView = CType(sender, DataGridView)
        Dim r As Integer = e.RowIndex
        Dim MyString As String
        Using MyBrush As New SolidBrush(dg.RowHeadersDefaultCellStyle.ForeColor)
            MyString = (r * 16).ToString("X").PadLeft(4, "0"c)
            e.Graphics.DrawString(MyString, dgvf, MyBrush, _
                   e.RowBounds.Location.X + 30, e.RowBounds.Location.Y + 4)
        End Using
    End Sub

    ''' <summary>
    ''' Gives the cell's editing textbox an empty menu in place of its default one, so
    ''' right-clicking while editing opens no menu.
    ''' </summary>
    Private Sub dgvText_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvText.EditingControlShowing
        e.Control.ContextMenu = New ContextMenu
    End Sub

    ''' <summary>
    ''' Encodes the search text into the byte values the editor would store, one string element per
    ''' character, so LookForText can compare them directly with ChrW of each BIN byte. For example
    ''' 'A' becomes ChrW(62).
    ''' </summary>
    Public Function ArrayfromString(ByVal val As String) As Array
        Dim TableArray(val.Length - 1) As String
        Dim iAscii As Integer = 0
        For i As Integer = 0 To val.Length - 1
            iAscii = getAsciiCode(val.Substring(i, 1))
            TableArray(i) = CStr(ChrW(iAscii))
        Next
        Return TableArray
    End Function

    ''' <summary>
    ''' Maps a typed character to the byte value written into BIN, the inverse of getChrW. Space,
    ''' the digits, '!', the double quote and '-' use fixed codes from the table. Any other
    ''' character takes its UTF-16 code minus 3, e.g. 'A' (65) becomes 62, while codes 0 to 3 are
    ''' kept as they are.
    ''' </summary>
    Function getAsciiCode(ByVal code As String) As Integer
        getAsciiCode = 0
        Select Case code
            Case " "
                Return HextoNum("50")
            Case "0"
                Return HextoNum("54")
            Case "1"
                Return HextoNum("55")
            Case "2"
                Return HextoNum("56")
            Case "3"
                Return HextoNum("57")
            Case "4"
                Return HextoNum("58")
            Case "5"
                Return HextoNum("59")
            Case "6"
                Return HextoNum("5A")
            Case "7"
                Return HextoNum("5B")
            Case "8"
                Return HextoNum("5C")
            Case "9"
                Return HextoNum("5D")
            Case "!"
                Return HextoNum("78")
            Case Chr(34)
                Return HextoNum("79")
            Case "-"
                Return HextoNum("7A")
            Case Else
                getAsciiCode = AscW(code)
                If getAsciiCode - 3 > 0 Then
                    getAsciiCode -= 3
                End If
        End Select
    End Function

    ''' <summary>
    ''' Turns a stored byte back into the character shown in the grid, reversing getAsciiCode. Table
    ''' codes map to their fixed characters, and any other value gets 3 added, so 62 shows as 'A'.
    ''' Values of 252 and above are shown unshifted because adding 3 would not stay below &amp;HFF.
    ''' </summary>
    Function getChrW(ByVal asc As Integer) As String
        Select Case ConvertNumtoHex(CByte(asc)).TrimStart("$"c)
            Case "50"
                Return " "
            Case "54"
                Return "0"
            Case "55"
                Return "1"
            Case "56"
                Return "2"
            Case "57"
                Return "3"
            Case "58"
                Return "4"
            Case "59"
                Return "5"
            Case "5A"
                Return "6"
            Case "5B"
                Return "7"
            Case "5C"
                Return "8"
            Case "5D"
                Return "9"
            Case "78"
                Return "!"
            Case "79"
                Return Chr(34)
            Case "7A"
                Return "-"
            Case Else
                If asc + 3 < &HFF Then
                    asc += 3
                End If
        End Select
        Return ChrW(asc)
    End Function

    Private Sub txtSearch_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSearch.KeyPress
        'handle text search
        Dim cloc As Integer = 0
        ' Enter searches from just past the current cell, except that in row 0 the search restarts
        ' at offset 0.
        If e.KeyChar = ControlChars.Cr Then
            If Not dgvText.CurrentCell.RowIndex = 0 Then
                cloc = (dgvText.CurrentCell.RowIndex * 16) + (dgvText.CurrentCell.ColumnIndex) + 1
            End If
            FindTextLoc(cloc, txtSearch.Text)
        End If
    End Sub

    ''' <summary>
    ''' Keeps the text in searchString and skips an empty search, so LookForText is never handed an
    ''' empty pattern.
    ''' </summary>
    Private Sub FindTextLoc(ByVal start As Integer, ByVal mysearch As String)
        searchString = mysearch
        If Not searchString = "" Then
            SearchText(start, searchString)
        End If
    End Sub

    ''' <summary>
    ''' Finds searchValue from offset start and selects the cell holding its first byte, or reports
    ''' that no further match exists.
    ''' </summary>
    Sub SearchText(ByVal start As Integer, ByVal searchValue As String)
        Dim arw As Array = ArrayfromString(searchValue)
        Dim curRow, curCol As Integer
        Dim nLocation As Integer = LookForText(start, 0, arw)
        If nLocation < 0 Then
            MessageBox.Show("Could not find another instance of:" + ControlChars.NewLine + searchValue, "End of file reached", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Splits the offset into grid coordinates, e.g. 37 gives row 2 with 5 left over as the
        ' column.
        curRow = System.Math.DivRem(nLocation, 16, curCol)
        dgvText.CurrentCell = dgvText(curCol, curRow)
        dgvText.Focus()
        dgvText.CurrentCell.Selected = True
    End Sub

    ''' <summary>
    ''' Scans BIN from curLoc1 for the encoded pattern, with curLoc2 counting pattern elements
    ''' matched so far. It returns the offset of the match's first byte, or -1 past the end. When
    ''' the byte after a partial match differs, curLoc1 steps back by curLoc2, so the scan resumes
    ''' one byte after where the partial match began. Example: pattern AB with A at 5 and B at 6
    ''' ends with curLoc1 = 6 and curLoc2 = 1, returning 5.
    ''' </summary>
    Function LookForText(ByVal curLoc1 As Integer, ByVal curLoc2 As Integer, ByVal searchArray As Array) As Integer
        LookForText = 0
        Try
            Do While curLoc2 <> searchArray.Length
                ' Reaching the end of BIN without a full match ends the search.
                If curLoc1 = BIN.Length Then Return -1
                If ChrW(BIN(curLoc1)) = searchArray(curLoc2) Then
                    If curLoc2 + 1 = searchArray.Length Then Exit Do
                    ' Looks one byte ahead. At the last byte of BIN this index is out of range,
                    ' and the Catch turns that into -1.
                    If ChrW(BIN(curLoc1 + 1)) <> searchArray(curLoc2 + 1) Then
                        curLoc1 -= curLoc2
                        curLoc2 = 0
                    Else
                        curLoc2 += 1
                    End If
                End If
                curLoc1 += 1
            Loop
            ' curLoc1 sits on the last matched byte, so subtracting curLoc2 gives the first.
            Return curLoc1 - curLoc2
        Catch ex As Exception
            Return -1
        End Try
    End Function

#End Region

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        AboutBox.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the reference web page for whichever game menu item was clicked. ToString on a
    ''' ToolStripItem returns its Text, so the Select matches on the items' captions.
    ''' </summary>
    Private Sub PacmanToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles PacmanToolStripMenuItem.Click, PacmanCollectionToolStripMenuItem.Click, MsPacmanToolStripMenuItem.Click, MsPacmanArcadeHackToolStripMenuItem.Click, _
    JrPacmanToolStripMenuItem.Click, PacmanFastToolStripMenuItem.Click, MsPacmanFastToolStripMenuItem.Click, _
    MsPacAttackToolStripMenuItem.Click, HanglyManToolStripMenuItem.Click, DualPacmanToolStripMenuItem.Click, UltraPacmanToolStripMenuItem.Click, _
    PacmanPlusToolStripMenuItem.Click, PacPoluxToolStripMenuItem.Click, PacNestorToolStripMenuItem.Click, _
    CrazyOttoToolStripMenuItem.Click, PacmanCollectionPokeyToolStripMenuItem.Click, JrPacmanPALToolStripMenuItem.Click

        Select Case sender.ToString()
            Case PacmanToolStripMenuItem.Text
                launchProcess("explorer.exe", "http://www.atariage.com/forums/index.php?showtopic=69062&view=findpost&p=864462")
            Case PacmanCollectionToolStripMenuItem.Text
                launchProcess("explorer.exe", "http://www.atariage.com/forums/index.php?app=core&module=attach&section=attach&attach_id=231471")
            Case MsPacmanToolStripMenuItem.Text
                launchProcess("explorer.exe", "http://www.atariage.com/7800/roms/MsPacMan.zip")
            Case MsPacmanArcadeHackToolStripMenuItem.Text
                launchProcess("explorer.exe", "http://www.atariage.com/forums/index.php?showtopic=143120&view=findpost&p=1740843")
            Case JrPacmanToolStripMenuItem.Text
                launchProcess("explorer.exe", "http://www.atariage.com/forums/index.php?app=core&module=attach&section=attach&attach_id=259422")
            Case PacmanFastToolStripMenuItem.Text
                launchProcess("explorer.exe", "http://www.atariage.com/forums/index.php?showtopic=76919&view=findpost&p=1073861")
            Case MsPacmanFastToolStripMenuItem.Text
                launchProcess("explorer.exe", "http://www.atariage.com/forums/index.php?showtopic=76919&view=findpost&p=1028091")
            Case MsPacAttackToolStripMenuItem.Text
                launchProcess("explorer.exe", "http://www.atariage.com/forums/index.php?showtopic=70236&view=findpost&p=864660")
            Case HanglyManToolStripMenuItem.Text
                launchProcess("explorer.exe", "http://www.atariage.com/forums/index.php?showtopic=70399&view=findpost&p=865056")
            Case DualPacmanToolStripMenuItem.Text
                launchProcess("explorer.exe", "http://www.atariage.com/forums/index.php?showtopic=74780&view=findpost&p=923957")
            Case UltraPacmanToolStripMenuItem.Text
                launchProcess("explorer.exe", "http://www.atariage.com/forums/index.php?showtopic=71508&view=findpost&p=877208")
            Case PacmanPlusToolStripMenuItem.Text
                launchProcess("explorer.exe", "http://www.atariage.com/forums/index.php?showtopic=70576&view=findpost&p=866717")
            Case PacPoluxToolStripMenuItem.Text
                launchProcess("explorer.exe", "http://www.atariage.com/forums/index.php?showtopic=83420&view=findpost&p=1028457")
            Case PacNestorToolStripMenuItem.Text
                launchProcess("explorer.exe", "http://www.atariage.com/forums/index.php?showtopic=93661&view=findpost&p=1141300")
            Case CrazyOttoToolStripMenuItem.Text
                launchProcess("explorer.exe", "http://www.atariage.com/forums/topic/155794-happy-new-year/")
            Case PacmanCollectionPokeyToolStripMenuItem.Text
                launchProcess("explorer", "http://www.atariage.com/forums/index.php?app=core&module=attach&section=attach&attach_id=231475")
            Case JrPacmanPALToolStripMenuItem.Text
                launchProcess("explorer", "http://www.atariage.com/forums/index.php?app=core&module=attach&section=attach&attach_id=259424")
        End Select
    End Sub

    ''' <summary>
    ''' Opens the online discussion forum page through launchProcess.
    ''' </summary>
    Private Sub DiscussOnlineToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DiscussOnlineToolStripMenuItem.Click
        launchProcess("explorer.exe", "http://www.atariage.com/forums/index.php?showforum=68")
    End Sub

    ''' <summary>
    ''' Looks for a help file beside the executable and opens it with its associated program. The
    ''' checks run in order and each file found replaces the previous choice, so help.lnk wins over
    ''' help.pdf, then help.doc, then help.htm.
    ''' </summary>
    Private Sub HelpToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem1.Click
        Dim mProcess As New Process
        Dim strPath As String = My.Application.Info.DirectoryPath
        mProcess.StartInfo.WorkingDirectory = strPath
        mProcess.StartInfo.FileName = ""
        If My.Computer.FileSystem.FileExists(strPath & "\help.htm") Then mProcess.StartInfo.FileName = strPath & "\help.htm"
        If My.Computer.FileSystem.FileExists(strPath & "\help.doc") Then mProcess.StartInfo.FileName = strPath & "\help.doc"
        If My.Computer.FileSystem.FileExists(strPath & "\help.pdf") Then mProcess.StartInfo.FileName = strPath & "\help.pdf"
        If My.Computer.FileSystem.FileExists(strPath & "\help.lnk") Then mProcess.StartInfo.FileName = strPath & "\help.lnk"
        ' An empty FileName means none of the four files exists.
        If Not mProcess.StartInfo.FileName = "" Then
            mProcess.Start()
        Else
            MessageBox.Show("Could not locate a help file.", "Help not available", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        ' Disposing the Process object frees it but does not close the help that was opened.
        mProcess.Dispose()
    End Sub

    ''' <summary>
    ''' Draws or clears the fruit markers whenever the menu check mark changes.
    ''' </summary>
    Private Sub FruitLocationsToolStripMenuItem_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FruitLocationsToolStripMenuItem.CheckStateChanged
        ShowFruit()
    End Sub

    ''' <summary>
    ''' Tells whether the loaded ROMTYPE is one of the seven types that SetFruit and
    ''' validFruitLocations have fruit offsets for.
    ''' </summary>
    Function getFruitState() As Boolean
        Select Case ROMTYPE
            Case ROMS.PacmanCollection
                Return True
            Case ROMS.PacPamanCollection
                Return True
            Case ROMS.JrPacmanPAL
                Return True
            Case ROMS.PacmanCollectionPokey
                Return True
            Case ROMS.Pacplus
                Return True
            Case ROMS.Pacman
                Return True
            Case ROMS.PacPamanCollectionEnhanced
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Shows or hides fruit markers for the chosen level. FruitLoc1 starts a table of two row bytes
    ''' per level (first fruit, then second), and FruitLoc2 holds two column bytes used for every
    ''' level. For example, level index 2 at &amp;H164F reads rows from &amp;H1653 and &amp;H1654.
    ''' </summary>
    Sub ShowFruit()
        Dim level As Integer
        Dim FruitLoc1, FruitLoc2 As Integer
        Dim FruitLoc1Row, FruitLoc2Row, FruitLoc3, FruitLoc4 As Integer
        level = ToolStripcbLevel.SelectedIndex
        Select Case ROMTYPE
            ' These cases use ROMTYPE's numeric values, while SetFruit and validFruitLocations
            ' select on ROMS names.
            Case 2
                FruitLoc1 = &H164F
                FruitLoc2 = FruitLoc1 + 8
            Case 3
                FruitLoc1 = &H4C75
                FruitLoc2 = FruitLoc1 + 8
            Case 4
                FruitLoc1 = &H2635
                FruitLoc2 = &H2675
            Case 5
                FruitLoc1 = &H2591
                FruitLoc2 = &H25D1
            Case 9
                FruitLoc1 = &H2638
                FruitLoc2 = &H2678
            Case 8
                FruitLoc1 = &H147D
                FruitLoc2 = FruitLoc1 + 8
            Case 10
                FruitLoc1 = &H1489
                FruitLoc2 = FruitLoc1 + 8
            Case Else
                Exit Sub
        End Select
        ' BIN values serve directly as grid indices: the row bytes pick dgvMaze rows and the
        ' column bytes pick columns, through Item(column, row).
        FruitLoc1Row = BIN(FruitLoc1 + (2 * level))
        FruitLoc2Row = BIN(FruitLoc1 + (2 * level) + 1)
        FruitLoc3 = BIN(FruitLoc2)
        FruitLoc4 = BIN(FruitLoc2 + 1)

        With dgvMaze
            If FruitLocationsToolStripMenuItem.Checked Then
                ' The current mode text is saved in PREVMODE so the unchecked branch can put it
                ' back. The maze context menu and Edit menu stay disabled while fruit markers
                ' show.
                PREVMODE = Me.ToolStripStatusLabelMode.Text
                ToolStripStatusLabelMode.Text = "Fruit Mode (Maze Edit Disabled)"
                .ContextMenuStrip = Nothing
                .Item(FruitLoc3, FruitLoc1Row).Value = Me.ImageList1.Images.Item("Fruit")
                .Item(FruitLoc4, FruitLoc2Row).Value = Me.ImageList1.Images.Item("Fruit")
                ToolStripMenuItemEdit.Enabled = False
            Else
                ToolStripStatusLabelMode.Text = PREVMODE
                ' The context menu comes back only if the saved mode was Select Mode.
                If PREVMODE = "Select Mode" Then
                    .ContextMenuStrip = Me.cmsMaze
                End If
                ' RestoreValue puts back what the cell held according to its Tag, removing the
                ' fruit image.
                RestoreValue(.Item(FruitLoc3, FruitLoc1Row))
                RestoreValue(.Item(FruitLoc4, FruitLoc2Row))
                ToolStripMenuItemEdit.Enabled = True
            End If
        End With
    End Sub

    ''' <summary>
    ''' Moves a fruit for the current level to the clicked dgvMaze row. Column 0 sets the first
    ''' fruit's row byte, column 27 sets the second's, and any other column shows a tooltip instead.
    ''' Only the row byte changes, and the marker is drawn in the column read from the shared column
    ''' byte.
    ''' </summary>
    Sub SetFruit(ByVal dgvc As DataGridViewCell)
        Dim level As Integer
        Dim FruitLoc1, FruitLoc2, FruitLoc3, FruitLoc4 As Integer
        level = ToolStripcbLevel.SelectedIndex
        Select Case ROMTYPE
            Case ROMS.PacmanCollection
                FruitLoc1 = &H164F
                FruitLoc2 = FruitLoc1 + 8
            Case ROMS.PacPamanCollection
                FruitLoc1 = &H4C75
                FruitLoc2 = FruitLoc1 + 8
            Case ROMS.JrPacmanPAL
                FruitLoc1 = &H2635
                FruitLoc2 = &H2675
            Case ROMS.PacmanCollectionPokey
                FruitLoc1 = &H2591
                FruitLoc2 = &H25D1
            Case ROMS.Pacplus
                FruitLoc1 = &H2638
                FruitLoc2 = &H2678
            Case ROMS.Pacman
                FruitLoc1 = &H147D
                FruitLoc2 = FruitLoc1 + 8
            Case ROMS.PacPamanCollectionEnhanced
                FruitLoc1 = &H1489
                FruitLoc2 = FruitLoc1 + 8
            Case Else
                Exit Sub
        End Select
        Dim FruitLoc1Row, FruitLoc2Row As Integer
        FruitLoc1Row = BIN(FruitLoc1 + (2 * level))
        FruitLoc2Row = BIN(FruitLoc1 + (2 * level) + 1)
        FruitLoc3 = BIN(FruitLoc2)
        FruitLoc4 = BIN(FruitLoc2 + 1)
        Dim loctip As Point
        Select Case dgvc.ColumnIndex
            Case 0
                RestoreValue(dgvMaze.Item(FruitLoc3, FruitLoc1Row))
                ' The old marker is cleared before the new row is written, so the maze does not
                ' show two markers for one fruit.
                BIN(FruitLoc1 + (2 * level)) = CByte(dgvc.RowIndex)
                dgvMaze.Item(FruitLoc3, dgvc.RowIndex).Value = Me.ImageList1.Images.Item("Fruit")
            Case 27
                RestoreValue(dgvMaze.Item(FruitLoc4, FruitLoc2Row))
                BIN(FruitLoc1 + ((2 * level) + 1)) = CByte(dgvc.RowIndex)
                dgvMaze.Item(FruitLoc4, dgvc.RowIndex).Value = Me.ImageList1.Images.Item("Fruit")
            Case Else
                ' Places the tooltip just right of and below the clicked cell, computed as if all
                ' cells share this cell's size, e.g. column 5 with width 16 gives x = 93.
                loctip = New Point(dgvc.Size.Width * (dgvc.ColumnIndex + 1) - 3, _
                  TabControl1.Location.Y + (dgvc.Size.Height * (dgvc.RowIndex + 1)))
                ToolTip2.ToolTipIcon = ToolTipIcon.Info
                ToolTip2.ToolTipTitle = "Invalid location"
                ToolTip2.Show("Fruits need to be in column 0 or 27", Me, loctip, 1500)
        End Select
    End Sub

    ''' <summary>
    ''' Resets a maze cell from its Tag: tags l and m are written back as the cell's value, and any
    ''' other tag clears it.
    ''' </summary>
    Sub RestoreValue(ByVal dgvc As DataGridViewCell)
        Select Case dgvc.Tag
            Case "l"
                dgvc.Value = "l"
            Case "m"
                dgvc.Value = "m"
            Case Else
                dgvc.Value = Nothing
        End Select
    End Sub

    ''' <summary>
    ''' Checks every maze level's fruit positions and returns one line per failing level, or an
    ''' empty string when all pass. It steps ToolStripcbLevel through each level with
    ''' boolSupressNotify set and the box hidden, shows progress, then restores the saved level and
    ''' status text. CURRENTLEVEL is one-based while SelectedIndex is zero-based, hence the -1 on
    ''' both sides.
    ''' </summary>
    Function validateAllFruitLocations() As String
        validateAllFruitLocations = ""
        Dim savedlvl As Integer = CURRENTLEVEL
        Dim toolstat As String = ToolStripStatusLabelResult.Text
        ToolStripStatusLabelResult.Text = "Validating..."
        ToolStripcbLevel.Visible = False
        boolSupressNotify = True
        With Me.ProgressBar1
            .Visible = True
            .Value = 1
            .Maximum = NUMMAZES
        End With
        Me.Refresh()
        For CLEVEL As Integer = 1 To NUMMAZES
            ProgressBar1.Value = CLEVEL
            ToolStripcbLevel.SelectedIndex = CLEVEL - 1
            If Not validFruitLocations(CLEVEL - 1) Then
                validateAllFruitLocations += "Level " + CLEVEL.ToString + " fruit locations are not set in tunnels." + ControlChars.NewLine
            End If
        Next
        ToolStripcbLevel.Visible = True
        ToolStripcbLevel.SelectedIndex = savedlvl - 1
        ProgressBar1.Visible = False
        ToolStripStatusLabelResult.Text = toolstat
        boolSupressNotify = False
    End Function

    ''' <summary>
    ''' Returns False when either fruit of level lvl sits on a cell tagged # or lacks open
    ''' neighbours. The first fruit needs the cell to its right plus one above or below open, and
    ''' the second needs the cell to its left plus one above or below. The top and bottom rows check
    ''' only the vertical neighbour inside the grid. ROM types without offsets count as valid, and
    ''' FruitLoc3Row and FruitLoc4Row hold column bytes.
    ''' </summary>
    Function validFruitLocations(ByVal lvl As Integer) As Boolean
        validFruitLocations = True
        Dim FruitLoc1, FruitLoc2 As Integer
        Dim FruitLoc1Row, FruitLoc2Row, FruitLoc3Row, FruitLoc4Row As Integer
        Select Case ROMTYPE
            Case ROMS.PacmanCollection
                FruitLoc1 = &H164F
                FruitLoc2 = FruitLoc1 + 8
            Case ROMS.PacPamanCollection
                FruitLoc1 = &H4C75
                FruitLoc2 = FruitLoc1 + 8
            Case ROMS.JrPacmanPAL
                FruitLoc1 = &H2635
                FruitLoc2 = &H2675
            Case ROMS.PacmanCollectionPokey
                FruitLoc1 = &H2591
                FruitLoc2 = &H25D1
            Case ROMS.Pacplus
                FruitLoc1 = &H2638
                FruitLoc2 = &H2678
            Case ROMS.Pacman
                FruitLoc1 = &H147D
                FruitLoc2 = FruitLoc1 + 8
            Case ROMS.PacPamanCollectionEnhanced
                FruitLoc1 = &H1489
                FruitLoc2 = FruitLoc1 + 8
            Case Else
                Return True
        End Select
        FruitLoc1Row = BIN(FruitLoc1 + (2 * lvl))
        FruitLoc2Row = BIN(FruitLoc1 + (2 * lvl) + 1)
        FruitLoc3Row = BIN(FruitLoc2)
        FruitLoc4Row = BIN(FruitLoc2 + 1)
        With dgvMaze
            If .Item(FruitLoc3Row, FruitLoc1Row).Tag = "#" Then Return False
            If .Item(FruitLoc4Row, FruitLoc2Row).Tag = "#" Then Return False
            ' Example: a first fruit at column 0, row 10 passes if cell (1, 10) is open and (0, 9)
            ' or (0, 11) is open.
            Select Case FruitLoc1Row
                Case 0
                    If Not (.Item(FruitLoc3Row, FruitLoc1Row + 1).Tag <> "#" And _
                          .Item(FruitLoc3Row + 1, FruitLoc1Row).Tag <> "#") Then Return False
                Case .RowCount - 1
                    If Not (.Item(FruitLoc3Row, FruitLoc1Row - 1).Tag <> "#" And _
                          .Item(FruitLoc3Row + 1, FruitLoc1Row).Tag <> "#") Then Return False
                Case Else
                    If Not ((.Item(FruitLoc3Row, FruitLoc1Row + 1).Tag <> "#" Or _
                          .Item(FruitLoc3Row, FruitLoc1Row - 1).Tag <> "#") And _
                    .Item(FruitLoc3Row + 1, FruitLoc1Row).Tag <> "#") Then Return False
            End Select

            Select Case FruitLoc2Row
                Case 0
                    If Not (.Item(FruitLoc4Row, FruitLoc2Row + 1).Tag <> "#" And _
                          .Item(FruitLoc4Row - 1, FruitLoc2Row).Tag <> "#") Then Return False
                Case .RowCount - 1
                    If Not (.Item(FruitLoc4Row, FruitLoc2Row - 1).Tag <> "#" And _
                          .Item(FruitLoc4Row - 1, FruitLoc2Row).Tag <> "#") Then Return False
                Case Else
                    If Not ((.Item(FruitLoc4Row, FruitLoc2Row + 1).Tag <> "#" Or _
                          .Item(FruitLoc4Row, FruitLoc2Row - 1).Tag <> "#") And _
                    .Item(FruitLoc4Row - 1, FruitLoc2Row).Tag <> "#") Then Return False
            End Select
        End With

    End Function

    ''' <summary>
    ''' Copies the first 128 bytes of the file on disk to the clipboard as comma-separated decimal
    ''' numbers with a trailing comma. The local BIN hides the form's buffer, so unsaved edits are
    ''' not included.
    ''' </summary>
    Private Sub GetHeader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetHeaderToolStripMenuItem.Click
        Dim BIN() As Byte = My.Computer.FileSystem.ReadAllBytes(FILENAME)
        Dim str As String = ""
        For i As Integer = 0 To &H7F
            str += BIN(i).ToString + ","
        Next
        Clipboard.SetText(str)

    End Sub
End Class
