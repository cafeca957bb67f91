Namespace ETF4RP
Public Class dataLoad

    ''' <summary>
    ''' The default instance is shown again and again, so the names are read from text.dat each
    ''' time it becomes visible.
    ''' </summary>
    Private Sub dataLoad_VisibleChanged(sender As Object, e As EventArgs) Handles MyBase.VisibleChanged
        If Not Me.Visible Then Exit Sub
        lstData.Items.Clear()
        lstData.Items.AddRange(ReadTextDat("text.dat").Keys.ToArray())
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click, lstData.DoubleClick
        If lstData.SelectedItem Is Nothing Then Exit Sub
        Dim dataName As String = lstData.SelectedItem.ToString()
        Dim record As String() = ReadTextDat("text.dat")(dataName)

        ' Content first: TextBox1_TextChanged rewrites TextBox6's lines, so the settings go in
        ' after it.
        Form1.TextBox1.Text = record(0)
        Form1.TextBox6.Text = record(1)
        Form1.LabelCurrentData.Text = dataName
        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Returns the records of fileName as name -> {content, settings}; none when there is no file.
    ''' </summary>
    Public Shared Function ReadTextDat(fileName As String) As Dictionary(Of String, String())
        If Not IO.File.Exists(fileName) Then Return New Dictionary(Of String, String())

        Dim serializer As New System.Runtime.Serialization.DataContractSerializer(GetType(Dictionary(Of String, String())))
        Using fs As New System.IO.FileStream(fileName, System.IO.FileMode.Open)
            Return DirectCast(serializer.ReadObject(fs), Dictionary(Of String, String()))
        End Using
    End Function

End Class
End Namespace
