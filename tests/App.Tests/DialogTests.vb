Imports ETF4RP

Public Class DialogTests

    ''' <summary>
    ''' Opens the settings window for a line as the arrows do, and hands each dialog to act.
    ''' </summary>
    Private Shared Sub OpenLine(line As Integer, act As Action(Of Form), Optional answer As DialogResult = DialogResult.None)
        ' The SettingsLineChangeTo label gives the line number, and PopSettingsWindow opens
        ' whichever window suits that line. Each dialog that appears is handed to act, and answer
        ' is passed along for any question the code asks.
        UiThread.Run(Sub()
                         Dim form = UiThread.MainForm()
                         form.SettingLineChangeTo.Text = CStr(line)
                         form.PopSettingsWindow()
                     End Sub, answer, act)
    End Sub

    Private Shared Function SettingsLines() As String()
        Dim lines As String() = Nothing
        ' Lines are read inside UiThread.Run so the box is touched on the UI thread, and then
        ' handed out through the captured variable.
        UiThread.Run(Sub() lines = UiThread.MainForm().TextBox6.Lines)
        Return lines
    End Function

    ''' <summary>
    ''' Answers Mono's open-file dialog with a path.
    ''' </summary>
    Private Shared Sub ChooseFile(dialog As Form, path As String)
        ' As a user does, let the dialog finish listing the folder first.
        UiThread.Pump(1000)
        ' The file name box is the combo box that still has no text, and the button found next by
        ' its "Open" caption confirms the choice.
        dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.Text = "").Text = path
        dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
    End Sub

    ''' <summary>
    ''' This writes an 8 by 8 BMP in the work folder, so the picture library has a non-PNG file to
    ''' import.
    ''' </summary>
    Private Shared Function MakePicture(name As String) As String
        Dim path = IO.Path.Combine(UiThread.WorkDir, name)
        Using picture As New Bitmap(8, 8)
            picture.Save(path, Imaging.ImageFormat.Bmp)
        End Using
        Return path
    End Function

    <Fact>
    Public Sub FontSettingsStoreTheChoiceOrDefault()
        UiThread.Run(Sub() UiThread.FinishEditingAt({"one", "two"}, 1))
        For Each line In {1, 2}
            OpenLine(line, Sub(f)
                               Dim settings = DirectCast(f, SettingsForm)
                               settings.ComboBox2.Text = If(line = 1, "FontB", "FontA")
                               settings.ComboBox3.Text = If(line = 1, "Bold", "Normal")
                               settings.OKButton.PerformClick()
                           End Sub)
        Next
        Assert.Equal({"FontB, Bold", "default"}, SettingsLines())
    End Sub

    ''' <summary>
    ''' Each kind of special option is stored on an empty line: line spacing, a picture from the
    ''' logo library, a barcode and a QR code. The test then checks the text written into the
    ''' settings box and reopens every line to see the same values again.
    ''' </summary>
    <Fact>
    Public Sub SpecialOptionsAreStoredAndReadBack()
        ' The logo must sit in the Logos folder beside the program so the logo manager lists it as
        ' special.png.
        IO.Directory.CreateDirectory(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Logos"))
        Dim logo = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Logos", "special.png")
        Using picture As New Bitmap(8, 8)
            picture.Save(logo, Imaging.ImageFormat.Png)
        End Using
        ' Four empty content lines each open the special options window, and the final "end" line
        ' keeps a fifth settings line, which the test expects to read default.
        UiThread.Run(Sub() UiThread.FinishEditingAt({"", "", "", "", "end"}, 1))

        OpenLine(1, Sub(f)
                        Dim options = DirectCast(f, SpecialOptionsForm)
                        options.rbLS.PerformClick()
                        options.cmbLs.SelectedItem = "1.5"
                        options.btnOK.PerformClick()
                    End Sub)
        OpenLine(2, Sub(f)
                        ' Pressing btnPicInternal opens the logo manager as a second dialog, and
                        ' this same callback receives it. It picks the file and returns before the
                        ' SpecialOptionsForm cast further down.
                        If TypeOf f Is LogoManagerForm Then
                            UiThread.Find(Of ListBox)(f, "lstLogos").SelectedItem = "special.png"
                            UiThread.Find(Of Button)(f, "btnSelect").PerformClick()
                            Return
                        End If
                        Dim options = DirectCast(f, SpecialOptionsForm)
                        options.rbPic.PerformClick()
                        options.zoomPic.Text = "150"
                        options.btnPicInternal.PerformClick()
                        ' This pause lets the chosen logo reach the options window before OK reads
                        ' it.
                        UiThread.Pump(300)
                        options.btnOK.PerformClick()
                    End Sub)
        OpenLine(3, Sub(f)
                        Dim options = DirectCast(f, SpecialOptionsForm)
                        options.rbBC.PerformClick()
                        options.cmbBCType.SelectedItem = "CODE_128"
                        options.textBC.Text = "Shop, tel 5"
                        options.zoomBC.Text = "80"
                        options.btnOK.PerformClick()
                    End Sub)
        Assert.Empty(UiThread.Messages)
        OpenLine(4, Sub(f)
                        Dim options = DirectCast(f, SpecialOptionsForm)
                        options.rbQC.PerformClick()
                        options.textQC.Text = "Hello, world"
                        options.cmbQCECC.SelectedItem = "H"
                        options.btnOK.PerformClick()
                    End Sub)
        ' Field order is kept even when the text itself holds commas. A barcode stores type, text,
        ' then zoom, and a QR code stores the error level before its text, so "Shop, tel 5" and
        ' "Hello, world" sit inside the line.
        Dim stored = {"LS, 1.5", "Pic, " & logo & ", 150", "BC, CODE_128, Shop, tel 5, 80", "QC, H, Hello, world", "default"}
        Assert.Equal(stored, SettingsLines())

        ' Opened again, each window shows the stored option; OK keeps it as it was.
        Dim shown As New List(Of String)
        For Each line In {1, 2, 3, 4}
            OpenLine(line, Sub(f)
                               Dim options = DirectCast(f, SpecialOptionsForm)
                               If options.rbLS.Checked Then shown.Add(options.cmbLs.Text)
                               If options.rbPic.Checked Then shown.Add(options.labelPicPath.Text & " " & options.zoomPic.Text)
                               If options.rbBC.Checked Then shown.Add(options.cmbBCType.Text & " " & options.textBC.Text & " " & options.zoomBC.Text)
                               If options.rbQC.Checked Then shown.Add(options.cmbQCECC.Text & " " & options.textQC.Text)
                               options.btnOK.PerformClick()
                           End Sub)
        Next
        ' Each reopened window shows the stored values: the picture path and zoom, the barcode
        ' type, text and zoom, and the QR level and text.
        Assert.Equal({"1.5", logo & " 150", "CODE_128 Shop, tel 5 80", "H Hello, world"}, shown)
        ' Pressing OK without changes must leave every stored line exactly as it was.
        Assert.Equal(stored, SettingsLines())
    End Sub

    ''' <summary>
    ''' Each path here turns a special option back into default: the Reset button, an emptied
    ''' barcode text and an emptied QR text. A letter typed into a zoom box is refused with a
    ''' warning.
    ''' </summary>
    <Fact>
    Public Sub ResetEmptyCodesAndZoomDigits()
        UiThread.Run(Sub()
                         Dim form = UiThread.FinishEditingAt({"", "", "", "end"}, 1)
                         ' The settings are written directly, so each line opens with an option
                         ' already set.
                         form.TextBox6.Lines = {"LS, 2", "BC, CODE_128, 1, 100", "QC, M, x", "default"}
                     End Sub)
        OpenLine(1, Sub(f)
                        Dim options = DirectCast(f, SpecialOptionsForm)
                        options.btnReset.PerformClick()
                        options.btnOK.PerformClick()
                    End Sub)
        OpenLine(2, Sub(f)
                        Dim options = DirectCast(f, SpecialOptionsForm)
                        Dim key As New KeyPressEventArgs("a"c)
                        UiThread.Raise(options.zoomBC, "OnKeyPress", key)
                        ' Handled being True shows the letter never reaches the zoom box.
                        Assert.True(key.Handled)
                        options.textBC.Text = ""
                        ' Raising LostFocus runs the check that the emptied barcode text would
                        ' trigger when the user leaves the box.
                        UiThread.Raise(options.textBC, "OnLostFocus", EventArgs.Empty)
                        options.btnOK.PerformClick()
                    End Sub)
        Assert.Contains("Only digits allowed", UiThread.Messages)
        OpenLine(3, Sub(f)
                        Dim options = DirectCast(f, SpecialOptionsForm)
                        options.textQC.Text = ""
                        options.btnOK.PerformClick()
                    End Sub)
        Assert.Equal({"default", "default", "default", "default"}, SettingsLines())
    End Sub

    ''' <summary>
    ''' The picture library is exercised on a fresh Logos folder. Importing the same BMP twice must
    ''' give photo.png and photo_1.png, saved as PNG, and an unreadable file must be refused.
    ''' Renaming onto an existing name must fail, and delete must remove the file.
    ''' </summary>
    <Fact>
    Public Sub PictureLibraryAddsRenamesAndDeletes()
        Dim folder = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Logos")
        If IO.Directory.Exists(folder) Then IO.Directory.Delete(folder, True)
        Dim source = MakePicture("photo.bmp")
        Dim library As LogoManagerForm = Nothing
        Dim list As ListBox = Nothing
        UiThread.Run(Sub()
                         library = New LogoManagerForm()
                         library.Show()
                         list = UiThread.Find(Of ListBox)(library, "lstLogos")
                         UiThread.Find(Of Button)(library, "btnAdd").PerformClick()
                         ' Both imports use the same source file, with every question answered No.
                         ' The second import is expected to get the _1 suffix instead of replacing
                         ' the first.
                         UiThread.Find(Of Button)(library, "btnAdd").PerformClick()
                     End Sub, answer:=DialogResult.No, dialog:=Sub(f) ChooseFile(f, source))
        Assert.Equal({"photo.png", "photo_1.png"}, IO.Directory.GetFiles(folder).Select(Function(p) IO.Path.GetFileName(p)).OrderBy(Function(n) n))
        ' RawFormat shows that the BMP source was converted to PNG, not just renamed.
        Assert.Equal(Imaging.ImageFormat.Png.Guid, Image.FromFile(IO.Path.Combine(folder, "photo.png")).RawFormat.Guid)

        Dim broken = IO.Path.Combine(UiThread.WorkDir, "broken.png")
        IO.File.WriteAllText(broken, "not a picture")
        ' The file has a .png name but holds only text, so the import must fail with a message.
        UiThread.Run(Sub() UiThread.Find(Of Button)(library, "btnAdd").PerformClick(), dialog:=Sub(f) ChooseFile(f, broken))
        Assert.StartsWith("The logo could not be added", UiThread.Messages.Single())

        Dim renameToShop As Action(Of Form) = Sub(f)
                                                  f.Controls.OfType(Of TextBox)().Single().Text = "shop"
                                                  f.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                                              End Sub
        ' photo_1.png becomes shop.png first. Renaming photo.png to the same name then has to fail
        ' because shop.png already exists.
        For Each name In {"photo_1.png", "photo.png"}
            UiThread.Run(Sub()
                             list.SelectedItem = name
                             UiThread.Find(Of Button)(library, "btnRename").PerformClick()
                         End Sub, dialog:=renameToShop)
        Next
        Assert.StartsWith("The logo could not be renamed", UiThread.Messages.Single())
        UiThread.Run(Sub()
                         list.SelectedItem = "photo.png"
                         UiThread.Find(Of Button)(library, "btnDelete").PerformClick()
                         ' The Yes answer confirms the delete, leaving only the renamed file.
                         library.Close()
                     End Sub, answer:=DialogResult.Yes)
        Assert.Equal({"shop.png"}, IO.Directory.GetFiles(folder).Select(Function(p) IO.Path.GetFileName(p)))
    End Sub

End Class
