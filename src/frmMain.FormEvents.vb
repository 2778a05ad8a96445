' Sets up the main editor window at startup, handles files dropped onto it, and keeps the Edit and
' View menus in step with the selected tab. Loading reads PacmanConstructionSet.ini line by line
' into SetVariable, takes the command line as a ROM path when getRomType accepts it, calls LoadROM
' if FILENAME is set, and then builds the emulator and editor menus. Dropped files either change
' FILENAME and reload through LoadROM, or patch or import into the ROM already open. Tab switching
' restores menu states from per-tab flags, and the text tab's first visit is tracked through
' boolTextEditorLoaded.
Option Explicit On

Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim section As String = ""
        Dim param As String = ""
        ' Command returns the whole command line as one string, so a quoted path keeps its quotes
        ' and several arguments are never split apart.
        Dim args As String = Command.ToString()

        'This saves some hassle
        Control.CheckForIllegalCrossThreadCalls = False

        Me.Left = 2
        Me.Top = 2
        Me.Width = 1096
        Me.Height = 725

        'Splash screen
        frmSplashScreen.Show()
        ' Load runs on the UI thread, so without Refresh the splash screen could stay unpainted
        ' until setup finishes.
        frmSplashScreen.Refresh()

        SetupArrays()

        dgvMaze.RowHeadersVisible = False
        dgvMaze.ColumnHeadersVisible = False

        dgvTitle.RowHeadersVisible = False
        dgvTitle.ColumnHeadersVisible = False

        ConfigureDGV(dgvMaze, MAZEHEIGHT + 1, MAZEWIDTH + 1)

        ' Items run from "1" to "127", so an item's index is one less than its lives count: index
        ' 4 holds "5".
        For x As Integer = 1 To 127
            ToolStripcbLives.Items.Add(x.ToString)
        Next

        ' Only each tab's direct child controls are disabled, but nested controls inherit their
        ' container's disabled state.
        For Each tab As TabPage In TabControl1.TabPages
            SetControlState(tab, False)
        Next

        ToolStripButtonReflectDots.Image = ImageList1.Images("ReflectOff")

        'read ini
        If My.Computer.FileSystem.FileExists("PacmanConstructionSet.ini") Then
            Dim ini As String = My.Computer.FileSystem.ReadAllText("PacmanConstructionSet.ini")
            Dim section_param() As String
            ' Splitting on CR leaves the LF of a CRLF ending at the start of the next item, so
            ' only the key needs the LF trimmed.
            section_param = ini.Split(vbCr)
            For Each item As String In section_param
                ' Lines without "=" are skipped. The value is everything after the first "=", so
                ' "KEY=a=b" gives section "KEY" and param "a=b".
                If item.Contains("=") Then
                    Dim sec As String = item.Substring(0, item.IndexOf("="))
                    section = sec.TrimStart(vbLf)
                    param = item.Substring(item.IndexOf("=") + 1, item.Length - (item.IndexOf("=") + 1))

                    SetVariable(section, param)
                End If
            Next
        End If

        ' With only Case Else, every argument string, including an empty one, goes through
        ' getRomType. A result of 99 leaves FILENAME as it was.
        Select Case args

            Case Else
                ROMTYPE = getRomType(args)

                If ROMTYPE <> 99 Then
                    FILENAME = args
                End If

        End Select

        'load the ROM
        If Not FILENAME = "" Then
            LoadROM()
        End If

        SetEmulatorMenus()

        ToolStripButtonPlus.Image = ImageList1.Images("NormalGhost")
        lblInstructions.Text = _INSTRUCTIONS

        If frmSplashScreen.Visible = True Then
            ' Any exception from closing the splash is swallowed so startup still finishes.
            Try
                frmSplashScreen.Close()
            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Shows the emulator and editor that PacmanConstructionSet.ini names in the Debug menu and
    ''' the toolbar.
    ''' </summary>
    Private Sub SetEmulatorMenus()
        If Not EMULATOR = "" Then
            ' Replace removes every case-sensitive ".exe", so "Foo.exe" shows as "Foo" while
            ' "FOO.EXE" is shown unchanged.
            RunToolStripMenuItem.Text = "Run in " & My.Computer.FileSystem.GetFileInfo(EMULATOR).Name.Replace(".exe", "")
            RunToolStripMenuItem.ToolTipText = My.Computer.FileSystem.GetFileInfo(EMULATOR).Name.Replace(".exe", "")
            ToolStripButtonEmulate.ToolTipText = My.Computer.FileSystem.GetFileInfo(EMULATOR).Name.Replace(".exe", "")
            ToolStripButtonEmulate.Visible = True

            Dim EmulatorIcon = getBmpfromIconEx(EMULATOR, Me)

            ' When no icon can be taken from the executable, the stock "Run" image is used
            ' instead.
            If EmulatorIcon Is Nothing Then
                RunToolStripMenuItem.Image = ImageList1.Images("Run")
                ToolStripButtonEmulate.Image = ImageList1.Images("Run")
            Else
                RunToolStripMenuItem.Image = EmulatorIcon
                ToolStripButtonEmulate.Image = EmulatorIcon
            End If

        Else
            RunToolStripMenuItem.ToolTipText = "not set"
            ToolStripButtonEmulate.ToolTipText = "not set"
            ' With no emulator, the menu item stays visible but disabled, while the toolbar button
            ' is hidden.
            RunToolStripMenuItem.Enabled = False
            ToolStripButtonEmulate.Visible = False

            RunToolStripMenuItem.Image = ImageList1.Images("Run")
            ToolStripButtonEmulate.Image = ImageList1.Images("Run")
        End If

        If Not HOM = "" Then
            ToolStripMenuItemHOM.Enabled = True
            ToolStripMenuItemHOM.ToolTipText = My.Computer.FileSystem.GetFileInfo(HOM).Name.Replace(".exe", "")
            ToolStripButtonEditor.Visible = True
            ToolStripButtonEditor.ToolTipText = My.Computer.FileSystem.GetFileInfo(HOM).Name.Replace(".exe", "")

            Dim EditorIcon = getBmpfromIconEx(HOM, Me)

            If EditorIcon Is Nothing Then
                ToolStripMenuItemHOM.Image = ImageList1.Images("Notepad")
                ToolStripButtonEditor.Image = ImageList1.Images("Notepad")
            Else
                ToolStripMenuItemHOM.Image = EditorIcon
                ToolStripButtonEditor.Image = EditorIcon
            End If

            ' The file name is lower-cased for this comparison, so any capitalisation of
            ' hackomatic3.exe gets the friendly title.
            If My.Computer.FileSystem.GetFileInfo(HOM).Name.ToLower = "hackomatic3.exe" Then
                ToolStripMenuItemHOM.Text = "Open in Hack-o-Matic III"
            Else
                ToolStripMenuItemHOM.Text = "Open in " & My.Computer.FileSystem.GetFileInfo(HOM).Name.Replace(".exe", "")
            End If

        Else
            ' Only the menu item is disabled here; ToolStripButtonEditor's visibility is left as
            ' it was.
            ToolStripMenuItemHOM.ToolTipText = "not set"
            ToolStripMenuItemHOM.Enabled = False
        End If
    End Sub

    Private Sub SetControlState(tab As TabPage, state As Boolean)
        For Each c As Control In tab.Controls
            c.Enabled = state
        Next
    End Sub

    ''' <summary>
    ''' One handler serves the form, all four grids, the menu strip and the tab control, so a drop
    ''' anywhere behaves the same.
    ''' </summary>
    Private Sub frmMain_DragDrop(sender As Object, e As DragEventArgs) Handles Me.DragDrop, dgvMaze.DragDrop, dgvSprite.DragDrop, dgvText.DragDrop, dgvTitle.DragDrop, MenuStrip1.DragDrop, TabControl1.DragDrop

        'Pick the first dropped file
        Dim dragged As String = CType(e.Data.GetData(DataFormats.FileDrop), String())(0)

        ' An empty name jumps past loading but still sets the Copy effect.
        If dragged = "" Then GoTo skiploadlabel

        'If it isnt code, well then???
        Select Case My.Computer.FileSystem.GetFileInfo(dragged).Extension.ToLower

            ' If the diff is applied, it is saved to FILENAME and then falls through to LoadROM,
            ' which reloads the patched file from disk. Answering No still reloads.
            Case ".dif"
                'If they aren't editing a file, well then???
                If FILENAME = "" Then GoTo breakoutlabel

                If MessageBox.Show("Applying a difference file is irreversable.  Are you sure you want to continue?", "Apply Hack-o-Matic 3 Difference File", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    'Apply the difference file
                    ApplyDiff(dragged)

                    'Save to disk.
                    SaveToDisk(FILENAME, False)

                End If

            ' The level file patches the ROM already open, so the jump to skiploadlabel keeps
            ' LoadROM from replacing the imported data with a reload.
            Case ".lvl"
                If FILENAME = "" Then GoTo breakoutlabel
                ' This runs before importDatafromBin overwrites the current level.
                UndoPasteEntireLevel()

                importDatafromBin(File.ReadAllBytes(dragged))

                GoTo skiploadlabel

            ' Both ROM extensions only replace FILENAME and reach LoadROM by falling through to
            ' breakoutlabel.
            Case ".bin"
                FILENAME = dragged

            Case ".a78"
                FILENAME = dragged

            Case Else
                MessageBox.Show(dragged & " is not a valid recognized Pac-man binary", "Invalid input file", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Exit Sub returns before the effect is set, so no copy is reported for a rejected
                ' file.
                Exit Sub
        End Select

breakoutlabel:

        'Go on and load the rom
        LoadROM()

skiploadlabel:

        e.Effect = DragDropEffects.Copy

    End Sub

    ''' <summary>
    ''' Any file drop is accepted here whatever its extension; the extension is checked only when
    ''' the drop happens.
    ''' </summary>
    Private Sub frmMain_DragOver(sender As Object, e As DragEventArgs) Handles Me.DragOver, dgvMaze.DragOver, dgvSprite.DragOver, dgvText.DragOver, dgvTitle.DragOver, MenuStrip1.DragOver, TabControl1.DragOver

        If e.Data.GetDataPresent(DataFormats.FileDrop) = False Then
            e.Effect = DragDropEffects.None
            Exit Sub
        Else
            e.Effect = DragDropEffects.Copy
        End If

    End Sub


    ''' <summary>
    ''' Selecting fires before the tab changes, so "Loading" is painted before the text tab's first
    ''' display work. The flag is set in SelectedIndexChanged, so this shows only on the first
    ''' visit.
    ''' </summary>
    Private Sub TabControl1_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles TabControl1.Selecting
        If boolTextEditorLoaded = False And e.TabPage.Name = TabText.Name Then
            ToolStripStatusLabelResult.Text = "Loading"
            Refresh()
        End If
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Edit is enabled and both mode buttons are disabled on every switch; only the maze case
        ' turns the mode buttons back on.
        ToolStripMenuItemEdit.Enabled = True
        ToolStripButtonMazeMode.Enabled = False
        ToolStripButtonDotMode.Enabled = False

        ' Tabs are matched by caption, so two tabs with the same Text would both take the first
        ' matching case.
        Select Case TabControl1.SelectedTab.Text
            Case tabMaze.Text
                ToolStripButtonFill.Enabled = False

                ' The status label text acts as the fruit-mode flag: in that mode the whole Edit
                ' menu is disabled on the maze tab.
                If ToolStripStatusLabelMode.Text = "Fruit Mode (Maze Edit Disabled)" Then
                    ToolStripMenuItemEdit.Enabled = False
                End If

                ToolStripMenuItemView.Enabled = True
                ' Each tab keeps its own undo, redo and paste flags, so the shared menu items show
                ' that tab's state.
                ToolStripMenuItemUndo.Enabled = mazeundobutstate
                ToolStripMenuItemRedo.Enabled = mazeredobutstate
                ToolStripMenuItemPaste.Enabled = mazepastebutstate

                If dgvMaze.CellBorderStyle = DataGridViewCellBorderStyle.Single Then
                    ToolStripMenuItemToggleGridlines.Checked = True
                Else
                    ToolStripMenuItemToggleGridlines.Checked = False
                End If

                ViewToolStripMenuItemHeadings.Checked = dgvMaze.RowHeadersVisible

                dgvMaze.Focus()

                VerticalFlipToolStripMenuItem.Enabled = True
                HorizontalFlipToolStripMenuItem.Enabled = True

                ToolStripButtonMazeMode.Enabled = True
                ToolStripButtonDotMode.Enabled = True

            Case tabGraphics.Text
                ToolStripButtonFill.Enabled = True
                ToolStripButtonFill.Checked = gfxcolorfillstate
                ToolStripMenuItemView.Enabled = True
                ToolStripMenuItemUndo.Enabled = gfxundobutstate
                ToolStripMenuItemRedo.Enabled = gfxredobutstate
                ToolStripMenuItemPaste.Enabled = gfxpastebutstate

                If dgvSprite.CellBorderStyle = DataGridViewCellBorderStyle.Single Then
                    ToolStripMenuItemToggleGridlines.Checked = True
                Else
                    ToolStripMenuItemToggleGridlines.Checked = False
                End If

                ViewToolStripMenuItemHeadings.Checked = dgvSprite.RowHeadersVisible

                dgvSprite.Focus()

                VerticalFlipToolStripMenuItem.Enabled = True
                HorizontalFlipToolStripMenuItem.Enabled = True

            Case TabText.Text
                ToolStripButtonFill.Enabled = False
                ToolStripMenuItemView.Enabled = False
                ToolStripMenuItemUndo.Enabled = txtundobutstate
                ToolStripMenuItemRedo.Enabled = txtredobutstate
                ToolStripMenuItemPaste.Enabled = txtpastebutstate

                ' The first visit marks the text editor as loaded, ending the "Loading" status set
                ' in TabControl1_Selecting.
                If boolTextEditorLoaded = False Then
                    boolTextEditorLoaded = True
                    ToolStripStatusLabelResult.Text = "Loaded"
                End If

                VerticalFlipToolStripMenuItem.Enabled = False
                HorizontalFlipToolStripMenuItem.Enabled = False

            Case TabTitle.Text
                ToolStripButtonFill.Enabled = True
                ToolStripButtonFill.Checked = titlecolorfillstate
                ToolStripMenuItemView.Enabled = True
                ToolStripMenuItemUndo.Enabled = titleundobutstate
                ToolStripMenuItemRedo.Enabled = titleredobutstate
                ToolStripMenuItemPaste.Enabled = titlepastebutstate

                If dgvTitle.CellBorderStyle = DataGridViewCellBorderStyle.Single Then
                    ToolStripMenuItemToggleGridlines.Checked = True
                Else
                    ToolStripMenuItemToggleGridlines.Checked = False
                End If

                ViewToolStripMenuItemHeadings.Checked = dgvTitle.RowHeadersVisible

                dgvTitle.Focus()

                VerticalFlipToolStripMenuItem.Enabled = True
                HorizontalFlipToolStripMenuItem.Enabled = True

                ' The title preview is redrawn each time its tab is shown.
                RefreshTitle()
        End Select
    End Sub

End Class
