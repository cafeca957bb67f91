Public Class EditTests

    ''' <summary>
    ''' Types text at the end of the content box, as a keyboard does.
    ''' </summary>
    Private Shared Sub Type(box As TextBox, text As String)
        box.SelectionStart = box.TextLength
        box.SelectedText = text
    End Sub

    Private Shared Function PressKey(box As TextBox, key As Char) As KeyPressEventArgs
        Dim e As New KeyPressEventArgs(key)
        UiThread.Raise(box, "OnKeyPress", e)
        Return e
    End Function

    <Fact>
    Public Sub ContentLinesAreLimitedTo80Columns()
        UiThread.Run(Sub()
                         Dim form = UiThread.Restart(fresh:=True)
                         form.TextBox1.Text = ""
                         Type(form.TextBox1, New String("a"c, 80))
                         Assert.Empty(UiThread.Messages)
                         ' The refused edit is undone (Mono's TextBox undoes the whole typing run).
                         Type(form.TextBox1, "b")
                         Assert.DoesNotContain("b", form.TextBox1.Text)
                         Assert.Contains("Line length cannot exceed 80 characters", UiThread.Messages.Single())

                         ' Han characters count two columns each.
                         form.TextBox1.Text = New String("字"c, 40)
                         Assert.Single(UiThread.Messages)
                         Type(form.TextBox1, "c")
                         Assert.DoesNotContain("c", form.TextBox1.Text)

                         ' Several short lines, over 80 in all, are kept.
                         form.TextBox1.Text = ""
                         For Each line In {New String("x"c, 70), New String("y"c, 60), New String("z"c, 50)}
                             Type(form.TextBox1, line)
                             Assert.True(PressKey(form.TextBox1, ChrW(Keys.Return)).Handled)
                         Next
                         Assert.Equal({New String("x"c, 70), New String("y"c, 60), New String("z"c, 50), ""}, form.TextBox1.Lines)
                         Assert.Equal(2, UiThread.Messages.Count)
                     End Sub)
    End Sub

    <Fact>
    Public Sub SettingsKeepOneLinePerContentLine()
        UiThread.Run(Sub()
                         Dim form = UiThread.Restart(fresh:=True)
                         Type(form.TextBox1, vbCrLf & "third")
                         Assert.Equal({"FontA, Wide", "FontB, Normal", "default"}, form.TextBox6.Lines)
                         form.TextBox1.Select(0, form.TextBox1.GetFirstCharIndexFromLine(1))
                         form.TextBox1.SelectedText = ""
                         Assert.Equal({"FontB, Normal", "default"}, form.TextBox6.Lines)

                         ' Settings are chosen in the dialogs: a key typed into the settings box does nothing.
                         Assert.True(PressKey(form.TextBox6, "x"c).Handled)
                     End Sub)
    End Sub

End Class
