Imports ZXing
Imports ZXing.Common
Imports ZXing.QrCode.Internal

Namespace ETF4RP
Public Class SpecialOptionsForm
    Private OriginalWidth As Integer
    Private panelLeftOriginalWidth As Integer = 170

    ' Declare the event
    Public Event OptionSelected As EventHandler

    Public selectedOption As String
    Private selectedLogoPath As String = ""

    Private _currentLogoName As String = String.Empty

    Private textBCPlaceholderText As String = "Please type barcode content."
    Private textQCPlaceholderText As String = "Please type QR code content."

    Private Sub ApplyQCPlaceholder()
        textQC.Text = textQCPlaceholderText
        textQC.ForeColor = Color.Gray
        textQC.Tag = "QC_PLACEHOLDER"
    End Sub

    Dim textBox6LineNumber As Integer
    Dim textBox6LineText As String
    ''' <summary>
    ''' This copy of the main form's lines is taken when the form is created. The right arrow uses
    ''' its length as the last line number, so lines added or removed later do not move that bound.
    ''' </summary>
    Dim allLines() As String = Form1.TextBox6.Lines

    Private Sub SpecialOptionsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Set the icon for the form
        If Application.OpenForms.OfType(Of Form1).Any Then
            Me.Icon = Application.OpenForms.OfType(Of Form1).First.Icon
        End If
        panelLeftOriginalWidth = panelLeft.Width
        AdjustRightPanelControls()
        ' This lets the form see Escape before the focused control does, so the KeyDown handler
        ' can close it.
        Me.KeyPreview = True
        Form1.Timer2.Enabled = False
        panelTop.Width = Me.Width
        LabelArrowRight.Left = Me.ClientSize.Width - LabelArrowRight.Width - 5
        If Form1.SettingLineChangeTo.Text <> "" Then
            ' Line numbers here are 1-based. A number left in SettingLineChangeTo by the arrow
            ' labels takes precedence over the status bar's current line.
            textBox6LineNumber = Integer.Parse(Form1.SettingLineChangeTo.Text)
        Else
            ' The number is read from everything after the first ": " in the status label and
            ' converted implicitly to Integer. For example, "Line: 7" gives 7. Text without ": "
            ' or without a number after it fails the conversion.
            textBox6LineNumber = Form1.statusLabelCurrentline.Text.Substring(Form1.statusLabelCurrentline.Text.IndexOf(": ") + 2)
        End If
        textBox6LineText = Form1.TextBox6.Lines(textBox6LineNumber - 1)
        LabelCurLineNumber.Text = textBox6LineNumber
        If textBox6LineText = "default" Then
            ' no options
            rbLS.Checked = False
            rbPic.Checked = False
            rbBC.Checked = False
            rbQC.Checked = False
            ' Reset controls in panelRight
            panelRight.Controls.Clear()
            panelRight.Controls.Add(labelSelectOption) ' Add labelSelectOption back
            labelSelectOption.Text = "Please select an option."
            labelSelectOption.Height = 20
            ' Centering divides a Double and assigns it to an Integer, which rounds. For example,
            ' (545 - 100) / 2 = 222.5 rounds to 222.
            labelSelectOption.Left = (panelRight.Width - labelSelectOption.Width) / 2
            labelSelectOption.Top = (panelRight.Height - labelSelectOption.Height) / 2
        ElseIf textBox6LineText.StartsWith("LS, ") Then
            rbLS.Checked = True
            rbLS_Click(rbLS, EventArgs.Empty)
            If String.IsNullOrEmpty(cmbLs.Text) Then
                cmbLs.Text = Form1.CmbLineSpacing.Text
            End If
        ElseIf textBox6LineText.StartsWith("Pic, ") Then
            rbPic.Checked = True
            ' Split the text to get the file path and zoom level
            Dim optionsPart As String = textBox6LineText.Substring(5)
            Dim parts As String() = optionsPart.Split(New String() {", "}, StringSplitOptions.None)
            If parts.Length >= 1 Then
                Dim filePath As String = parts(0)
                ' Load the image if the file path exists
                If IO.File.Exists(filePath) Then
                    pBoxPic.Image?.Dispose() ' Releases the previous picture's file
                    pBoxPic.Image = Image.FromFile(filePath)
                    ' Display the logo name or file path
                    labelPicPath.Text = filePath
                End If

                ' Load the zoom level if it exists
                If parts.Length >= 2 Then
                    zoomPic.Text = parts(1)
                End If
            End If
        ElseIf textBox6LineText.StartsWith("BC, ") Then
            rbBC_Click(rbBC, EventArgs.Empty)
        ElseIf textBox6LineText.StartsWith("QC, ") Then
            rbQC_Click(rbQC, EventArgs.Empty)
        End If

        ' This is cleared after it has been read, so the next opening falls back to the status bar
        ' line unless an arrow sets it again.
        Form1.SettingLineChangeTo.Text = ""
    End Sub

    ''' <summary>
    ''' Preview images are assigned here, after Load has filled in the barcode or QR fields.
    ''' </summary>
    Private Sub SpecialOptionsForm_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        If rbBC.Checked Then
            AutoGenerateBarcode()
        End If
        If rbQC.Checked Then
            AutoGenerateQRCode()
        End If
    End Sub


    Private Sub SpecialOptionsForm_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Maintain left panel width at 170 pixels
        panelLeft.Width = 170

        ' Adjust the right panel to fill the remaining space
        panelRight.Left = panelLeft.Width ' Start right panel right after the left panel
        panelRight.Width = Me.ClientSize.Width - panelLeft.Width

        panelTop.Width = Me.ClientSize.Width
        LabelArrowRight.Left = Me.ClientSize.Width - LabelArrowRight.Width - 5

        ' Adjust controls inside the right panel if necessary
        AdjustRightPanelControls()
    End Sub

    Private Sub AdjustRightPanelControls()
        ' Resize and reposition controls based on the new width and height
        If rbBC.Checked Then
            textBC.Width = panelRight.Width - 30
            pBoxBC.Width = panelRight.Width - 30
            ' Extend the barcode image to the bottom of the panel
            pBoxBC.Height = panelRight.Height - pBoxBC.Top - 15
        ElseIf rbQC.Checked Then
            textQC.Width = panelRight.Width - 30
            ' The ECC box takes 40% of the panel width. For example, 545 pixels gives 218.
            cmbQCECC.Width = panelRight.Width * 0.4 ' Set width to 40% of the panel
            BtnGenQC.Left = cmbQCECC.Right + 10
            pBoxQC.Width = panelRight.Width - 30
            ' Extend the QR code image to the bottom of the panel
            pBoxQC.Height = panelRight.Height - pBoxQC.Top - 15
        ElseIf rbPic.Checked Then
            pBoxPic.Width = panelRight.Width - 20
            pBoxPic.Height = panelRight.Height - pBoxPic.Top - 10
        ElseIf rbLS.Checked Then
            cmbLs.Left = (panelRight.Width - cmbLs.Width) / 2
            cmbLs.Top = (panelRight.Height - cmbLs.Height) / 2
        End If
    End Sub

    Private Sub SpecialOptionsForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Sub LoadBCFromTextBox6LineText()
        If textBox6LineText.StartsWith("BC, ") Then
            rbBC.Checked = True
            'Always regenerate the barcode picture.
            Dim optionsPart As String = textBox6LineText.Substring(4)
            Dim parts As String() = optionsPart.Split(New String() {", "}, StringSplitOptions.None)
            ' Missing fields fall back to CODE_128, empty content and a 100% zoom. The zoom is the
            ' last field, so content holding ", " is read back whole.
            Dim barcodeType As String = If(parts.Length >= 1, parts(0).Trim(), "CODE_128")
            Dim barcodeContent As String = If(parts.Length >= 2, String.Join(", ", parts, 1, Math.Max(1, parts.Length - 2)).Trim(), "")
            Dim zoomLevel As String = If(parts.Length >= 3, parts(parts.Length - 1).Trim(), "100")
            cmbBCType.SelectedItem = barcodeType
            textBC.Text = barcodeContent
            zoomBC.Text = zoomLevel
            GenerateBarcode(barcodeType, barcodeContent)
        End If
    End Sub

    Sub LoadQCFromTextBox6LineText()
        If textBox6LineText.StartsWith("QC, ") Then
            rbQC.Checked = True
            Dim optionsPart As String = textBox6LineText.Substring(4)
            Dim parts As String() = optionsPart.Split({","c}, 2)
            If parts.Length >= 2 Then
                Dim eccType As String = parts(0).Trim()
                ' The ECC text from the line is compared trimmed with each item. If nothing
                ' matches, the selection stays as it was.
                For Each item As Object In cmbQCECC.Items
                    If item.ToString().Trim() = eccType Then
                        cmbQCECC.SelectedItem = item
                        Exit For
                    End If
                Next
                textQC.Text = parts(1).Trim()
                If String.IsNullOrWhiteSpace(textQC.Text) Then
                    ApplyQCPlaceholder()
                Else
                    textQC.ForeColor = Color.Black
                End If
                Dim selectedECC As String = ""
                If cmbQCECC.SelectedItem IsNot Nothing Then
                    selectedECC = cmbQCECC.SelectedItem.ToString()
                Else
                    selectedECC = "M" ' Default to 'M'
                End If

                Dim qrContent As String = textQC.Text

                ' Generate the QR code based on the selected options.
                GenerateQRCode(qrContent, selectedECC)
            End If
        End If
    End Sub


    Private Sub rbLS_Click(sender As Object, e As EventArgs) Handles rbLS.Click
        panelRight.Controls.Clear()
        ' Center cmbLs in panelRight
        cmbLs.Left = (panelRight.Width - cmbLs.Width) / 2
        cmbLs.Top = (panelRight.Height - cmbLs.Height) / 2
        panelRight.Controls.Add(cmbLs)

        cmbLs.Items.Clear()
        ' Set the ComboBox to dropdown list style
        cmbLs.DropDownStyle = ComboBoxStyle.DropDownList
        ' The spacing choices are copied from the main form's combo box each time this option is
        ' picked, so the two lists stay the same.
        cmbLs.Items.AddRange(Form1.CmbLineSpacing.Items.Cast(Of Object)().ToArray())

        ' Check if the line already has the line spacing option
        Dim linespacingindex = textBox6LineText.IndexOf("LS, ")
        If linespacingindex >= 0 Then
            ' The spacing is everything after "LS, ", trimmed. For example, "LS, 40" gives "40".
            Dim presetLineSpacing As String = textBox6LineText.Substring(linespacingindex + 4).Trim()
            If presetLineSpacing <> Form1.CmbLineSpacing.Text Then
                cmbLs.Text = presetLineSpacing
            Else
                cmbLs.Text = Form1.CmbLineSpacing.Text
            End If
        Else
            cmbLs.Text = Form1.CmbLineSpacing.Text
        End If
    End Sub

    Private Sub rbPic_Click(sender As Object, e As EventArgs) Handles rbPic.Click
        panelRight.Controls.Clear()
        Dim currentTop As Integer = 10 ' Initial top position

        ' Label for selecting source
        labelSelectPic.Text = "Select Source:"
        labelSelectPic.Width = panelRight.Width - 20
        labelSelectPic.Height = 25
        labelSelectPic.TextAlign = ContentAlignment.MiddleCenter
        labelSelectPic.Top = currentTop
        labelSelectPic.Left = 10
        panelRight.Controls.Add(labelSelectPic)
        currentTop += labelSelectPic.Height + 10 ' More space for the next control

        ' External file button
        btnPicExternal.Text = "External File"
        btnPicExternal.Width = 120
        btnPicExternal.Height = 24
        btnPicExternal.Left = 10
        btnPicExternal.Top = currentTop
        panelRight.Controls.Add(btnPicExternal)

        ' Internal library button
        btnPicInternal.Text = "Internal Library"
        btnPicInternal.Width = 120
        btnPicInternal.Height = 24
        btnPicInternal.Left = 20 + btnPicExternal.Width
        btnPicInternal.Top = currentTop
        panelRight.Controls.Add(btnPicInternal)
        currentTop += btnPicExternal.Height + 10

        ' Label for picture path
        labelPicPath.Width = panelRight.Width - 20
        labelPicPath.Height = 16
        labelPicPath.Top = currentTop
        labelPicPath.Left = 10
        panelRight.Controls.Add(labelPicPath)
        currentTop += labelPicPath.Height + 10

        ' Label and zoom textbox for the picture

        labelZoom.Visible = True
        labelZoom.Text = "Printing Zoom (%):"
        labelZoom.Top = currentTop
        labelZoom.Left = 10
        panelRight.Controls.Add(labelZoom)

        zoomPic.Visible = True
        zoomPic.Width = 60
        zoomPic.Top = currentTop
        zoomPic.Left = labelZoom.Right + 10
        panelRight.Controls.Add(zoomPic)
        currentTop += zoomPic.Height + 20 ' Give more space before the next control

        ' Picture box for displaying the image
        pBoxPic.Top = currentTop
        pBoxPic.Left = 10
        pBoxPic.Width = panelRight.Width - 20
        pBoxPic.Height = panelRight.Height - currentTop - 10
        pBoxPic.SizeMode = PictureBoxSizeMode.Zoom
        pBoxPic.BorderStyle = BorderStyle.FixedSingle
        panelRight.Controls.Add(pBoxPic)

        ' Load the picture and zoom level if they exist in the current line
        If textBox6LineText.StartsWith("Pic, ") Then
            ' Split the text to get the file path and zoom level
            Dim optionsPart As String = textBox6LineText.Substring(5)
            Dim parts As String() = optionsPart.Split(New String() {", "}, StringSplitOptions.None)
            If parts.Length >= 1 Then
                Dim filePath As String = parts(0)
                ' Load the image if the file path exists
                If IO.File.Exists(filePath) Then
                    pBoxPic.Image?.Dispose() ' Releases the previous picture's file
                    pBoxPic.Image = Image.FromFile(filePath)
                    ' Display the logo name or file path
                    labelPicPath.Text = filePath
                End If

                ' Load the zoom level if it exists
                If parts.Length >= 2 Then
                    zoomPic.Text = parts(1)
                End If
            End If
        End If
    End Sub


    Private Sub textBC_TextChanged(sender As Object, e As EventArgs) Handles textBC.TextChanged
        ' Typed text switches the colour from the placeholder grey to black. The placeholder text
        ' itself stays grey.
        If textBC.Text <> textBCPlaceholderText AndAlso textBC.ForeColor = Color.Gray Then
            textBC.ForeColor = Color.Black
        End If
        If rbBC.Checked Then
            AutoGenerateBarcode()
        End If
    End Sub

    Private Sub textBC_GotFocus(sender As Object, e As EventArgs) Handles textBC.GotFocus
        If textBC.Text = textBCPlaceholderText Then
            textBC.Text = ""
            textBC.ForeColor = Color.Black
        End If
    End Sub

    Private Sub textBC_LostFocus(sender As Object, e As EventArgs) Handles textBC.LostFocus
        If String.IsNullOrWhiteSpace(textBC.Text) Then
            ApplyBCPlaceholder()
        End If
    End Sub

    Private Sub ApplyBCPlaceholder()
        textBC.Text = textBCPlaceholderText
        textBC.ForeColor = Color.Gray
        textBC.Tag = "PLACEHOLDER"
    End Sub

    Private Sub rbBC_Click(sender As Object, e As EventArgs) Handles rbBC.Click
        panelRight.Controls.Clear()
        ' Configure and add textBC
        textBC.Left = 10
        textBC.Top = 10
        textBC.Width = panelRight.Width - 30 ' Adjust width for padding
        ' The placeholder is applied before the default barcode type is chosen below. The check at
        ' that point therefore sees placeholder text and picks CODE_128 or the first type.
        ApplyBCPlaceholder()

        ' Configure and add the height label
        labelZoom.Visible = True
        labelZoom.Text = "Height:(%)"
        labelZoom.AutoSize = True
        labelZoom.Size = labelZoom.PreferredSize ' Adjust label size to fit content
        labelZoom.Top = textBC.Bottom + 10 ' Space between controls
        labelZoom.Left = 10 ' Padding from the left

        ' Configure and add zoomBC
        zoomBC.Visible = True
        zoomBC.Top = textBC.Bottom + 10 ' Space between the height label and zoomBC
        zoomBC.Left = labelZoom.Right + 5 ' Padding after the height label
        zoomBC.Width = 100 ' Set a fixed width for zoomBC
        zoomBC.Text = "100"

        ' Configure and add cmbBCType
        cmbBCType.Left = 10
        cmbBCType.Top = zoomBC.Bottom + 10 ' Position below zoomBC
        cmbBCType.Width = 150 'Set a fixed width for cmbBCType

        ' Populate cmbBCType with barcode types
        cmbBCType.Items.Clear()
        ' Every BarcodeFormat name except QR_CODE is offered here, because QR codes have their own
        ' option.
        Dim barcodeTypes = System.Enum.GetValues(GetType(BarcodeFormat))
        For Each barcode In barcodeTypes
            If barcode.ToString() <> "QR_CODE" Then
                cmbBCType.Items.Add(barcode.ToString())
            End If
        Next

        ' Set a default value for cmbBCType
        If String.IsNullOrEmpty(textBC.Text) OrElse textBC.Text = textBCPlaceholderText Then
            If cmbBCType.Items.Contains("CODE_128") Then
                cmbBCType.SelectedItem = "CODE_128"
            ElseIf cmbBCType.Items.Count > 0 Then
                cmbBCType.SelectedIndex = 0
            End If
        End If

        ' Configure and add pBoxBC
        pBoxBC.Left = 10
        pBoxBC.Top = cmbBCType.Bottom + 10 ' Position below cmbBCType
        pBoxBC.Width = panelRight.Width - 30 ' Adjust width for padding
        pBoxBC.Height = panelRight.Height - pBoxBC.Top - 15 ' Adjust height to extend to the bottom of the panel

        ' Add controls to panelRight
        panelRight.Controls.AddRange({textBC, labelZoom, zoomBC, cmbBCType, pBoxBC})

        ' Populate the barcode controls if text exists on "BC, " line.
        LoadBCFromTextBox6LineText()
        AutoGenerateBarcode()
    End Sub

    Private Sub AutoGenerateBarcode()
        Try
            Me.Cursor = Cursors.WaitCursor

            If rbBC.Checked AndAlso
             Not String.IsNullOrWhiteSpace(textBC.Text) AndAlso
             textBC.Text <> textBCPlaceholderText Then
                Dim barcodeType As String = If(cmbBCType.SelectedItem?.ToString(), "CODE_128")
                Dim barcodeBitmap As Bitmap = GenerateBarcode(barcodeType, textBC.Text)
                If barcodeBitmap IsNot Nothing Then
                    pBoxBC.Image?.Dispose() ' Frees the previous preview
                    pBoxBC.Image = barcodeBitmap
                End If
            End If

        Catch ex As Exception
            ' Optionally handle the exception
            Me.Cursor = Cursors.WaitCursor
        Finally
            ' Whether generation succeeds or fails, the cursor is always restored here.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub zoomBC_TextChanged(sender As Object, e As EventArgs) Handles zoomBC.TextChanged
        If rbBC.Checked Then
            AutoGenerateBarcode()
        End If
    End Sub


    Private Sub cmbBCType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbBCType.SelectedIndexChanged
        If rbBC.Checked Then
            AutoGenerateBarcode()
        End If
    End Sub

    Public Function GenerateBarcode(selectedTypeText As String, data As String, Optional heightScale As Single = 1.0F) As Bitmap
        Dim writer As New BarcodeWriter()

        Try
            ' Set the base height for barcode
            Dim baseHeight As Integer = 24

            ' Adjust height based on zoom value
            If Not String.IsNullOrEmpty(zoomBC.Text) Then
                ' When zoomBC has text, it overrides the heightScale argument. If TryParse fails,
                ' the result is 0, which gives a zero height.
                Single.TryParse(zoomBC.Text, heightScale)
                heightScale /= 100 ' Scale for percentage
            End If

            ' Set barcode format
            Dim barcodeFormat As BarcodeFormat
            ' The type name is matched case-insensitively against BarcodeFormat, so "code_128" is
            ' also accepted.
            If [Enum].TryParse(selectedTypeText, True, barcodeFormat) Then
                writer.Format = barcodeFormat

                ' The height is 24 pixels times the zoom percentage. For example, zoom 150 gives
                ' 24 * 1.5 = 36. The width follows the preview box.
                Dim options As New EncodingOptions With {
                    .Height = baseHeight * heightScale,
                    .Width = pBoxBC.Width,
                    .PureBarcode = True
                }

                ' Code set B (printable ASCII, lower case included) is forced only when the type
                ' text is exactly "CODE_128". A lower-case name passes the parse but skips this hint.
                If selectedTypeText = "CODE_128" Then
                    options.Hints.Add(EncodeHintType.FORCE_CODE_SET, "B")
                End If

                writer.Options = options

                ' Create the barcode bitmap
                Return writer.Write(data)
            Else
                MessageBox.Show("Unsupported barcode type.")
                Return Nothing
            End If

        Catch ex As Exception
            MessageBox.Show("An error occurred while generating the barcode: " & ex.Message)
            Return Nothing
        End Try
    End Function

    ' This sub is responsible for refreshing the barcode preview.
    Private Sub BtnGenBC_Click(sender As Object, e As EventArgs) Handles BtnGenBC.Click
        Dim selectedType As String = If(cmbBCType.SelectedItem?.ToString(), "CODE_128")
        Dim barcodeData As String = textBC.Text
        ' This scale is computed but not passed on, because GenerateBarcode reads zoomBC itself.
        Dim BarcodeHeightScale As Single = GetBarcodeHeightScale()
        Dim barcodeBitmap As Bitmap = GenerateBarcode(selectedType, barcodeData)
        If barcodeBitmap IsNot Nothing Then
            pBoxBC.Image?.Dispose() ' Frees the previous preview
            pBoxBC.Image = barcodeBitmap
        End If
    End Sub

    ' Private function to parse and validate the zoomBC value
    Private Function GetBarcodeHeightScale() As Single
        ' Parse the zoom value into a height scale
        Dim heightScale As Single
        Dim baseHeight As Single = 1.0F
        If Not String.IsNullOrEmpty(zoomBC.Text) Then
            Single.TryParse(zoomBC.Text, baseHeight)
            heightScale = baseHeight / 100 ' Scale for percentage
        Else
            heightScale = 1.0F
        End If
        Return heightScale
    End Function

    Private Sub rbQC_Click(sender As Object, e As EventArgs) Handles rbQC.Click
        panelRight.Controls.Clear() ' Clear existing controls

        ' Configure and add textQC
        textQC.Left = 10
        textQC.Top = 10
        textQC.Width = panelRight.Width - 30 ' Adjust width for padding
        ' The placeholder is set first. LoadQCFromTextBox6LineText then replaces it when the
        ' current line is a "QC, " line.
        ApplyQCPlaceholder()

        ' Configure and add cmbQCECC (half width)
        cmbQCECC.Left = 10
        cmbQCECC.Top = textQC.Bottom + 10
        cmbQCECC.Width = (panelRight.Width / 2) - 20 ' Set width to half
        cmbQCECC.Items.Clear()
        cmbQCECC.Items.Add(ErrorCorrectionLevel.L.ToString())
        cmbQCECC.Items.Add(ErrorCorrectionLevel.M.ToString())
        cmbQCECC.Items.Add(ErrorCorrectionLevel.Q.ToString())
        cmbQCECC.Items.Add(ErrorCorrectionLevel.H.ToString())
        ' Index 1 is "M", given the L, M, Q, H order added above.
        cmbQCECC.SelectedIndex = 1

        ' Configure and add pBoxQC
        pBoxQC.Left = 10
        pBoxQC.Top = cmbQCECC.Bottom + 10 ' Adjusted top position
        pBoxQC.Width = panelRight.Width - 30 ' Adjust width for padding
        pBoxQC.Height = panelRight.Height - pBoxQC.Top - 15

        ' Add controls to panelRight
        panelRight.Controls.Add(textQC)
        panelRight.Controls.Add(cmbQCECC)
        panelRight.Controls.Add(pBoxQC)

        ' Populate the panel from textBox6 as soon as it is shown
        LoadQCFromTextBox6LineText()
        AutoGenerateQRCode()
    End Sub

    Private Sub AutoGenerateQRCode()
        If rbQC.Checked AndAlso Not String.IsNullOrWhiteSpace(textQC.Text) AndAlso textQC.Text <> textQCPlaceholderText Then
            ' "M" is used when no ECC item is selected, matching the default used on load and on
            ' OK.
            Dim selectedECC As String = If(cmbQCECC.SelectedItem?.ToString(), "M")
            Dim qrBitmap As Bitmap = GenerateQRCode(textQC.Text, selectedECC)
            If qrBitmap IsNot Nothing Then
                pBoxQC.Image?.Dispose() ' Frees the previous preview
                pBoxQC.Image = qrBitmap
            End If
        End If
    End Sub

    Private Sub textQC_TextChanged(sender As Object, e As EventArgs) Handles textQC.TextChanged
        If textQC.Text <> textQCPlaceholderText AndAlso textQC.ForeColor = Color.Gray Then
            textQC.ForeColor = Color.Black
        End If
        If rbQC.Checked Then
            AutoGenerateQRCode()
        End If
    End Sub

    Private Sub cmbQCECC_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbQCECC.SelectedIndexChanged
        If rbQC.Checked Then
            AutoGenerateQRCode()
        End If
    End Sub

    Private Sub textQC_GotFocus(sender As Object, e As EventArgs) Handles textQC.GotFocus
        If textQC.Text = textQCPlaceholderText Then
            textQC.Text = ""
            textQC.ForeColor = Color.Black
        End If
    End Sub

    Private Sub textQC_LostFocus(sender As Object, e As EventArgs) Handles textQC.LostFocus
        If String.IsNullOrWhiteSpace(textQC.Text) Then
            ApplyQCPlaceholder()
        End If
    End Sub

    Public Function GenerateQRCode(data As String, selectedECC As String) As Bitmap
        ' Create a QR code writer instance
        Dim writer As New BarcodeWriter()

        Try
            ' Set the error correction level and options
            Dim options As New ZXing.QrCode.QrCodeEncodingOptions()
            ' The QR bitmap is sized to the preview box, so the box must be laid out before this
            ' is called.
            options.Height = pBoxQC.Height
            options.Width = pBoxQC.Width
            ' An ECC text other than L, M, Q or H leaves the library's default error correction.
            Select Case selectedECC
                Case "L"
                    options.ErrorCorrection = ZXing.QrCode.Internal.ErrorCorrectionLevel.L
                Case "M"
                    options.ErrorCorrection = ZXing.QrCode.Internal.ErrorCorrectionLevel.M
                Case "Q"
                    options.ErrorCorrection = ZXing.QrCode.Internal.ErrorCorrectionLevel.Q
                Case "H"
                    options.ErrorCorrection = ZXing.QrCode.Internal.ErrorCorrectionLevel.H
            End Select

            ' Set writer properties
            writer.Format = BarcodeFormat.QR_CODE
            writer.Options = options

            ' Generate and return the QR code bitmap
            Return writer.Write(data)
        Catch ex As Exception
            MessageBox.Show("An error occurred while generating the QR code: " & ex.Message)
            Return Nothing
        End Try
    End Function


    Public Sub BtnGenQC_Click(sender As Object, e As EventArgs) Handles BtnGenQC.Click
        Dim selectedECC As String

        If Not String.IsNullOrEmpty(cmbQCECC.SelectedItem) Then
            selectedECC = cmbQCECC.SelectedItem.ToString()
        Else
            selectedECC = "M"
        End If

        Dim qrContent As String = textQC.Text

        ' Generate the QR code based on the selected options.
        Dim qrCodeBitmap As Bitmap = GenerateQRCode(qrContent, selectedECC)

        If qrCodeBitmap IsNot Nothing Then
            pBoxQC.Image = qrCodeBitmap
        End If
    End Sub

    Private Sub btnPicExternal_Click(sender As Object, e As EventArgs) Handles btnPicExternal.Click
        ' Handle external file selection
        Dim openFileDialog As New OpenFileDialog()
        openFileDialog.Filter = "Image Files|*.jpg;*.jpeg;*.png;*.gif;*.bmp"
        If openFileDialog.ShowDialog() = DialogResult.OK Then
            pBoxPic.Image?.Dispose() ' Releases the previous picture's file
            pBoxPic.Image = Image.FromFile(openFileDialog.FileName)
            ' ImageLocation is set alongside Image, keeping the chosen path on the picture box.
            pBoxPic.ImageLocation = openFileDialog.FileName
            labelPicPath.Text = openFileDialog.FileName
        End If
    End Sub


    Private Sub btnReset_Click(sender As Object, e As EventArgs) Handles btnReset.Click
        rbLS.Checked = False
        rbPic.Checked = False
        rbBC.Checked = False
        rbQC.Checked = False
    End Sub

    Public Sub UpdateTextBox6Line(ByVal lineNumber As Integer, ByVal newData As String)
        Dim lines() As String = Form1.TextBox6.Lines
        ' Indexes are 0-based here, unlike textBox6LineNumber.
        If lineNumber >= 0 AndAlso lineNumber < lines.Length Then
            lines(lineNumber) = newData
            ' Assigning Lines replaces the whole text of TextBox6, not just the one line.
            Form1.TextBox6.Lines = lines
        End If
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' Construct the option string based on the selected options
        If rbLS.Checked Then
            ' A spacing equal to the main form's current spacing is stored as "default", so a line
            ' only records a spacing that differs from it.
            If cmbLs.Text = Form1.CmbLineSpacing.Text Then
                selectedOption = "default"
            Else
                selectedOption = "LS, " & cmbLs.Text
            End If
        ElseIf rbPic.Checked Then
            If Not String.IsNullOrEmpty(labelPicPath.Text) AndAlso IO.File.Exists(labelPicPath.Text) Then
                ' The stored form is "Pic, path, zoom". A path that no longer exists makes the
                ' line "default".
                selectedOption = $"Pic, {labelPicPath.Text}, {zoomPic.Text}"
            Else
                selectedOption = "default"
            End If
        ElseIf rbBC.Checked Then
            Dim barcodeType As String = If(cmbBCType.SelectedItem?.ToString(), "CODE_128")
            If String.IsNullOrEmpty(textBC.Text) OrElse textBC.Text = textBCPlaceholderText Then
                selectedOption = "default"
            Else
                ' The stored form is "BC, type, content, zoom" and is read back by splitting on ",
                ' ": the first field is the type, the last the zoom, and the ones between the
                ' content.
                selectedOption = $"BC, {barcodeType}, {textBC.Text}, {zoomBC.Text}"
            End If
        ElseIf rbQC.Checked Then
            Dim selectedECC As String = ""
            If Not String.IsNullOrEmpty(cmbQCECC.SelectedItem) Then
                selectedECC = cmbQCECC.SelectedItem.ToString()
            Else
                selectedECC = "M"
            End If
            If String.IsNullOrEmpty(textQC.Text) OrElse textQC.Text = textQCPlaceholderText Then
                selectedOption = "default"
            Else
                ' The stored form is "QC, ecc, content". The loader splits at the first comma
                ' only, so a comma in the content is reloaded with it.
                selectedOption = "QC, " & selectedECC & ", " & textQC.Text
            End If
        Else
            selectedOption = "default"
        End If

        ' Notify the main form
        RaiseEvent OptionSelected(Me, EventArgs.Empty)

        ' Update the line in the TextBox
        If selectedOption <> textBox6LineText Then
            ' This converts back to a 0-based index. UpdateTextBox6Line ignores indexes outside
            ' the current lines.
            UpdateTextBox6Line(textBox6LineNumber - 1, selectedOption)
        End If

        ' Close the form
        Me.Close()
    End Sub

    Private Sub LabelArrowLeft_Click(sender As Object, e As EventArgs) Handles LabelArrowLeft.Click
        If textBox6LineNumber > 1 Then
            Form1.Timer2.Enabled = True
            Me.Close()
            ' Load disables Timer2. Each arrow re-enables it and leaves the target line number in
            ' SettingLineChangeTo, which the next Load reads and clears.
            Form1.SettingLineChangeTo.Text = (textBox6LineNumber - 1).ToString()
        Else
            ' On the first line the left arrow is disabled instead of moving.
            LabelArrowLeft.Enabled = False
        End If
    End Sub

    Private Sub LabelArrowRight_Click(sender As Object, e As EventArgs) Handles LabelArrowRight.Click
        If textBox6LineNumber < allLines.Length Then
            Form1.Timer2.Enabled = True
            Me.Close()
            ' The form is already closing when the next line number is written. Only
            ' SettingLineChangeTo and Timer2 carry the move to the main form.
            Form1.SettingLineChangeTo.Text = (textBox6LineNumber + 1).ToString()
        Else
            LabelArrowRight.Enabled = False
        End If
    End Sub


    Private Sub btnPicInternal_Click(sender As Object, e As EventArgs) Handles btnPicInternal.Click
        Using logoManager As New LogoManagerForm()
            ' The handler is attached before ShowDialog, so a selection made in the dialog reaches
            ' HandleLogoSelected. The Using block disposes the dialog afterwards.
            AddHandler logoManager.LogoSelected, Sub(s, path) HandleLogoSelected(s, path)
            logoManager.ShowDialog()
        End Using
    End Sub

    Private Sub HandleLogoSelected(sender As Object, logoPath As String)
        If IO.File.Exists(logoPath) Then
            labelPicPath.Text = logoPath
            pBoxPic.Image?.Dispose() ' Releases the previous picture's file
            pBoxPic.Image = Image.FromFile(logoPath)
        End If
    End Sub

    ' Generic validation function (applied to TextBoxes)
    Private Function ValidateInput(ByVal txtBox As TextBox) As Boolean
        Dim inputText As String = txtBox.Text.Trim()

        ' Check if the input is empty
        If String.IsNullOrEmpty(inputText) Then
            MsgBox("Cannot be empty", vbExclamation, "Input Error")
            txtBox.Focus()
            txtBox.SelectAll()
            Return False
        End If

        ' Check for invalid leading zeros
        If inputText.Length > 1 AndAlso inputText.StartsWith("0") Then
            MsgBox("Leading zeros are not allowed", vbExclamation, "Format Error")
            txtBox.Focus()
            txtBox.SelectAll()
            Return False
        End If

        Dim number As Integer
        ' Check if the input is a valid natural number
        If Not Integer.TryParse(inputText, number) Then
            MsgBox("Must be a natural number", vbExclamation, "Invalid Data")
            txtBox.Focus()
            txtBox.SelectAll()
            Return False
        End If

        ' Check if the number is greater than 0
        If number <= 0 Then
            MsgBox("Must be greater than 0", vbExclamation, "Range Error")
            txtBox.Focus()
            txtBox.SelectAll()
            Return False
        End If

        Return True ' If all checks pass, the input is valid
    End Function

    ' Validation for TextBoxes (zoomPic, zoomQC, zoomBC)
    Private Sub zoomPic_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles zoomQC.Validating, zoomBC.Validating, zoomPic.Validating
        Dim txtBox As TextBox = DirectCast(sender, TextBox)
        ' Cancelling keeps focus in the zoom box until it holds a positive whole number.
        e.Cancel = Not ValidateInput(txtBox)
    End Sub

    ' Restrict key presses to digits only (applied to TextBoxes)
    Private Sub TextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles zoomQC.KeyPress, zoomBC.KeyPress, zoomPic.KeyPress
        ' Character code 8 is Backspace, so deleting is still allowed while other non-digits are
        ' blocked.
        If Not Char.IsDigit(e.KeyChar) AndAlso Asc(e.KeyChar) <> 8 Then
            e.Handled = True
            MsgBox("Only digits allowed", vbInformation, "Input Restriction")
        End If
    End Sub
End Class
End Namespace
