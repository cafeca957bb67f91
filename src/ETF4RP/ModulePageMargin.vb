Namespace ETF4RP
Public Module ModulePageMargin
    ''' <summary>
    ''' Margin limits are in millimetres.
    ''' </summary>
    Public Const TopMin As Integer = 11
    Public Const TopMax As Integer = 240
    ''' <summary>
    ''' BottomMin is 0, so a zero bottom margin passes while the top margin must be at least 11.
    ''' </summary>
    Public Const BottomMin As Integer = 0
    Public Const BottomMax As Integer = 240
    ''' <summary>
    ''' Only an upper bound exists for the left margin; there is no LeftMin.
    ''' </summary>
    Public Const LeftMax As Integer = 60

    Public Sub ValidateTopMargin(tb As TextBox)
        ' For example, "12.5" is kept as typed, while "5" becomes "11" and "300" becomes "240".
        ValidateMargin(tb, TopMin, TopMax, "Top")
    End Sub

    Public Sub ValidateBottomMargin(tb As TextBox)
        ValidateMargin(tb, BottomMin, BottomMax, "Bottom")
    End Sub

    ''' <summary>
    ''' Left may be left blank and has no lower bound. Non-numbers and values above LeftMax reset to
    ''' 0.
    ''' </summary>
    Public Sub ValidateLeftMargin(tb As TextBox)
        Dim value = tb.Text.Trim()
        If Not String.IsNullOrEmpty(value) Then
            Dim parsed As Integer = 0
            ' Integer.TryParse rejects decimals such as "5.5" and resets them to 0, unlike top and
            ' bottom, which accept fractional values. Negative integers pass unchanged.
            If Not Integer.TryParse(value, parsed) Then
                HandleValidation(tb, 0, "Please enter a number or leave it blank", "Invalid Input", MessageBoxIcon.Exclamation)
            ElseIf CInt(value) > LeftMax Then
                HandleValidation(tb, 0, $"Value cannot exceed {LeftMax}", "Out of Range", MessageBoxIcon.Exclamation)
            End If
        End If
    End Sub

    Private Sub ValidateMargin(tb As TextBox, min As Integer, max As Integer, context As String)
        Dim value = tb.Text.Trim()
        ' Any context other than "Top", such as "Bottom", gets the "printer spec" wording.
        Dim limitText As String = If(context = "Top", "physical limitation", "printer spec")

        ' A blank top or bottom margin is replaced with its minimum instead of being left empty.
        If String.IsNullOrEmpty(value) Then
            HandleValidation(tb, min, $"Reset to minimum {min}mm", "Input Required", MessageBoxIcon.Information)
        ElseIf Not Double.TryParse(value, New Double()) Then
            HandleValidation(tb, min, "Numbers only", "Invalid Input", MessageBoxIcon.Exclamation)
        Else
            Dim numValue As Double = CDbl(value)
            ' Out-of-range values are clamped to the nearest limit.
            If numValue < min Then
                HandleValidation(tb, min, $"Minimum {min}mm ({limitText})", "Out of Range", MessageBoxIcon.Exclamation)
            ElseIf numValue > max Then
                HandleValidation(tb, max, $"Maximum {max}mm ({limitText})", "Out of Range", MessageBoxIcon.Exclamation)
            End If
        End If
    End Sub

    Private Sub HandleValidation(tb As TextBox, newVal As Integer, msg As String, title As String, icon As MessageBoxIcon)
        ' The text is reset before the message is shown.
        tb.Text = newVal.ToString()
        ' The dialog is owned by the form that contains the text box.
        MessageBox.Show(tb.Parent.FindForm(), msg, title, MessageBoxButtons.OK, icon)
    End Sub
End Module
End Namespace
