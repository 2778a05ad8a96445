Imports System.Threading

''' <summary>
''' Runs the program's forms on one thread with a message loop, as the program does, and answers
''' the modal message boxes they open.
''' </summary>
Public Module Ui
    Private uiThread As Thread
    Private host As Form
    Private ReadOnly ready As New ManualResetEvent(False)

    ''' <summary>The buttons to press in the next message boxes; OK (or Yes) when empty.</summary>
    Public ReadOnly Answers As New Queue(Of DialogResult)
    ''' <summary>What to do with the next dialogs (other than message boxes), in order.</summary>
    Public ReadOnly Dialogs As New Queue(Of Action(Of Form))
    ''' <summary>The text of every message box answered.</summary>
    Public ReadOnly Messages As New List(Of String)

    Private Sub Start()
        If uiThread IsNot Nothing Then Return
        Environment.SetEnvironmentVariable("PCS_STUB_LOG", IO.Path.Combine(IO.Path.GetTempPath, "pcs-tests", "stubs-" & Guid.NewGuid.ToString("N") & ".log"))
        uiThread = New Thread(Sub()
                                  host = New Form With {.ShowInTaskbar = False}
                                  Dim handle As IntPtr = host.Handle
                                  Dim timer As New Windows.Forms.Timer With {.Interval = 50}
                                  AddHandler timer.Tick, AddressOf AnswerMessageBoxes
                                  timer.Start()
                                  ready.Set()
                                  Application.Run()
                              End Sub)
        uiThread.SetApartmentState(ApartmentState.STA)
        uiThread.IsBackground = True
        uiThread.Start()
        ready.WaitOne()
        ' The forms are closed on their own thread before the runner ends.
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() host.Invoke(New Action(Sub()
                                                                                         For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                                                                             f.Dispose()
                                                                                         Next
                                                                                         Application.ExitThread()
                                                                                     End Sub))
    End Sub

    ''' <summary>Runs an action on the forms' thread and waits for it.</summary>
    Public Sub Run(ByVal action As Action)
        Start()
        Dim err As Exception = Nothing
        host.Invoke(New Action(Sub()
                                   Try
                                       action()
                                   Catch ex As Exception
                                       err = ex
                                   End Try
                               End Sub))
        If err IsNot Nothing Then Throw New Exception(err.ToString, err)
    End Sub

    'when each dialog was last answered: a dialog shown again gets the next answer half a second on
    Private handled As New Dictionary(Of Form, Date)

    Private Sub AnswerMessageBoxes(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If f.GetType.Name <> "MessageBoxForm" Then
                If f.Modal AndAlso f.Visible AndAlso Dialogs.Count > 0 AndAlso (Not handled.ContainsKey(f) OrElse (Now - handled(f)).TotalMilliseconds > 500) Then
                    handled(f) = Now
                    Dialogs.Dequeue()(f)
                End If
                Continue For
            End If
            Dim field = f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Messages.Add(If(field Is Nothing, f.Text, CStr(field.GetValue(f))))
            Dim answer As DialogResult = If(Answers.Count > 0, Answers.Dequeue, DialogResult.None)
            Dim buttons = f.Controls.OfType(Of Button).ToList
            Dim chosen As Button = Nothing
            For Each wanted As String In {answer.ToString, "Yes", "OK"}
                If chosen Is Nothing Then chosen = buttons.FirstOrDefault(Function(b) b.Text.Replace("&", "") = wanted)
            Next
            chosen.PerformClick()
        Next
    End Sub

    ''' <summary>Starts the program as its start does, on a thread of its own, reads the main form once it shows and closes it; Nothing when it doesn't close.</summary>
    Public Function ReadOnStart(ByVal read As Func(Of frmMain, String)) As String
        Dim result As String = Nothing
        Dim t As New Thread(Sub()
                                Dim app As New PacmanConstructionSet.My.MyApplication
                                Dim timer As New Windows.Forms.Timer With {.Interval = 100}
                                AddHandler timer.Tick, Sub()
                                                           Dim f = Application.OpenForms.OfType(Of frmMain).FirstOrDefault(Function(x) Not x.InvokeRequired)
                                                           If f IsNot Nothing AndAlso f.Visible AndAlso f.ToolStripcbLives.Items.Count > 0 Then
                                                               timer.Stop()
                                                               result = read(f)
                                                               If Not f.IsDisposed Then f.Close()
                                                           End If
                                                       End Sub
                                timer.Start()
                                app.Run(New String() {})
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        If Not t.Join(60000) Then Return Nothing
        Return result
    End Function

    ''' <summary>The program's main form, as the program creates it (its default instance), shown.</summary>
    Public Function Main() As frmMain
        Dim f As frmMain = Nothing
        Run(Sub()
                f = PacmanConstructionSet.My.MyProject.Forms.frmMain
                If Not f.Visible Then f.Show()
                While f.ToolStripcbLives.Items.Count = 0
                    Application.DoEvents()
                End While
            End Sub)
        Return f
    End Function

    ''' <summary>Answers the next Palette form with its cell (column, row).</summary>
    Public Sub ChoosePaletteCell(ByVal column As Integer, ByVal row As Integer)
        Dialogs.Enqueue(Sub(f)
                            Dim p As Palette = CType(f, Palette)
                            p.dgv.CurrentCell = p.dgv(column, row)
                            CallPrivate(p, "dgv_CellClick", p.dgv, New DataGridViewCellEventArgs(column, row))
                        End Sub)
    End Sub

    ''' <summary>Answers the next file dialog with a path.</summary>
    Public Sub ChooseFile(ByVal path As String)
        Dialogs.Enqueue(Sub(f)
                            f.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle <> ComboBoxStyle.DropDownList).Text = path
                            f.Controls.OfType(Of Button).First(Function(b) b.Text = "Open" Or b.Text = "Save").PerformClick()
                        End Sub)
    End Sub

    ''' <summary>The lines the stand-ins in stubs/ have reported, waiting up to ten seconds for one that contains text.</summary>
    Public Function StubReport(ByVal text As String) As String
        Dim log As String = Environment.GetEnvironmentVariable("PCS_STUB_LOG")
        For i As Integer = 1 To 100
            If File.Exists(log) AndAlso File.ReadAllText(log).Contains(text) Then Return File.ReadAllText(log)
            Threading.Thread.Sleep(100)
        Next
        Return If(File.Exists(log), File.ReadAllText(log), "")
    End Function

    ''' <summary>The stand-ins' folder.</summary>
    Public Function Stubs() As String
        Return IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "stubs"))
    End Function

    ''' <summary>Raises a control's event as the control does, through its protected On method.</summary>
    Public Sub Raise(ByVal control As Object, ByVal onMethod As String, ByVal args As EventArgs)
        control.GetType.GetMethod(onMethod, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, New Type() {args.GetType}, Nothing).Invoke(control, New Object() {args})
    End Sub

    ''' <summary>Calls a private member of the form, such as an event handler.</summary>
    Public Function CallPrivate(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return target.GetType.GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance).Invoke(target, args)
    End Function
End Module
