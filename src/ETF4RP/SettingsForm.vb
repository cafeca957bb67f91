' Lets the user choose the font family and weight for one line. It shows that line's text from
' Form1.TextBox1 and reads its setting from the same line of Form1.TextBox6, which holds either
' "default" or "family, weight". OK writes the choice back to TextBox6. The arrow labels move to a
' neighbouring line by passing its number through Form1.SettingLineChangeTo, which Load reads and
' then clears.
Namespace ETF4RP
Public Class SettingsForm
    ''' <summary>
    ''' Copy of TextBox6's lines taken when this form instance is created; the OK handler's else
    ''' branch edits and writes back this array, and the right arrow uses its length as the last
    ''' line number.
    ''' </summary>
    Dim allLines() As String = Form1.TextBox6.Lines
    ''' <summary>
    ''' 1-based line number, so the line arrays are indexed at textBox1LineNumber - 1.
    ''' </summary>
    Dim textBox1LineNumber As Integer
    Dim textBox1LineText, textBox6LineText As String
    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        ' A choice that equals Form1's current family and weight is stored as "default" instead of
        ' explicit values.
        If ComboBox2.Text = Form1.CmbFontFamily.Text AndAlso ComboBox3.Text = Form1.CmdFontWeight.Text Then
            Dim lines As String() = Form1.TextBox6.Lines
            If textBox1LineNumber >= 0 AndAlso textBox1LineNumber <= lines.Length Then
                lines(textBox1LineNumber - 1) = "default"
                Form1.TextBox6.Lines = lines
            End If
        Else
            If textBox1LineNumber >= 0 AndAlso textBox1LineNumber <= allLines.Length Then
                ' Stored as "family, weight", for example "FontB, Bold", which is the format Load
                ' splits on the comma.
                allLines(textBox1LineNumber - 1) = ComboBox2.Text & ", " & ComboBox3.Text
                Form1.TextBox6.Lines = allLines
            End If
        End If
        Close()
    End Sub

    Private Sub SettingsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.KeyPreview = True
        If Application.OpenForms.OfType(Of Form1).Any() Then
            Me.Icon = Application.OpenForms.OfType(Of Form1).First().Icon
        End If
        ' Timer2 stays off while this form is open; only the arrow handlers turn it back on.
        Form1.Timer2.Enabled = False
        PanelTop.Width = Me.Width
        LabelArrowRight.Left = Me.ClientSize.Width - LabelArrowRight.Width - 5

        ' A number left by an arrow click takes priority over the status label's current line.
        If Form1.SettingLineChangeTo.Text <> "" Then
            textBox1LineNumber = Integer.Parse(Form1.SettingLineChangeTo.Text)
        Else
            ' Takes the text after the first ": ", so "…: 12" gives 12 through implicit
            ' conversion.
            textBox1LineNumber = Form1.statusLabelCurrentline.Text.Substring(Form1.statusLabelCurrentline.Text.IndexOf(": ") + 2)
        End If
        textBox1LineText = Form1.TextBox1.Lines(textBox1LineNumber - 1)
        textBox6LineText = Form1.TextBox6.Lines(textBox1LineNumber - 1)

        LabelCurLineText.Text = textBox1LineText
        LabelCurLineNumber.Text = textBox1LineNumber

        ComboBox2.Items.AddRange(Form1.CmbFontFamily.Items.Cast(Of Object)().ToArray())
        ComboBox3.Items.AddRange(Form1.CmdFontWeight.Items.Cast(Of Object)().ToArray())

        If textBox6LineText = "default" Then
            ComboBox2.Text = Form1.CmbFontFamily.Text
            ComboBox3.Text = Form1.CmdFontWeight.Text
        Else ' parse font setting values
            ' Only fields 0 and 1 are read. Each combo gets the first listed name that its trimmed
            ' field contains, and stays unchanged if none matches.
            Dim settingValues As String() = textBox6LineText.Split(",")
            Dim fontFamily As String = settingValues(0).Trim
            Dim fontWeight As String = settingValues(1).Trim

            If fontFamily.Contains("FontA") Then
                ComboBox2.Text = "FontA"
            ElseIf fontFamily.Contains("FontB") Then
                ComboBox2.Text = "FontB"
            End If

            If fontWeight.Contains("Normal") Then
                ComboBox3.Text = "Normal"
            ElseIf fontWeight.Contains("Bold") Then
                ComboBox3.Text = "Bold"
            ElseIf fontWeight.Contains("Narrow") Then
                ComboBox3.Text = "Narrow"
            ElseIf fontWeight.Contains("Wide") Then
                ComboBox3.Text = "Wide"
            ElseIf fontWeight.Contains("DoubleSize") Then
                ComboBox3.Text = "DoubleSize"
            End If
        End If
        ' Cleared so that the next open without an arrow click falls back to the status label.
        Form1.SettingLineChangeTo.Text = ""
    End Sub
    Private Sub SettingsForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    Private Sub LabelArrowLeft_Click(sender As Object, e As EventArgs) Handles LabelArrowLeft.Click
        If textBox1LineNumber > 1 Then
            Form1.Timer2.Enabled = True
            Me.Close()
            Form1.SettingLineChangeTo.Text = (textBox1LineNumber - 1).ToString
        Else
            LabelArrowLeft.Enabled = False
        End If
    End Sub

    Private Sub LabelArrowRight_Click(sender As Object, e As EventArgs) Handles LabelArrowRight.Click
        If textBox1LineNumber < allLines.Length Then
            Form1.Timer2.Enabled = True
            Me.Close()
            Form1.SettingLineChangeTo.Text = (textBox1LineNumber + 1).ToString
        Else
            ' The last line has no next line, so the arrow is disabled.
            LabelArrowRight.Enabled = False
        End If
    End Sub
End Class
End Namespace
