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
    Public WorkDir As String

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
        WorkDir = IO.Path.Combine(IO.Path.GetTempPath(), "etf4rp-tests-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(WorkDir)
        Environment.CurrentDirectory = WorkDir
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
                                      ' Two timers: one may wait in a dialog while the other answers its message box.
                                      Dim closer As New Windows.Forms.Timer With {.Interval = 50}
                                      AddHandler closer.Tick, Sub() CloseMessageBoxes(answer)
                                      Dim handled As New HashSet(Of Form)
                                      Dim dialogs As New Windows.Forms.Timer With {.Interval = 50}
                                      AddHandler dialogs.Tick, Sub()
                                                                   For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal AndAlso x.GetType().Name <> "MessageBoxForm").ToList()
                                                                       If dialog Is Nothing OrElse Not handled.Add(f) Then Continue For
                                                                       Try
                                                                           dialog(f)
                                                                       Catch ex As Exception
                                                                           uiFailure = ex
                                                                           f.Close()
                                                                       End Try
                                                                   Next
                                                               End Sub
                                      dialogs.Start()
                                      closer.Start()
                                      Try
                                          action()
                                      Catch ex As Exception
                                          failure = ex
                                      Finally
                                          closer.Stop()
                                          dialogs.Stop()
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
            Messages.Add(CStr(text?.GetValue(box)))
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
End Module
