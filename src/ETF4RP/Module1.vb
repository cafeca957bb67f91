Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Net.NetworkInformation
Imports System.Runtime.InteropServices
Imports ESCPOS_NET
Imports ESCPOS_NET.Emitters


Namespace ETF4RP
Public Module Module1


#Region "Variables and Structures"

    ''' <summary>
    ''' Field order and types follow the Win32 DOC_INFO_1 layout that StartDocPrinter reads at level
    ''' 1, so reordering the fields breaks the call. LPWStr matches the Unicode entry points that
    ''' Declare Auto binds to.
    ''' </summary>
    Private Structure DOCINFO
        <MarshalAs(UnmanagedType.LPWStr)> Public pDocName As String
        <MarshalAs(UnmanagedType.LPWStr)> Public pOutputFile As String
        <MarshalAs(UnmanagedType.LPWStr)> Public pDataType As String
    End Structure

#End Region

    Private Declare Auto Function OpenPrinter Lib "winspool.drv" (
        ByVal printerName As String, ByRef hPrinter As IntPtr, ByVal pd As IntPtr) As Boolean
    Private Declare Auto Function ClosePrinter Lib "winspool.drv" (
        ByVal hPrinter As IntPtr) As Boolean
    Private Declare Auto Function StartDocPrinter Lib "winspool.drv" (
        ByVal hPrinter As IntPtr, ByVal level As Integer, ByRef pDocInfo As DOCINFO) As Boolean
    Private Declare Auto Function EndDocPrinter Lib "winspool.drv" (
        ByVal hPrinter As IntPtr) As Boolean
    Private Declare Auto Function StartPagePrinter Lib "winspool.drv" (
        ByVal hPrinter As IntPtr) As Boolean
    Private Declare Auto Function EndPagePrinter Lib "winspool.drv" (
        ByVal hPrinter As IntPtr) As Boolean
    Private Declare Auto Function WritePrinter Lib "winspool.drv" (
        ByVal hPrinter As IntPtr, ByVal pBytes As IntPtr, ByVal dwCount As Integer, ByRef dwWritten As Integer) As Boolean

    ''' <summary>
    ''' OpenPrinter fills this shared handle in TestButtonClick, and SendCommand callers such as
    ''' PrintBarcode and SetLineSpacing read it from here. Those callers only work between
    ''' OpenPrinter and the end of the job.
    ''' </summary>
    Dim hPrinter As IntPtr = IntPtr.Zero


    ''' <summary>
    ''' WritePrinter takes a raw pointer, so the bytes are copied into unmanaged memory for the call
    ''' and freed straight after it.
    ''' </summary>
    Private Sub SendCommand(ByVal hPrinter As IntPtr, ByVal command As Byte())
        Dim pCommand As IntPtr = Marshal.AllocHGlobal(command.Length)
        Marshal.Copy(command, 0, pCommand, command.Length)
        Dim bytesWritten As Integer = 0
        WritePrinter(hPrinter, pCommand, command.Length, bytesWritten)
        Marshal.FreeHGlobal(pCommand)
    End Sub

    ''' <summary>
    ''' Converts millimetres to ESC J feeds at 400 units per inch. Text that does not parse yields a
    ''' single line feed, and a result of zero or less yields no bytes. Example: 50 mm with no
    ''' adjustment gives 787 units, sent as 255, 255, 255 and 22.
    ''' </summary>
    Private Function SetMargin(ByVal textBox As TextBox, ByVal marginAdjustment As Double) As Byte()
        Dim byteList As New List(Of Byte)

        Dim marginValue As Double
        If Double.TryParse(textBox.Text, marginValue) Then
            Dim margin = Math.Max(marginValue - marginAdjustment, 0)

            If margin > 0 Then
                ' Convert margin in mm to dots (adjust scaling factor as per printer specifications)
                Dim marginPoints As Integer = CInt(margin / 25.4 * 400)

                ' Ensure marginPoints is within the valid range
                marginPoints = Math.Max(0, Math.Min(marginPoints, 65535))

                ' Feed paper: ESC J n
                ' n is in defined units, emitted in 255 increments
                While marginPoints > 0
                    Dim emitCount As Integer = Math.Min(255, marginPoints)
                    byteList.AddRange({27, 74, CByte(emitCount)})
                    marginPoints -= emitCount
                End While
            End If
        Else
            byteList.Add(10)
        End If

        Return byteList.ToArray()
    End Function

    Private Function SetMarginTop(ByVal textBox As TextBox) As Byte()
        ' The top margin is reduced by 11 mm first, so 11 or less feeds nothing. 20 mm becomes 9
        ' mm, which is sent as ESC J 142.
        Return SetMargin(textBox, 11)
    End Function

    Private Function SetMarginBottom(ByVal textBox As TextBox) As Byte()
        Return SetMargin(textBox, 0)
    End Function

    ''' <summary>
    ''' Builds ESC $ nL nH, an absolute horizontal position at 180 units per inch, low byte first.
    ''' Example: 10 mm gives 71, sent as 71, 0. Text that does not parse shows a message and returns
    ''' no bytes. This runs for every FontA or FontB row, so the message repeats once per such row.
    ''' </summary>
    Private Function SetMarginLeft() As Byte()
        Dim numResult As Byte()
        Try
            Dim margin = Double.Parse(Form1.tbMarginLeft.Text)
            Dim marginPoints As Integer = CInt(margin / 25.4 * 180)
            Dim byte1 As Byte = CByte(marginPoints And 255)
            Dim byte2 As Byte = CByte((marginPoints >> 8) And 255)

            numResult = {&H1B, &H24, byte1, byte2}

        Catch ex As Exception
            MessageBox.Show("Please enter a valid number.")
            numResult = New Byte() {}
        End Try

        Return numResult
    End Function

    ''' <summary>
    ''' Rewrites TextBox1 in place. After TrimEnd, any trailing characters below code 32 that remain
    ''' are also removed. This runs before printing, so the text that prints is the trimmed text the
    ''' user then sees.
    ''' </summary>
    Private Sub RemoveTrailingCharacters()
        Dim lines As String() = Form1.TextBox1.Lines

        Dim trimmedLines(lines.Length - 1) As String

        ' Trim trailing characters from each line
        For i As Integer = 0 To lines.Length - 1
            Dim trimmedLine As String = lines(i).TrimEnd()

            Dim sb As New System.Text.StringBuilder(trimmedLine)
            For j = sb.Length - 1 To 0 Step -1
                If Asc(sb(j)) >= 32 Then
                    Exit For
                End If
                sb.Remove(j, 1)
            Next

            trimmedLines(i) = sb.ToString()
        Next

        ' Joined with CR LF as the Lines setter does on Windows; Mono's Lines setter drops a last
        ' empty line, and with it that line's setting row.
        Form1.TextBox1.Text = String.Join(vbCrLf, trimmedLines)
    End Sub

    ''' <summary>
    ''' This form of GS k ends its data at the appended zero byte, so barcodeData must not contain
    ''' one. The module handle must already be open.
    ''' </summary>
    Private Sub PrintBarcode(ByVal barcodeData As String)
        ' Barcode type (e.g., CODE39)
        ' https://reference.epson-biz.com/modules/ref_escpos/index.php?content_id=232
        Dim barcodeType As Byte = 4 ' CODE39

        ' Epson ESC/POS command for printing barcode (GS k m d1...dk NUL)
        Dim barcodeCommand As Byte() = {&H1D, &H6B, barcodeType}

        ' Concatenating arrays using LINQ Concat method
        barcodeCommand = barcodeCommand.Concat(System.Text.Encoding.ASCII.GetBytes(barcodeData)).Concat({0}).ToArray()

        SendCommand(hPrinter, barcodeCommand)
    End Sub

    ''' <summary>
    ''' The value is multiplied by 10, so 3 becomes 30. Values above roughly 25.5, or negative ones,
    ''' make CByte throw an OverflowException.
    ''' </summary>
    Private Function GetSetLineHeightCommand(ByVal lineHeight As Double) As Byte()
        ' Use the ESC 3 command for Epson printers
        Dim lineHeightByte As Byte = CByte(lineHeight * 10)

        ' Epson ESC/POS command for setting line height (ESC 3 n)
        Dim lfByte As Byte = 0

        ' Construct the full ESC 3 command
        Dim lineHeightCommand As Byte() = New Byte() {&H1B, &H33, lineHeightByte, lfByte}

        Return lineHeightCommand
    End Function

    ''' <summary>
    ''' Sends ESC 3 with the combo value times 60. Empty text means 1 (60), 1.5 gives 90, anything
    ''' above 4.25 overflows CByte, and non-numeric text makes CDbl throw. This runs for every FontA
    ''' or FontB row, so it replaces any spacing set by an earlier LS row.
    ''' </summary>
    Private Sub SetLineSpacing()
        Dim text As String = Form1.CmbLineSpacing.Text
        Dim Multiplier As Byte = 60

        If String.IsNullOrEmpty(text) Then
            text = "1"
        End If

        Dim lineSpacing As Byte = CByte(CDbl(text) * Multiplier)
        SendCommand(hPrinter, New Byte() {&H1B, &H33, lineSpacing})

    End Sub

    ''' <summary>
    ''' Returns an empty array for Nothing. Otherwise the image is serialised as a complete BMP
    ''' file, header included.
    ''' </summary>
    Private Function ConvertImageToBytes(ByVal image As Bitmap) As Byte()
        If image Is Nothing Then
            Return New Byte() {}
        End If

        Dim ms As New IO.MemoryStream()
        image.Save(ms, Imaging.ImageFormat.Bmp)
        Return ms.ToArray()
    End Function

    Private Function GenerateImageCommand(ByVal image As Bitmap) As Byte()
        Dim epsonEmitter As New ESCPOS_NET.Emitters.EPSON

        ' Convert the bitmap image to a byte array
        Dim imageData As Byte() = ConvertImageToBytes(image)

        ' Create the ESCPOS image command
        Return epsonEmitter.PrintImage(imageData, False, False, -1, 1) ' biImage is 1dot/pixel, biBitonal is 8dot/pixel
    End Function

    ''' <summary>
    ''' Nearest-neighbour sampling copies pixels without blending, so QR modules and bars keep hard
    ''' edges. Example: a 25 × 25 bitmap at factor 10 becomes 250 × 250. A factor that rounds either
    ''' side to 0 makes the Bitmap constructor throw.
    ''' </summary>
    Private Function EnlargeBitmap(ByVal originalImage As Bitmap, ByVal scaleFactor As Double) As Bitmap
        Dim newWidth As Integer = CInt(originalImage.Width * scaleFactor)
        Dim newHeight As Integer = CInt(originalImage.Height * scaleFactor)

        Dim enlargedBitmap As New Bitmap(newWidth, newHeight)

        Using g As Graphics = Graphics.FromImage(enlargedBitmap)
            g.InterpolationMode = InterpolationMode.NearestNeighbor
            g.DrawImage(originalImage, 0, 0, newWidth, newHeight)
        End Using

        Return enlargedBitmap
    End Function

    ''' <summary>
    ''' Matching ignores case, and any unlisted name falls back to 69, the same value as CODE_39.
    ''' </summary>
    Private Function GetBarcodeFormat(ByVal barcodeType As String) As Byte
        Select Case barcodeType.ToUpper()
            Case "CODE_39"
                Return 69
            Case "CODE_128"
                Return 73
            Case "EAN_13"
                Return 67
            Case "EAN_8"
                Return 68
            Case "UPC_A"
                Return 71
            Case "UPC_E"
                Return 72
            Case "ITF"
                Return 70
            Case "CODABAR"
                Return 71
            Case Else
                ' Default to a common 1D format if an invalid or unsupported type is provided
                Return 69
        End Select
    End Function

    ''' <summary>
    ''' This only warns. Exit Sub leaves this method, not the caller, so the caller carries on.
    ''' </summary>
    Private Sub CheckPrinterAvailability()
        If Form1.CmbPrinters.Items.Count = 0 Then
            MessageBox.Show("No receipt printer detected. Please install a receipt printer (e.g., Epson TM-T88V).", "Printer Required", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Prints TextBox1 with one row of TextBox6 per line. Row i of TextBox6 chooses the font or
    ''' command, and FontA and FontB rows print line i of TextBox1, which must exist or Lines(row)
    ''' throws.
    ''' </summary>
    Public Sub TestButtonClick()

        RemoveTrailingCharacters()
        ' The check is case-sensitive: only the exact text "unregistered" limits printing to rows
        ' 0 to 9.
        Dim maxLine As Integer = If(Form1.regCheck.Text = "unregistered", 10, Integer.MaxValue)
        Dim isOverflowing As Boolean = False  ' Add a flag

        If Form1.CmbPrinters.Items.Count = 0 Then
            MessageBox.Show("No receipt printer detected. Please install a receipt printer (e.g., Epson TM-T88V).", "Printer Required", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        If String.IsNullOrEmpty(Form1.CmbPrinters.Text) Then
            MessageBox.Show("Please select a printer.")
            Return
        End If

        ' Open the printer
        If OpenPrinter(Form1.CmbPrinters.Text, hPrinter, IntPtr.Zero) Then
            Try

            ' Only the document name is set; it is the name the spooler shows for the job.
            Dim DOCINFO As New DOCINFO With {
                    .pDocName = "Embedded Font Tester Job"
                }

            If StartDocPrinter(hPrinter, 1, DOCINFO) Then
                If StartPagePrinter(hPrinter) Then
                    ' Create an instance of EPSON emitter
                    Dim epsonEmitter As New ESCPOS_NET.Emitters.EPSON

                    ' Reset the printer (ESC @)
                    SendCommand(hPrinter, {&H1B, &H40})

                    ' The ESC @ reset above must come before this feed so that settings left by an
                    ' earlier job do not carry into this one.
                    SendCommand(hPrinter, SetMarginTop(Form1.tbMarginTop))

                    ' Process each line
                    Dim fontLines As String() = Form1.TextBox6.Lines
                    For row As Integer = 0 To fontLines.Length - 1

                        ' The flag is set only when an 11th row exists, so exactly 10 rows print
                        ' without the notice. Blank and unrecognised rows still count toward the
                        ' limit.
                        If (row >= maxLine) Then
                            isOverflowing = True  ' Set the flag
                            Exit For
                        End If

                        ' Only a row reading exactly "default", untrimmed and case-sensitive,
                        ' takes both dropdown values. Other rows are split on commas; QR and barcode
                        ' data are joined back, so only they can themselves contain a comma.
                        Dim fontLine As String = fontLines(row)

                        ' Initialize with default values from dropdowns if not provided in the Textbox6
                        Dim parameters As String() = If(fontLine = "default",
                            {Form1.CmbFontFamily.Text, Form1.CmdFontWeight.Text},
                            fontLine.Split(","c))

                        ' Ensure parameters length is at least 1
                        If parameters.Length >= 1 Then
                            Dim command As String = parameters(0).Trim()

                            ' Unknown commands, blank rows included, match no case and print
                            ' nothing.
                            Select Case command
                                Case "FontA", "FontB"

                                    ' Align left (ESC 97 0)
                                    SendCommand(hPrinter, {&H1B, &H61, &H0})

                                    SendCommand(hPrinter, SetMarginLeft())

                                    ' Select font based on the first parameter
                                    Dim fontSelection As Byte() = If(parameters(0).Trim() = "FontA",
                                            New Byte() {&H1B, &H4D, &H0},
                                            New Byte() {&H1B, &H4D, &H1})

                                    SendCommand(hPrinter, fontSelection)

                                    ' Handle additional attributes based on the second parameter
                                    If parameters.Length >= 2 Then
                                        ' GS ! holds the height scale in its low nibble and the
                                        ' width scale in its high nibble: 1 doubles height, &H10
                                        ' doubles width and &H11 doubles both. Narrow, Wide and
                                        ' DoubleSize leave ESC G alone, so bold from an earlier
                                        ' row stays on. Any other weight keeps the previous size
                                        ' and emphasis.
                                        Dim weight As String = parameters(1).Trim()
                                        Select Case weight
                                            Case "Normal"
                                                SendCommand(hPrinter, {&H1D, &H21, &H0})
                                                SendCommand(hPrinter, {&H1B, &H47, &H0})

                                            Case "Bold"
                                                SendCommand(hPrinter, {&H1D, &H21, &H0})
                                                SendCommand(hPrinter, {&H1B, &H47, &H1})

                                            Case "Narrow"
                                                SendCommand(hPrinter, {&H1D, &H21, &H1})
                                            Case "Wide"
                                                SendCommand(hPrinter, {&H1D, &H21, &H10})
                                            Case "DoubleSize"
                                                SendCommand(hPrinter, {&H1D, &H21, &H11})

                                        End Select

                                    End If

                                    SetLineSpacing()

                                    Dim textToPrint As String = Form1.TextBox1.Lines(row)
                                    ' Encoding.Default is the system ANSI code page, so characters
                                    ' it cannot represent are replaced before they reach the
                                    ' printer. CR LF ends the printed line.
                                    Dim resultBytes As Byte() = System.Text.Encoding.Default.GetBytes(textToPrint & vbCrLf)
                                    Dim pUnmanagedBytes As IntPtr = Marshal.AllocHGlobal(resultBytes.Length)
                                    Marshal.Copy(resultBytes, 0, pUnmanagedBytes, resultBytes.Length)
                                    Dim dwBytesWritten As Integer = 0
                                    WritePrinter(hPrinter, pUnmanagedBytes, resultBytes.Length, dwBytesWritten)
                                    Marshal.FreeHGlobal(pUnmanagedBytes)

                                ' Rows with fewer than three fields are skipped silently. The
                                ' centre alignment set here stays in force until a later FontA or
                                ' FontB row sends left alignment.
                                Case "QC"
                                    ' Example: QC, ErrorCorrectionLevel, Data
                                    If parameters.Length >= 3 Then

                                        ' Align center (ESC 97 1)
                                        SendCommand(hPrinter, {&H1B, &H61, &H1})

                                        Dim ErrorCorrectionLevel = parameters(1).Trim()
                                        Dim contents = String.Join(",", parameters.Skip(2)).Trim()

                                        Dim QcCmd = GenerateImageCommand(
                                            EnlargeBitmap(SpecialOptionsForm.GenerateQRCode(contents, ErrorCorrectionLevel), 10.0))
                                        SendCommand(hPrinter, QcCmd)

                                    End If

                                ' Fields are the type, then the data, then an optional size
                                ' percentage, which is the last field when the data has commas.
                                Case "BC"
                                    ' Example: BC, BarcodeType, "Data", ScaleFactor
                                    If parameters.Length >= 3 Then
                                        ' Align center (ESC 97 1)
                                        SendCommand(hPrinter, {&H1B, &H61, &H1})

                                        Dim codeContents = String.Join(",", parameters, 2, Math.Max(1, parameters.Length - 3)).Trim()
                                        Dim codeType = parameters(1).Trim()

                                        ' Add logic to handle the scale factor
                                        Dim scaleFactor As Single = 1.0
                                        ' The last field is a percentage, so 150 gives 1.5.
                                        ' Without that field 1.0 is used as is, and a field that
                                        ' does not parse gives 0. The resulting bitmap is then
                                        ' doubled.
                                        If parameters.Length >= 4 Then
                                            Single.TryParse(parameters(parameters.Length - 1), scaleFactor)
                                            scaleFactor = scaleFactor / 100 ' Convert a percentage to scale factor
                                        End If

                                        Dim BcCmd = GenerateImageCommand(
                                            EnlargeBitmap(SpecialOptionsForm.GenerateBarcode(codeType, codeContents, scaleFactor), 2.0))
                                        SendCommand(hPrinter, BcCmd)

                                    End If

                                Case "Pic"
                                    If parameters.Length >= 2 Then
                                        ' Align center (ESC 97 1)
                                        SendCommand(hPrinter, {&H1B, &H61, &H1})

                                        ' Fields are an image path, resolved against the working
                                        ' directory when relative, and a scale percentage: 50
                                        ' halves the image and 200 doubles it. Without the
                                        ' percentage the image prints at 100.
                                        Dim image = parameters(1).Trim()
                                        Dim scaleFactor As String = If(parameters.Length >= 3, parameters(2).Trim(), "100")

                                        ' Disposing the loaded picture releases its file.
                                        Using picture As New Bitmap(image)
                                            Dim PicCmd = GenerateImageCommand(
                                                EnlargeBitmap(picture, CDbl(scaleFactor) / 100.0))
                                            SendCommand(hPrinter, PicCmd)
                                        End Using

                                    End If

                                Case "LS"
                                    Dim lineHeight As Double
                                    ' A missing or non-numeric value skips the row. The next FontA
                                    ' or FontB row replaces this spacing through SetLineSpacing.
                                    If parameters.Length >= 2 AndAlso Double.TryParse(parameters(1).Trim(), lineHeight) Then

                                        ' Handle the "LS" command to set line height
                                        ' Generate and send ESC 3 command to set line height
                                        Dim lineHeightCommand As Byte() = GetSetLineHeightCommand(lineHeight)
                                        SendCommand(hPrinter, lineHeightCommand)

                                    End If

                            End Select
                        End If
                    Next

                    ' The notice prints only when rows were dropped. Size and bold are cleared
                    ' first so it prints at normal size. GS B with &H33 has its lowest bit set,
                    ' which turns reverse printing on.
                    If Form1.regCheck.Text = "unregistered" Then
                        If isOverflowing Then
                            SendCommand(hPrinter, {&H1D, &H21, &H0})
                            SendCommand(hPrinter, {&H1B, &H47, &H0})

                            ' Turn reverse printing mode on (GS B n)
                            SendCommand(hPrinter, {29, &H42, &H33})

                            Dim fixMsg As String = " Please register this software. " & vbCrLf

                            ' Convert the string to bytes:
                            Dim msgBytes As Byte() = System.Text.Encoding.ASCII.GetBytes(fixMsg)

                            ' Send msgBytes to the printer:
                            SendCommand(hPrinter, msgBytes)

                            ' Align left (ESC 97 0)
                            SendCommand(hPrinter, {&H1B, &H61, &H0})

                        End If
                    End If

                    ' Send margin bottom
                    SendCommand(hPrinter, SetMarginBottom(Form1.tbMarginBottom))

                    ' Feed and cut the paper if the checkbox is checked
                    If Form1.chkBoxCutPaper.Checked Then
                        ' GS V 66 n feeds to the cutting position plus n units and then cuts; n =
                        ' 0 adds no extra feed.
                        SendCommand(hPrinter, {&H1D, &H56, &H42, &H0})
                    End If

                    ' Reset the printer (ESC @), while the document is still open
                    SendCommand(hPrinter, {&H1B, &H40})

                    ' End the page
                    EndPagePrinter(hPrinter)
                End If

                ' End the print job
                EndDocPrinter(hPrinter)
            End If

            Finally
                ' A row that throws leaves the document open: end it (after the EndDocPrinter
                ' above this call only fails), then release the printer handle.
                EndDocPrinter(hPrinter)
                ClosePrinter(hPrinter)
            End Try
        End If
    End Sub

End Module
End Namespace
