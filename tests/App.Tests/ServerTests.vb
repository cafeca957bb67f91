Imports System.Threading

''' <summary>
''' The program against the stand-in server (stubs/Server) on 127.0.0.1, as the test settings name
''' it; its version file and log lie in the tests' working directory.
''' </summary>
Public Class ServerTests

    Private Shared started As Boolean
    ''' <summary>
    ''' A unique name keeps separate runs apart; the log file sits beside it with the .log
    ''' extension.
    ''' </summary>
    Private Shared ReadOnly versionFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "etf4rp-version-" & Guid.NewGuid().ToString("N") & ".txt")
    Private Shared ReadOnly logFile As String = IO.Path.ChangeExtension(versionFile, ".log")

    Public Sub New()
        If started Then Return
        started = True
        ' Serves the version the program itself reports, 25.04, until a test writes another.
        IO.File.WriteAllText(versionFile, "latest_version = 25.04" & vbLf)
        Dim server As New Thread(Sub() StandInServer.Main({"http://127.0.0.1:18642/", versionFile, logFile})) With {.IsBackground = True}
        server.Start()
        ' Gives the server time to start listening before the first test talks to it.
        Thread.Sleep(500)
    End Sub

    ''' <summary>
    ''' Waits on the UI thread, letting it run, until the condition holds (at most 10 s).
    ''' </summary>
    Private Shared Sub WaitFor(condition As Func(Of Boolean))
        ' Polls every 50 ms while pumping the UI thread's messages so background work can report
        ' back; on timeout it just returns and the caller's assertion fails.
        Dim until = DateTime.Now.AddSeconds(10)
        While Not condition() AndAlso DateTime.Now < until
            UiThread.Pump(50)
        End While
    End Sub

    Private Shared Function OpenHelpItem(name As String, check As Action(Of Form)) As List(Of String)
        UiThread.Run(Sub()
                         Dim form = UiThread.MainForm()
                         ' Clicks the named item of the help menu; any dialog it opens goes to
                         ' check and is then closed.
                         form.ctxHelp.Items.Cast(Of ToolStripItem)().First(Function(i) i.Text = name).PerformClick()
                     End Sub, answer:=DialogResult.No, dialog:=Sub(f)
                                                                   check(f)
                                                                   f.Close()
                                                               End Sub)
        ' Copied because Messages is cleared at the start of the next Run.
        Return New List(Of String)(UiThread.Messages)
    End Function

    <Fact>
    Public Sub RegistrationCheckIsRefusedAndLeavesTheCopyUnregistered()
        ' Marked registered first, so the final assertion shows that the refused check resets the
        ' status.
        UiThread.Run(Sub() UiThread.MainForm().regCheck.Text = "registered")
        OpenHelpItem("Register", Sub(f)
                                     Dim check = DirectCast(f, EmbeddedFontTester.regCheckForm)
                                     check.Button1.PerformClick()
                                     ' Waits until the label no longer reads "Checking...",
                                     ' meaning the server's answer has been shown.
                                     WaitFor(Function() check.Label1.Text <> "Checking...")
                                     Assert.Equal("Sorry. Please register.", check.Label1.Text)
                                 End Sub)
        UiThread.Run(Sub() Assert.Equal("unregistered", UiThread.MainForm().regCheck.Text))
    End Sub

    <Fact>
    Public Sub AboutShowsBothTextsAndTheUpdateCheckComparesVersions()
        ' 26.1 is newer than the program's 25.04 and 25.04 equals it, so both outcomes of the
        ' comparison are checked; the No answer declines the download.
        For Each served In {"26.1", "25.04"}
            IO.File.WriteAllText(versionFile, "latest_version = " & served & vbLf)
            Dim messages = OpenHelpItem("About", Sub(f)
                                                     Dim about = DirectCast(f, EmbeddedFontTester.aboutForm)
                                                     Assert.Contains("Version 25.04", about.rtBoxAbout.Text)
                                                     Assert.Contains("25.04", about.rtBoxChangelog.Text)
                                                     about.btnCheckUpdate.PerformClick()
                                                     ' The button is enabled again once the check has
                                                     ' finished.
                                                     WaitFor(Function() about.btnCheckUpdate.Enabled)
                                                 End Sub)
            ' Assert.Single also requires exactly one message box per check.
            Assert.Equal(If(served = "26.1", "A new version is available! Would you like to download it now?",
                                             "You are currently using the latest version."), Assert.Single(messages))
        Next
    End Sub

    <Fact>
    Public Sub FirstPrintPostsItsFiguresOnce()
        UiThread.Run(Sub()
                         Dim form = UiThread.Restart(fresh:=True)
                         IO.File.Delete(logFile)
                         form.CmbPrinters.SelectedItem = "TM-T88V"
                         ' Two prints, but only the first may post its figures.
                         form.btnPrint.PerformClick()
                         form.btnPrint.PerformClick()
                         Assert.Equal("2", form.PrintTimes.Text)
                         WaitFor(Function() IO.File.Exists(logFile))
                         ' Extra time lets any second post arrive before the lines are counted, so
                         ' a single line really means one post.
                         UiThread.Pump(500)
                         Dim line = Assert.Single(IO.File.ReadAllLines(logFile))
                         Assert.Contains("printer=TM-T88V", line)
                         Assert.Contains("printTimes=1", line)
                         Assert.Contains("userID=" & form.userID.Text, line)
                         Assert.Contains("appVersion=25.04", line)
                     End Sub)
    End Sub

End Class
