''' <summary>
''' A fresh start, with no settings.dat, fills the content and settings boxes, the margins and the
''' line spacing with their defaults. After the left margin and both boxes are edited, restarting
''' without fresh closes the window, which saves the settings, and the new window must show the same
''' edits, so one test covers both saving and loading.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartLoadsDefaultsAndClosingSavesSettings()
        UiThread.Run(Sub()
                         Dim form = UiThread.Restart(fresh:=True)
                         Assert.Equal({"FontA, Wide", "FontB, Normal"}, form.TextBox6.Lines)
                         Assert.Equal("test Store Name", form.TextBox1.Lines(0))
                         Assert.Equal({"11", "0", "5"}, {form.tbMarginTop.Text, form.tbMarginBottom.Text, form.tbMarginLeft.Text})
                         Assert.Equal("1", form.CmbLineSpacing.Text)

                         form.tbMarginLeft.Text = "7"
                         form.TextBox1.Lines = {"one", "two", "three"}
                         form.TextBox6.Lines = {"FontA, Wide", "default", "FontB, Bold"}
                         form = UiThread.Restart(fresh:=False)
                         Assert.Equal("7", form.tbMarginLeft.Text)
                         Assert.Equal({"one", "two", "three"}, form.TextBox1.Lines)
                         Assert.Equal({"FontA, Wide", "default", "FontB, Bold"}, form.TextBox6.Lines)
                     End Sub)
    End Sub

End Class
