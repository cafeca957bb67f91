Imports System.Drawing.Drawing2D
Imports System.Net.NetworkInformation

Namespace ETF4RP
Public Module CommonFunctions
    ''' <summary>
    ''' Moves each channel toward 255 by the clamped factor, and the result is always opaque.
    ''' Example: (100, 0, 200) at 0.5 gives (178, 128, 228), because CInt rounds halves to even.
    ''' </summary>
    Public Function BlendWithWhite(ByVal baseColor As Color, ByVal blendFactor As Single) As Color
        ' Ensure the blend factor is between 0 and 1
        blendFactor = Math.Max(0, Math.Min(1, blendFactor))

        ' Calculate the blended color components
        Dim blendedR As Integer = CInt(baseColor.R * (1 - blendFactor) + 255 * blendFactor)
        Dim blendedG As Integer = CInt(baseColor.G * (1 - blendFactor) + 255 * blendFactor)
        Dim blendedB As Integer = CInt(baseColor.B * (1 - blendFactor) + 255 * blendFactor)

        ' Ensure the color components are within the valid range (0 to 255)
        blendedR = Math.Min(255, Math.Max(0, blendedR))
        blendedG = Math.Min(255, Math.Max(0, blendedG))
        blendedB = Math.Min(255, Math.Max(0, blendedB))

        ' Create and return the blended color
        Return Color.FromArgb(blendedR, blendedG, blendedB)
    End Function


    ''' <summary>
    ''' Returns six characters, each a digit or an uppercase letter with even odds. Each call makes
    ''' a new Random seeded from the clock, so calls in quick succession can return the same string.
    ''' </summary>
    Public Function GenerateRandomString() As String
        Dim random As New Random()
        Dim stringBuilder As New System.Text.StringBuilder()

        For i As Integer = 0 To 5
            ' Decide whether to generate a letter or a number
            If random.Next(2) = 0 Then
                ' Generate a random number (0 to 9)
                stringBuilder.Append(ChrW(random.Next(48, 58)))
            Else
                ' Generate a random uppercase letter (A to Z)
                ' Use ChrW for Unicode characters
                stringBuilder.Append(ChrW(random.Next(65, 91)))
            End If
        Next

        Return stringBuilder.ToString()
    End Function


#Region "translucent button on the left of cmdSpecialOption"


    ''' <summary>
    ''' The 12 × 12 bitmap starts fully transparent, so only the triangle shows. Its colour is read
    ''' from SystemColors.ControlText once, at creation.
    ''' </summary>
    Function CreateSolidArrow() As Bitmap
        Dim size As Integer = 12
        Dim arrowBitmap As New Bitmap(size, size)

        Using g As Graphics = Graphics.FromImage(arrowBitmap)
            g.SmoothingMode = SmoothingMode.AntiAlias

            Dim points() As PointF = {
                New PointF(size * 0.3F, size * 0.2F), ' Top point (narrower)
                New PointF(size * 0.3F, size * 0.8F), ' Bottom point (narrower)
                New PointF(size * 0.7F, size * 0.5F)  ' Right point (middle of the square's right side)
            }

            Using brush As New SolidBrush(SystemColors.ControlText)
                g.FillPolygon(brush, points)
            End Using
        End Using

        Return arrowBitmap
    End Function

#End Region

    ''' <summary>
    ''' Returns a 1-based line number from a split on Environment.NewLine, so a wrapped line counts
    ''' as one. Every line is counted with a separator, so a caret at the very end still maps to the
    ''' last line. Example: in "ab" &amp; CRLF &amp; "cd", position 4 returns 2.
    ''' </summary>
    Function GetCursorLineInTextBox(ByVal textBox As TextBox) As Integer
        ' Get the position of the cursor
        Dim cursorPosition As Integer = textBox.SelectionStart

        ' Split the text into lines
        Dim lines() As String = textBox.Text.Split(New String() {Environment.NewLine}, StringSplitOptions.None)

        ' Find the line with the cursor
        Dim totalLength As Integer = 0
        Dim currentLine As Integer = 0

        For Each line In lines
            totalLength += line.Length + Environment.NewLine.Length
            If cursorPosition < totalLength Then
                Return currentLine + 1
            End If
            currentLine += 1
        Next

        ' If cursor is at the end of the text
        Return currentLine
    End Function

    ''' <summary>
    ''' Sends one ping with the default timeout on the calling thread. Any failure status or
    ''' exception returns False, so a network that blocks ICMP reports no network.
    ''' </summary>
    Function IsNetworkAvailable() As Boolean
        Try
            ' Attempt a ping to a reliable host, named by the PingHost setting in App.config
            Dim ping As New Ping()
            Dim pingReply As PingReply = ping.Send(System.Configuration.ConfigurationManager.AppSettings("PingHost"))

            Return pingReply.Status = System.Net.NetworkInformation.IPStatus.Success ' Return true if ping is successful
        Catch ex As Exception
            Return False ' Return false if any exception occurs
        End Try
    End Function

    ''' <summary>
    ''' Splits on CR LF or LF and drops empty lines. Each line may measure up to 80 units, with Han
    ''' characters counting 2: "abc" plus two Han characters measures 7.
    ''' </summary>
    Function IsLineLengthValid(inputText As String) As Boolean
        Dim lines() As String = inputText.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        For Each currentLine As String In lines
            Dim lineLength As Integer = CalculateLineLength(currentLine)
            If lineLength > 80 Then
                Return False ' Line length exceeds limit, return false
            End If
        Next
        Return True ' All lines are within the limit
    End Function

    Function CalculateLineLength(line As String) As Integer
        Dim length As Integer = 0
        For Each c As Char In line
            If IsChinese(c) Then
                length += 2 ' Assign 2 for Chinese characters
            Else
                length += 1 ' Assign 1 for other characters
            End If
        Next
        Return length
    End Function

    ''' <summary>
    ''' A Char is one UTF-16 unit, so AscW never exceeds &amp;HFFFF and the &amp;H20000 ranges never
    ''' match here. Characters from those ranges arrive as two surrogate units that count 1 each, 2
    ''' in total.
    ''' </summary>
    Private Function IsChinese(c As Char) As Boolean
        ' Han script ranges (CJK Unified Ideographs and Extensions A-D)
        Select Case AscW(c)
            Case &H4E00 To &H9FFF
                Return True
            Case &H3400 To &H4DBF
                Return True
            Case &H20000 To &H2A6DF
                Return True
            Case &H2A700 To &H2B73F
                Return True
            Case &H2B740 To &H2B81F
                Return True
            Case Else
                Return False
        End Select
    End Function

End Module
End Namespace
