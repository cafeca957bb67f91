' A Windows Forms dialog that keeps a folder of PNG logos beside the application, lists them,
' previews the selected one, and lets the user add, rename, delete and pick a logo. Adding
' re-encodes a chosen PNG, JPG or BMP as PNG under a name that is unique in the folder, then
' offers the rename prompt. The preview image is held in a field and disposed before any delete,
' rename or new preview, because Image.FromFile keeps its file open. Each successful change
' reloads the list from disk, which also refreshes which buttons are enabled. Picking a logo
' raises LogoSelected with the full path and sets the dialog result to OK.
Imports System.ComponentModel
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Namespace ETF4RP
Public Class LogoManagerForm

    ' Windows API Declarations for delayed file deletion
    <DllImport("kernel32.dll", CharSet:=CharSet.Auto)>
    Private Shared Function MoveFileEx(lpExistingFileName As String,
                                      lpNewFileName As String,
                                      dwFlags As Integer) As Boolean
    End Function

    ''' <summary>
    ''' Win32 flag that, with a null new name, makes MoveFileEx schedule the file for deletion at
    ''' the next restart instead of deleting it now.
    ''' </summary>
    Private Const MOVEFILE_DELAY_UNTIL_REBOOT As Integer = &H4

    ''' <summary>
    ''' Every list entry is a bare file name, and each handler resolves it against this folder.
    ''' </summary>
    Private ReadOnly LogoDirectory As String =
        Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Logos")
    ''' <summary>
    ''' The one image this form owns for the preview; only ReleaseImageResources disposes it.
    ''' </summary>
    Private currentPreviewImage As Image = Nothing  ' Track preview image

    Public Event LogoSelected As EventHandler(Of String)

    Private Sub LogoManagerForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The folder is created before it is enumerated, since enumerating a missing folder throws
        ' and would leave the list empty.
        InitializeDirectory()
        LoadLogos()
        UpdateButtonStates()
        PositionButtons()

        ' Borrows the icon of an open Form1 when there is one; otherwise the designer icon stays.
        If Application.OpenForms.OfType(Of Form1).Any Then Me.Icon = Application.OpenForms.OfType(Of Form1).First.Icon

    End Sub

    Private Sub InitializeDirectory()

        Try
            ' CreateDirectory does nothing when the folder already exists, so this is harmless on
            ' every load.
            Directory.CreateDirectory(LogoDirectory)
        Catch
            ' Handle folder creation errors
        End Try

    End Sub

    ''' <summary>
    ''' Only .png files are listed, which matches how SaveLogo and RenameLogo write names. Clearing
    ''' the items drops the selection, so the Finally step disables Delete and Rename even when
    ''' enumeration fails partway.
    ''' </summary>
    Private Sub LoadLogos()

        lstLogos.BeginUpdate()

        Try
            lstLogos.Items.Clear()
            For Each file As String In Directory.EnumerateFiles(LogoDirectory, "*.png")
                lstLogos.Items.Add(Path.GetFileName(file))
            Next
        Catch
            ' Handle loading errors
        Finally
            lstLogos.EndUpdate()
            UpdateButtonStates()
        End Try

    End Sub

    Private Sub UpdateButtonStates()

        ' SelectedIndex is -1 when nothing is selected.
        Dim hasSelection As Boolean = lstLogos.SelectedIndex <> -1
        btnDelete.Enabled = hasSelection
        btnRename.Enabled = hasSelection

    End Sub

    ''' <summary>
    ''' Lays the buttons out right to left from Add. For example, with Add at 300 and both other
    ''' buttons 75 wide, Delete goes to 215 and Rename to 130.
    ''' </summary>
    Private Sub PositionButtons()

        Dim buttonSpacing As Integer = 10

        ' Position Delete next to Add
        btnDelete.Left = btnAdd.Left - btnDelete.Width - buttonSpacing

        ' Position Rename next to Delete
        btnRename.Left = btnDelete.Left - btnRename.Width - buttonSpacing

    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click

        Try
            Using ofd As New OpenFileDialog()
                ofd.Title = "Select Logo Image"
                ofd.Filter = "Image Files|*.png;*.jpg;*.bmp"
                ofd.CheckFileExists = True

                If ofd.ShowDialog() = DialogResult.OK Then
                    SaveLogo(ofd.FileName)
                    LoadLogos()
                End If
            End Using

        Catch
            ' Handle file selection errors
        End Try

    End Sub

    ''' <summary>
    ''' The source is decoded and saved as PNG whatever its format, so photo.jpg ends up as
    ''' photo.png. The Using closes the source image before the rename prompt can move the new file.
    ''' </summary>
    Private Sub SaveLogo(sourcePath As String)

        Try

            Dim originalName As String = Path.GetFileName(sourcePath)
            Dim newFilename As String = GetUniqueFilename(originalName)
            Dim destPath As String = Path.Combine(LogoDirectory, newFilename)

            Using img As Image = Image.FromFile(sourcePath)
                img.Save(destPath, ImageFormat.Png)
            End Using

            'Rename after adding?
            If MessageBox.Show("Rename new logo?", "Rename Prompt",
                MessageBoxButtons.YesNo,
                MessageBoxIcon.Question) = DialogResult.Yes Then RenameLogo(newFilename)

        Catch ex As Exception
            ' Handle file save errors
            MessageBox.Show("The logo could not be added or renamed: " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' The extension is always .png, because SaveLogo re-encodes. Example: for logo.jpg, when
    ''' logo.png and logo_1.png exist, the loop tries logo.png, then logo_1.png, and returns
    ''' logo_2.png.
    ''' </summary>
    Private Function GetUniqueFilename(originalName As String) As String

        ' Handle duplicate filenames

        Dim baseName As String = Path.GetFileNameWithoutExtension(originalName)
        Dim extension As String = ".png"
        Dim counter As Integer = 1
        Dim candidateName As String = baseName

        Do While File.Exists(Path.Combine(LogoDirectory, $"{candidateName}{extension}"))
            candidateName = $"{baseName}_{counter}"
            counter += 1
        Loop

        Return $"{candidateName}{extension}"

    End Function

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click

        If lstLogos.SelectedIndex = -1 Then Exit Sub

        If MessageBox.Show("Are you sure you want to delete this logo?",
            "Confirm Delete",
            MessageBoxButtons.YesNo,
            MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub

        Try

            ' The selected logo is normally the one in the preview, and its file stays open until
            ' the image is disposed.
            ReleaseImageResources()  ' Release image first

            Dim selectedFile As String = lstLogos.SelectedItem.ToString()
            Dim logoPath As String = Path.Combine(LogoDirectory, selectedFile)

            ' Retry logic for file deletion
            For retryCount As Integer = 1 To 3
                Try
                    ' Clears attributes such as read-only, which would otherwise make File.Delete
                    ' fail.
                    File.SetAttributes(logoPath, FileAttributes.Normal)
                    File.Delete(logoPath)
                    LoadLogos()
                    Exit For

                Catch
                    ' Up to three attempts with 500 ms between them. After the third failure the
                    ' file is scheduled for deletion at restart, and a message appears only if
                    ' that scheduling also fails.
                    If retryCount = 3 Then
                        If Not MoveFileEx(logoPath, Nothing, MOVEFILE_DELAY_UNTIL_REBOOT) Then MessageBox.Show("The logo could not be deleted.")
                    Else
                        Threading.Thread.Sleep(500)
                    End If
                End Try
            Next

        Catch
            ' Handle deletion errors
        End Try

    End Sub

    Private Sub btnRename_Click(sender As Object, e As EventArgs) Handles btnRename.Click

        If lstLogos.SelectedIndex = -1 Then Exit Sub

        Try
            ' Frees the previewed file so it can be moved.
            ReleaseImageResources()  ' Release image before renaming
            Dim selectedFile As String = lstLogos.SelectedItem.ToString()
            RenameLogo(selectedFile)
        Catch ex As Exception
            ' Handle rename errors
            MessageBox.Show("The logo could not be renamed: " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Builds a small modal dialog in code. The new name is the trimmed text plus .png; for
    ''' example, " Company logo " becomes Company logo.png. File.Move throws when that name already
    ''' exists, and so does the later File.Copy, which does not overwrite.
    ''' </summary>
    Private Sub RenameLogo(oldName As String)

        Using inputForm As New Form()
            inputForm.Text = "Rename Logo"
            inputForm.FormBorderStyle = FormBorderStyle.FixedDialog
            inputForm.StartPosition = FormStartPosition.CenterParent
            inputForm.Width = 300
            inputForm.Height = 150

            Dim txtName As New TextBox() With {
                .Width = 200,
                .Location = New Point(20, 20),
                .Text = Path.GetFileNameWithoutExtension(oldName)
            }

            Dim btnOK As New Button() With {
                .Text = "OK",
                .DialogResult = DialogResult.OK,
                .Location = New Point(20, 60)
            }

            Dim btnCancel As New Button() With {
                .Text = "Cancel",
                .DialogResult = DialogResult.Cancel,
                .Location = New Point(120, 60)
            }

            inputForm.Controls.Add(txtName)
            inputForm.Controls.Add(btnOK)
            inputForm.Controls.Add(btnCancel)
            inputForm.AcceptButton = btnOK
            inputForm.CancelButton = btnCancel

            ' Cancel or closing the dialog leaves the file untouched.
            If inputForm.ShowDialog() = DialogResult.OK Then

                Dim newName As String = $"{txtName.Text.Trim()}.png"
                Dim oldPath As String = Path.Combine(LogoDirectory, oldName)
                Dim newPath As String = Path.Combine(LogoDirectory, newName)

                ' Retry logic for file move
                For retryCount As Integer = 1 To 3
                    Try
                        File.Move(oldPath, newPath)
                        LoadLogos()
                        Exit For

                    Catch
                        If retryCount = 3 Then
                            ' On the last try the move falls back to copy then delete; any
                            ' exception here reaches the caller's Try. When the delete fails the
                            ' copy is removed again, so the logo is not left twice.
                            File.Copy(oldPath, newPath)
                            Try
                                File.Delete(oldPath)
                            Catch
                                File.Delete(newPath)
                                Throw
                            End Try
                            LoadLogos()
                        Else
                            Threading.Thread.Sleep(500)
                        End If
                    End Try
                Next
            End If
        End Using

    End Sub

    ''' <summary>
    ''' The previous image is disposed before the next file is opened, so at most one logo file is
    ''' held open. A failed load clears the preview, and the Finally step keeps the buttons in step
    ''' with the selection.
    ''' </summary>
    Private Sub lstLogos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstLogos.SelectedIndexChanged

        Try
            ReleaseImageResources() 'Release the previous logo selected
            If lstLogos.SelectedIndex <> -1 Then
                Dim selectedFile As String = lstLogos.SelectedItem.ToString()
                Dim logoPath As String = Path.Combine(LogoDirectory, selectedFile)
                currentPreviewImage = Image.FromFile(logoPath)  ' Track new image
                picPreview.Image = currentPreviewImage
            End If
        Catch
            picPreview.Image = Nothing
        Finally
            UpdateButtonStates()
        End Try

    End Sub

    Private Sub ReleaseImageResources()

        If currentPreviewImage IsNot Nothing Then
            Try
                ' The image is detached from the PictureBox before Dispose, so the control never
                ' holds a disposed image.
                picPreview.Image = Nothing
                currentPreviewImage.Dispose()
            Catch
            Finally
                ' Clearing the field in Finally makes further calls do nothing, even if Dispose
                ' threw.
                currentPreviewImage = Nothing
            End Try
        End If

    End Sub

    Private Sub LogoManagerForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closes the previewed file so it is not held open once the form closes.
        ReleaseImageResources()
    End Sub

    Private Sub btnSelect_Click(sender As Object, e As EventArgs) Handles btnSelect.Click
        ConfirmSelection()
    End Sub

    Private Sub lstLogos_DoubleClick(sender As Object, e As EventArgs) Handles lstLogos.DoubleClick
        ConfirmSelection()
    End Sub

    ''' <summary>
    ''' Shared by the Select button and double-click. The file is checked again because the list is
    ''' only refreshed by this form's own actions. Setting DialogResult closes a form shown with
    ''' ShowDialog after handlers of LogoSelected have run.
    ''' </summary>
    Private Sub ConfirmSelection()

        If lstLogos.SelectedIndex <> -1 Then
            Dim selectedFile As String = lstLogos.SelectedItem.ToString()
            Dim selectedPath As String = Path.Combine(LogoDirectory, selectedFile)

            If File.Exists(selectedPath) Then
                RaiseEvent LogoSelected(Me, selectedPath)
                Me.DialogResult = DialogResult.OK
            Else
                MessageBox.Show("Selected logo file not found",
                              "Error",
                              MessageBoxButtons.OK,
                              MessageBoxIcon.Error)
            End If
        End If

    End Sub

End Class
End Namespace
