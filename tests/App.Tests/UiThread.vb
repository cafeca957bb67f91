Imports System.Threading

''' <summary>
''' The program's default instances (My.Forms) belong to the thread that made them, and every
''' module reads the main window as Form1. All tests therefore run on one UI thread, in a fresh
''' working directory where settings.dat and text.dat are written.
''' </summary>
Public Module UiThread
    Private invoker As Control
    Private ReadOnly ready As New ManualResetEvent(False)
    Public ReadOnly Messages As New List(Of String)
    Private uiFailure As Exception
    Private ReadOnly answered As New HashSet(Of Form)
    Private workDirectory As String

    Public ReadOnly Property WorkDir As String
        Get
            Start()
            Return workDirectory
        End Get
    End Property

    Private Sub Start()
        If invoker IsNot Nothing Then Return
        Dim thread As New Thread(Sub()
                                     AddHandler Application.ThreadException, Sub(s, e) uiFailure = e.Exception
                                     invoker = New Control()
                                     invoker.CreateControl()
                                     Dim handle = invoker.Handle
                                     ready.Set()
                                     Application.Run()
                                 End Sub)
        thread.SetApartmentState(ApartmentState.STA)
        thread.IsBackground = True
        thread.Start()
        ready.WaitOne()
        workDirectory = IO.Path.Combine(IO.Path.GetTempPath(), "etf4rp-tests-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(workDirectory)
        Environment.CurrentDirectory = workDirectory
    End Sub

    ''' <summary>
    ''' Runs the action on the UI thread. Any message box it opens is answered with its default
    ''' button (or with the given answer) and its text kept in Messages; any other dialog it opens
    ''' is handed once to dialog.
    ''' </summary>
    Public Sub Run(action As Action, Optional answer As DialogResult = DialogResult.None, Optional dialog As Action(Of Form) = Nothing)
        Start()
        Dim failure As Exception = Nothing
        invoker.Invoke(New Action(Sub()
                                      Messages.Clear()
                                      uiFailure = Nothing
                                      ' Timers of their own: one answers message boxes, and each dialog handed on gets a
                                      ' new one that answers the dialogs it opens while it waits.
                                      Dim timers As New List(Of Windows.Forms.Timer)
                                      Dim handled As New HashSet(Of Form)
                                      Dim watch As Action(Of EventHandler) = Sub(tick)
                                                                                 Dim timer As New Windows.Forms.Timer With {.Interval = 50}
                                                                                 AddHandler timer.Tick, tick
                                                                                 timers.Add(timer)
                                                                                 timer.Start()
                                                                             End Sub
                                      Dim dialogs As EventHandler = Nothing
                                      dialogs = Sub()
                                                    For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal AndAlso x.GetType().Name <> "MessageBoxForm").ToList()
                                                        If dialog Is Nothing OrElse Not handled.Add(f) Then Continue For
                                                        watch(dialogs)
                                                        Try
                                                            dialog(f)
                                                        Catch ex As Exception
                                                            uiFailure = ex
                                                            f.Close()
                                                        End Try
                                                    Next
                                                End Sub
                                      watch(Sub() CloseMessageBoxes(answer))
                                      watch(dialogs)
                                      Try
                                          action()
                                      Catch ex As Exception
                                          failure = ex
                                      Finally
                                          timers.ForEach(Sub(t) t.Stop())
                                      End Try
                                      If failure Is Nothing Then failure = uiFailure
                                  End Sub))
        If failure IsNot Nothing Then Throw New Exception("On the UI thread: " & failure.Message, failure)
    End Sub

    ''' <summary>
    ''' Lets the UI thread's timers and queued work run for the given time.
    ''' </summary>
    Public Sub Pump(milliseconds As Integer)
        Dim until = DateTime.Now.AddMilliseconds(milliseconds)
        While DateTime.Now < until
            Application.DoEvents()
            Thread.Sleep(10)
        End While
    End Sub

    Private Sub CloseMessageBoxes(answer As DialogResult)
        For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
            Dim text = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            If answered.Add(box) Then Messages.Add(CStr(text?.GetValue(box)))
            If answer <> DialogResult.None Then box.DialogResult = answer Else box.Close()
        Next
    End Sub

    ''' <summary>
    ''' The main window's default instance, shown as the program's start shows it.
    ''' </summary>
    Public Function MainForm() As ETF4RP.Form1
        Dim form = My.MyProject.Forms.Form1
        If Not form.Visible Then form.Show()
        Return form
    End Function

    ''' <summary>
    ''' Closes the main window, as the user does (which saves settings.dat), and starts it again:
    ''' from the saved settings, or from the defaults when fresh.
    ''' </summary>
    Public Function Restart(fresh As Boolean) As ETF4RP.Form1
        For Each open In Application.OpenForms.OfType(Of ETF4RP.Form1)().ToList()
            open.Close()
        Next
        If fresh Then IO.File.Delete("settings.dat")
        Return MainForm()
    End Function

    ''' <summary>
    ''' Raises a control's event as the user's mouse or keyboard does, through its protected On...
    ''' method (for example "OnClick" of a label, "OnMouseEnter" of a text box).
    ''' </summary>
    Public Sub Raise(target As Control, method As String, args As EventArgs)
        target.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, {args})
    End Sub

    ''' <summary>
    ''' Some content lines, all "default", editing finished, the caret on the given line of both
    ''' boxes, and the status bar updated by the program's own timer.
    ''' </summary>
    Public Function FinishEditingAt(content As String(), line As Integer) As ETF4RP.Form1
        Dim form = Restart(fresh:=True)
        form.TextBox1.Lines = content
        form.TextBox6.Lines = content.Select(Function(c) "default").ToArray()
        Raise(form.LinkLabelEditing, "OnClick", EventArgs.Empty)
        form.TextBox1.SelectionStart = form.TextBox1.GetFirstCharIndexFromLine(line - 1)
        form.TextBox6.SelectionStart = form.TextBox6.GetFirstCharIndexFromLine(line - 1)
        Pump(200)
        Return form
    End Function

    ''' <summary>
    ''' Finds a control of a form by name, where the form keeps the field private.
    ''' </summary>
    Public Function Find(Of T As Control)(form As Control, name As String) As T
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function
End Module
