Namespace ETF4RP
Public Class dataSave

    ''' <summary>
    ''' An empty name is refused and the dialog stays open. Otherwise the main window's content
    ''' and settings are saved under the name, which becomes the current data name.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim dataName As String = txtDataName.Text.Trim()
        If String.IsNullOrEmpty(dataName) Then
            MessageBox.Show(Me, "Please enter a name for the data.", "Save As", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        SaveTextBox1And6ToTextDat(Form1.TextBox1.Text, Form1.TextBox6.Text, "text.dat", dataName)
        Form1.LabelCurrentData.Text = dataName
        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Adds the record named dataName, or replaces the one of that name; the other records stay.
    ''' The file holds every record as name -> {content, settings}, written with
    ''' DataContractSerializer like settings.dat.
    ''' </summary>
    Public Sub SaveTextBox1And6ToTextDat(content As String, settings As String, fileName As String, dataName As String)
        Dim records As Dictionary(Of String, String()) = dataLoad.ReadTextDat(fileName)
        records(dataName) = {content, settings}

        Dim serializer As New System.Runtime.Serialization.DataContractSerializer(GetType(Dictionary(Of String, String())))
        Try
            Using fs As New System.IO.FileStream(fileName, System.IO.FileMode.Create)
                serializer.WriteObject(fs, records)
            End Using
        Catch ex As Exception
            MessageBox.Show($"Error saving data: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
End Namespace
