''' <summary>
''' The line under the caret or mouse is tied to the settings windows, the status bar and the
''' highlight panels. FinishEditingAt sets the content and caret line before each check. The arrows
''' in the settings window step between lines by closing it and letting the main window reopen it
''' for the next line.
''' </summary>
Public Class LineTests

    <Fact>
    Public Sub StatusBarShowsTheCaretLine()
        UiThread.Run(Sub() Assert.Equal("Current line: 2", UiThread.FinishEditingAt({"one", "two", "three"}, 2).statusLabelCurrentline.Text))
    End Sub

    <Fact>
    Public Sub SettingsWindowOpensForTheClickedLineAndArrowsStep()
        Dim seen As New List(Of String)
        UiThread.Run(Sub()
                         Dim form = UiThread.FinishEditingAt({"one", "two", "three"}, 2)
                         form.TextBox6_MouseClick(form.TextBox6, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                         ' The arrows close the window and the main window's Timer2 opens the next one.
                         UiThread.Pump(500)
                     End Sub, dialog:=Sub(f)
                                          Dim settings = DirectCast(f, ETF4RP.SettingsForm)
                                          seen.Add(settings.LabelCurLineNumber.Text & ":" & settings.LabelCurLineText.Text)
                                          If seen.Count = 1 Then UiThread.Raise(settings.LabelArrowRight, "OnClick", EventArgs.Empty)
                                          If seen.Count = 2 Then UiThread.Raise(settings.LabelArrowLeft, "OnClick", EventArgs.Empty)
                                          If seen.Count = 3 Then settings.Close()
                                      End Sub)
        Assert.Equal({"2:two", "3:three", "2:two"}, seen)
    End Sub

    <Fact>
    Public Sub SpecialOptionsWindowOpensForAnEmptyLine()
        Dim number As String = Nothing
        UiThread.Run(Sub()
                         Dim form = UiThread.FinishEditingAt({"one", "", "three"}, 2)
                         form.PopSettingsWindow()
                     End Sub, dialog:=Sub(f)
                                          number = DirectCast(f, ETF4RP.SpecialOptionsForm).LabelCurLineNumber.Text
                                          f.Close()
                                      End Sub)
        Assert.Equal("2", number)
    End Sub

    <Fact>
    Public Sub HighlightAndNumberFollowTheLineUnderTheMouse()
        UiThread.Run(Sub()
                         Dim form = UiThread.FinishEditingAt({"one", "two", "three"}, 1)
                         Dim box = form.TextBox1
                         Dim lineTwo = box.GetPositionFromCharIndex(box.GetFirstCharIndexFromLine(1))
                         ' The point is 2 pixels inside the top-left of line two. The expected
                         ' panel top is that line's top in form coordinates plus the font height
                         ' minus 1, so the highlight sits just under the line. The number text is
                         ' padded to three characters.
                         ETF4RP.UpdateLinePosition(New Point(lineTwo.X + 2, lineTwo.Y + 2), form, box, form.linePanel, form.lineNumberPanel)
                         Assert.Equal("  2", ETF4RP.currentLineNumberText)
                         Assert.Equal(form.PointToClient(box.PointToScreen(lineTwo)).Y + box.Font.Height - 1, form.linePanel.Top)
                         Assert.True(form.lineNumberPanel.Visible)
                     End Sub)
    End Sub

End Class
