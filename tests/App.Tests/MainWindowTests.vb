''' <summary>
''' The main window's own controls are tested here: the timed undo history, New, the lock that lets
''' only one of the two boxes be edited, the reset link, the margin boxes, and the shared scrolling
''' of the two boxes. Each test restarts the form fresh. The tests use Pump to let timers fire, and
''' they read shown warnings from UiThread.Messages.
''' </summary>
Public Class MainWindowTests

    <Fact>
    Public Sub HistoryUndoesAndRedoesTypingPausesAndKeepsFifty()
        UiThread.Run(Sub()
                         Dim form = UiThread.Restart(fresh:=True)
                         Dim loaded = form.TextBox1.Text
                         form.TextBox1.Text = "one"
                         ' Waiting 1200 ms, longer than the 1000 ms history interval restored
                         ' below, lets a snapshot be taken after each edit.
                         UiThread.Pump(1200)
                         form.TextBox1.Text = "two"
                         UiThread.Pump(1200)
                         Assert.Equal("History: 2/50", form.statusLabelHistoryCount.Text)
                         form.btnUndo.PerformClick()
                         Assert.Equal("one", form.TextBox1.Text)
                         form.btnUndo.PerformClick()
                         ' Two undos step back past "one" to the text the fresh form loaded.
                         Assert.Equal(loaded, form.TextBox1.Text)
                         form.btnRedo.PerformClick()
                         form.btnRedo.PerformClick()
                         Assert.Equal("two", form.TextBox1.Text)
                         ' Redo is disabled once the newest snapshot is shown again.
                         Assert.False(form.btnRedo.Enabled)

                         ' A 10 ms interval with 40 ms pauses gives each of the 55 edits its own
                         ' snapshot quickly. The label is expected to stay within the cap of 50
                         ' and read 49/50.
                         form.historyTimer.Interval = 10
                         For i As Integer = 1 To 55
                             form.TextBox1.Text = "edit " & i
                             UiThread.Pump(40)
                         Next
                         Assert.Equal("History: 49/50", form.statusLabelHistoryCount.Text)
                         form.historyTimer.Interval = 1000
                     End Sub)
    End Sub

    <Fact>
    Public Sub NewClearsBothBoxesAndTheCurrentName()
        UiThread.Run(Sub()
                         Dim form = UiThread.Restart(fresh:=True)
                         form.LabelCurrentData.Text = "shop"
                         form.btnNew.PerformClick()
                         ' Joining the three texts gives an empty string only when the content
                         ' box, the settings box and the data name are all empty.
                         Assert.Equal("", form.TextBox1.Text & form.TextBox6.Text & form.LabelCurrentData.Text)
                         Assert.False(form.btnRedo.Enabled)
                     End Sub, answer:=DialogResult.Yes)
    End Sub

    <Fact>
    Public Sub OnlyOneBoxIsWritableAndTheSettingsBoxWarnsWhileEditing()
        UiThread.Run(Sub()
                         Dim form = UiThread.Restart(fresh:=True)
                         ' While the content is being edited, clicking the settings box only
                         ' warns. TextBox1 stays writable and TextBox6 stays read-only.
                         form.TextBox6_MouseClick(form.TextBox6, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                         Assert.StartsWith("Only when you finish editing", UiThread.Messages.Single())
                         Assert.Equal({False, True}, {form.TextBox1.ReadOnly, form.TextBox6.ReadOnly})
                         ' Each click on the editing link swaps which box is read-only, and a
                         ' second click restores the first state.
                         UiThread.Raise(form.LinkLabelEditing, "OnClick", EventArgs.Empty)
                         Assert.Equal({True, False}, {form.TextBox1.ReadOnly, form.TextBox6.ReadOnly})
                         UiThread.Raise(form.LinkLabelEditing, "OnClick", EventArgs.Empty)
                         Assert.Equal({False, True}, {form.TextBox1.ReadOnly, form.TextBox6.ReadOnly})
                     End Sub)
    End Sub

    <Fact>
    Public Sub ResetLinkSetsEverySettingsLineToDefault()
        UiThread.Run(Sub()
                         Dim form = UiThread.Restart(fresh:=True)
                         ' The reset question is answered Yes, and the two settings lines of the
                         ' fresh form both become default.
                         UiThread.Raise(form.LinkLabelReset, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(form.LinkLabelReset.Links(0)))
                         Assert.Equal({"default", "default"}, form.TextBox6.Lines)
                     End Sub, answer:=DialogResult.Yes)
    End Sub

    <Fact>
    Public Sub MarginsOutsideTheirLimitsAreReset()
        UiThread.Run(Sub()
                         Dim form = UiThread.Restart(fresh:=True)
                         ' Top and bottom are checked only after a pause, so 300 and "x" stay in
                         ' place until the 1500 ms pump. Top is then clamped to its 240 mm maximum
                         ' and bottom falls back to 0.
                         form.tbMarginTop.Text = "300"
                         form.tbMarginBottom.Text = "x"
                         Assert.Equal("300", form.tbMarginTop.Text)
                         UiThread.Pump(1500)
                         Assert.Equal({"240", "0"}, {form.tbMarginTop.Text, form.tbMarginBottom.Text})
                         ' An emptied top margin is reset to the 11 mm minimum, not to zero.
                         form.tbMarginTop.Text = ""
                         UiThread.Pump(1500)
                         Assert.Equal("11", form.tbMarginTop.Text)

                         ' The left margin is checked at once: 61 is over its limit of 60 and
                         ' becomes 0 with no wait.
                         form.tbMarginLeft.Text = "61"
                         Assert.Equal("0", form.tbMarginLeft.Text)
                         ' The messages are sorted so the test does not depend on the order the
                         ' checks ran in.
                         Assert.Equal({"Maximum 240mm (physical limitation)", "Numbers only", "Reset to minimum 11mm", "Value cannot exceed 60"},
                                      UiThread.Messages.OrderBy(Function(m) m))
                     End Sub)
    End Sub

    <Fact>
    Public Sub BoxesScrollTogetherShowScrollBarsAndMarginTips()
        UiThread.Run(Sub()
                         Dim form = UiThread.Restart(fresh:=True)
                         form.TextBox1.Lines = Enumerable.Range(1, 100).Select(Function(n) "line " & n).ToArray()
                         UiThread.Pump(100)
                         ' A hundred lines overflow the box, so it gains a vertical scroll bar.
                         Assert.Equal(ScrollBars.Vertical, form.TextBox1.ScrollBars)

                         ' Typing past the bottom scrolls the content box; the settings box follows.
                         form.TextBox1.SelectionStart = form.TextBox1.TextLength
                         form.TextBox1.ScrollToCaret()
                         ' SyncScroll is called directly to copy the content box's scroll position
                         ' to the settings box, and the next asserts compare the two.
                         ETF4RP.SyncScroll(form.TextBox1, EventArgs.Empty, form, form.TextBox1, form.TextBox6, form.linePanel, form.lineNumberPanel)
                         Assert.InRange(ETF4RP.GetVScrollPos(form.TextBox1), 1, Integer.MaxValue)
                         Assert.Equal(ETF4RP.GetVScrollPos(form.TextBox1), ETF4RP.GetVScrollPos(form.TextBox6))

                         ' Hovering a margin box shows its name in labelMarginTooltip, and leaving
                         ' hides it again.
                         UiThread.Raise(form.tbMarginBottom, "OnMouseEnter", EventArgs.Empty)
                         Assert.Equal("Bottom", form.labelMarginTooltip.Text)
                         Assert.True(form.labelMarginTooltip.Visible)
                         UiThread.Raise(form.tbMarginBottom, "OnMouseLeave", EventArgs.Empty)
                         Assert.False(form.labelMarginTooltip.Visible)
                     End Sub)
    End Sub

End Class
