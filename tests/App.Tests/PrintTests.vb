Imports System.Text

Public Class PrintTests

    Private Const Printer As String = "TM-T88V"

    ''' <summary>
    ''' Fills the main window as the user does, chooses the receipt printer and prints through
    ''' Module1; returns what reached the printer's stand-in file (Nothing when nothing did).
    ''' </summary>
    Private Shared Function Print(content As String, settings As String, Optional registered As Boolean = False,
                                  Optional cut As Boolean = False, Optional choosePrinter As Boolean = True) As Byte()
        ' Set on the UI thread and read after Run returns; stays Nothing when no job file appears,
        ' which the no-printer test relies on.
        Dim bytes As Byte() = Nothing
        UiThread.Run(Sub()
                         ' fresh:=True deletes settings.dat, so each call starts from the default
                         ' margins, spacing and fonts, not from what an earlier test left.
                         Dim form = UiThread.Restart(fresh:=True)
                         ' Removing the old job file means any file found afterwards can only come
                         ' from this print.
                         IO.File.Delete(Printer & ".prn")
                         form.TextBox1.Text = content
                         form.TextBox6.Text = settings
                         form.regCheck.Text = If(registered, "registered", "unregistered")
                         form.chkBoxCutPaper.Checked = cut
                         ' -1 leaves no printer selected, the case in which nothing must be sent.
                         form.CmbPrinters.SelectedIndex = If(choosePrinter, form.CmbPrinters.Items.IndexOf(Printer), -1)
                         ETF4RP.Module1.TestButtonClick()
                         If IO.File.Exists(Printer & ".prn") Then bytes = IO.File.ReadAllBytes(Printer & ".prn")
                     End Sub)
        Return bytes
    End Function

    ''' <summary>
    ''' Strings go in as UTF-8 and byte arrays unchanged, in argument order; any other argument type
    ''' fails the CType cast.
    ''' </summary>
    Private Shared Function Bytes(ParamArray parts As Object()) As Byte()
        Dim all As New List(Of Byte)
        For Each part In parts
            If TypeOf part Is String Then all.AddRange(Encoding.UTF8.GetBytes(CStr(part))) Else all.AddRange(CType(part, Byte()))
        Next
        Return all.ToArray()
    End Function

    ''' <summary>
    ''' Reads the first GS ( L / GS 8 L raster of the job back into a bitmap (set bits are black).
    ''' </summary>
    Private Shared Function Raster(job As Byte()) As Bitmap
        ' Scans every start position and returns the first matching block, so later images in the
        ' job are ignored.
        For i As Integer = 0 To job.Length - 8
            If job(i) = &H1D AndAlso (job(i + 1) = &H28 OrElse job(i + 1) = &H38) AndAlso job(i + 2) = &H4C Then
                ' The data starts past the command bytes and their length field, which is two
                ' bytes long for GS ( L and four for GS 8 L.
                Dim p As Integer = i + If(job(i + 1) = &H28, 5, 7)
                ' Blocks whose first two parameter bytes are not 48 and 112 are skipped and the
                ' scan goes on.
                If job(p) <> 48 OrElse job(p + 1) <> 112 Then Continue For
                ' Sizes are little-endian 16-bit values: bytes 32, 0 give a width of 32; each row
                ' is padded to whole bytes.
                Dim width As Integer = job(p + 6) + job(p + 7) * 256
                Dim height As Integer = job(p + 8) + job(p + 9) * 256
                Dim rowBytes As Integer = (width + 7) \ 8
                Dim image As New Bitmap(width, height)
                For y As Integer = 0 To height - 1
                    For x As Integer = 0 To width - 1
                        ' Bits run from the high end: pixel x = 9 is mask &H40 of the row's second
                        ' byte.
                        Dim dark = (job(p + 10 + y * rowBytes + x \ 8) And (&H80 >> (x Mod 8))) <> 0
                        image.SetPixel(x, y, If(dark, Color.Black, Color.White))
                    Next
                Next
                Return image
            End If
        Next
        Return Nothing
    End Function

    Private Shared Function Decode(image As Bitmap) As String
        ' The ?. yields Nothing when no barcode is found, so a failed decode shows as a mismatch
        ' rather than an exception.
        Return New ZXing.BarcodeReader() With {.Options = New ZXing.Common.DecodingOptions With {.TryHarder = True}}.Decode(image)?.Text
    End Function

    <Fact>
    Public Sub DefaultLinesPrintWithTheirFontsSpacingAndMargins()
        ' Each line is preceded by its own block of setup commands, built from that line's
        ' settings.
        Dim job = Print("Store" & vbCrLf & "Date", "FontA, Wide" & vbCrLf & "FontB, Normal")
        ' Reset; top margin 11 and bottom 0 feed nothing; left 5 mm is ESC $ 35 0; spacing 1 is ESC 3 60.
        Assert.Equal(Bytes(New Byte() {&H1B, &H40},
                           New Byte() {&H1B, &H61, 0, &H1B, &H24, 35, 0, &H1B, &H4D, 0, &H1D, &H21, &H10, &H1B, &H33, 60}, "Store" & vbCrLf,
                           New Byte() {&H1B, &H61, 0, &H1B, &H24, 35, 0, &H1B, &H4D, 1, &H1D, &H21, 0, &H1B, &H47, 0, &H1B, &H33, 60}, "Date" & vbCrLf, New Byte() {&H1B, &H40}),
                     job)
    End Sub

    <Fact>
    Public Sub UnregisteredCopyPrintsTenRowsThenTheNotice()
        ' Twelve rows with twelve matching settings lines, two more than an unregistered copy
        ' prints.
        Dim lines = Enumerable.Range(1, 12).Select(Function(n) "row" & n)
        Dim settings = String.Join(vbCrLf, Enumerable.Repeat("default", 12))
        Dim notice = Bytes(New Byte() {&H1D, &H21, 0, &H1B, &H47, 0, &H1D, &H42, &H33}, " Please register this software. " & vbCrLf, New Byte() {&H1B, &H61, 0, &H1B, &H40})

        Dim text = Encoding.UTF8.GetString(Print(String.Join(vbCrLf, lines), settings))
        ' row10 printed in full while row11 is absent shows printing stops after exactly ten rows.
        Assert.Contains("row10" & vbCrLf, text)
        Assert.DoesNotContain("row11", text)
        Assert.EndsWith(Encoding.UTF8.GetString(notice), text)

        text = Encoding.UTF8.GetString(Print(String.Join(vbCrLf, lines), settings, registered:=True))
        Assert.Contains("row12" & vbCrLf, text)
        Assert.DoesNotContain("register", text)
    End Sub

    <Fact>
    Public Sub QrBarcodeAndPictureRowsPrintRasterImages()
        Assert.Equal("Hello, receipt", Decode(Raster(Print("Total" & vbCrLf, "default" & vbCrLf & "QC, H, Hello, receipt"))))
        Assert.Equal("Shop, tel 5", Decode(Raster(Print("", "BC, CODE_128, Shop, tel 5, 100"))))

        Dim picture = IO.Path.Combine(UiThread.WorkDir, "logo.png")
        Using logo As New Bitmap(16, 4)
            Using g = Graphics.FromImage(logo)
                g.Clear(Color.Black)
            End Using
            logo.Save(picture, Imaging.ImageFormat.Png)
        End Using
        ' With 200 the 16 x 4 picture prints at 32 x 8; the black bottom-right pixel shows the
        ' scaled image fills to its edge. With no figure it keeps its own size.
        Dim printed = Raster(Print("", "Pic, " & picture & ", 200"))
        Assert.Equal(New Size(32, 8), printed.Size)
        Assert.Equal(Color.Black.ToArgb(), printed.GetPixel(31, 7).ToArgb())
        Assert.Equal(New Size(16, 4), Raster(Print("", "Pic, " & picture)).Size)
    End Sub

    <Fact>
    Public Sub CutPaperBoxEndsTheJobWithTheCut()
        Dim cutCommand = New Byte() {&H1D, &H56, &H42, 0, &H1B, &H40}
        ' The job's last six bytes must be the cut followed by the closing reset, so the cut is
        ' the final command.
        Assert.Equal(cutCommand, Print("a", "default", cut:=True).Skip(2).Reverse().Take(6).Reverse())
        Assert.DoesNotContain(&H56, Print("a", "default"))
    End Sub

    <Fact>
    Public Sub NoPrinterChosenSendsNothing()
        ' No job file appears; the user is told to choose a printer instead.
        Assert.Null(Print("a", "default", choosePrinter:=False))
        Assert.Contains("Please select a printer.", UiThread.Messages)
    End Sub

    <Fact>
    Public Sub ARowThatFailsStillEndsTheJob()
        Dim missing = IO.Path.Combine(UiThread.WorkDir, "missing.png")
        ' The picture file is missing, so printing throws and Run rethrows it; the first line
        ' already in the job file shows that output before the failure is kept.
        Assert.ThrowsAny(Of Exception)(Sub() Print("a" & vbCrLf & vbCrLf & "b", "default" & vbCrLf & "Pic, " & missing & ", 100" & vbCrLf & "default"))
        Assert.Contains("a" & vbCrLf, Encoding.UTF8.GetString(IO.File.ReadAllBytes(IO.Path.Combine(UiThread.WorkDir, Printer & ".prn"))))
    End Sub

End Class
