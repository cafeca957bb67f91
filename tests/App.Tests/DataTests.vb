''' <summary>
''' Saving, loading and naming of data records go through the Save As, Save and Load dialogs while
''' the main window keeps its content and settings in TextBox1 and TextBox6. The one test starts
''' without a text.dat, so ReadTextDat returns an empty dictionary, and then saves two names. It
''' overwrites the first with Save and loads it back, checking that line breaks, a trailing empty
''' line and the settings lines survive the round trip.
''' </summary>
Public Class DataTests

    Private Shared Sub SaveAsName(name As String)
        UiThread.Run(Sub() UiThread.MainForm().btnSaveAs.PerformClick(),
                     dialog:=Sub(f)
                                 Dim save = DirectCast(f, ETF4RP.dataSave)
                                 ' An empty name makes dataSave show its warning and stay open, so
                                 ' the same dialog can take the real name next.
                                 save.txtDataName.Text = ""
                                 save.btnOK.PerformClick()
                                 save.txtDataName.Text = name
                                 save.btnOK.PerformClick()
                             End Sub)
    End Sub

    <Fact>
    Public Sub SaveAsSaveAndLoadKeepNamedRecords()
        ' Deleting the file first means the list shown in Load holds only the names this test
        ' saves.
        UiThread.Run(Sub() IO.File.Delete("text.dat"))
        UiThread.Run(Sub() UiThread.MainForm().TextBox1.Text = "first draft")
        SaveAsName("first")
        Assert.Contains(UiThread.Messages, Function(m) m.Contains("name"))

        UiThread.Run(Sub()
                         Dim form = UiThread.MainForm()
                         Assert.Equal("first", form.LabelCurrentData.Text)
                         form.TextBox1.Text = "first final" & vbCrLf & ""
                         form.TextBox6.Text = "FontB, Bold" & vbCrLf & "LS, 2"
                         form.btnSave.PerformClick()
                     End Sub)
        UiThread.Run(Sub() UiThread.MainForm().TextBox1.Text = "second")
        SaveAsName("second")

        UiThread.Run(Sub() UiThread.MainForm().btnLoad.PerformClick(),
                     dialog:=Sub(f)
                                 Dim load = DirectCast(f, ETF4RP.dataLoad)
                                 ' The names appear in the order they were first saved, even
                                 ' though "first" was written again later.
                                 Assert.Equal({"first", "second"}, load.lstData.Items.Cast(Of String)())
                                 load.lstData.SelectedItem = "first"
                                 load.btnOK.PerformClick()
                             End Sub)
        UiThread.Run(Sub()
                         Dim form = UiThread.MainForm()
                         Assert.Equal({"first final", ""}, form.TextBox1.Lines)
                         Assert.Equal({"FontB, Bold", "LS, 2"}, form.TextBox6.Lines)
                         Assert.Equal("first", form.LabelCurrentData.Text)
                     End Sub)
    End Sub

End Class
