' Shows an about dialog that loads two RTF documents from the Resources folder beside the
' executable and offers an update check. The check reads a URL from app settings, downloads
' key=value text, and compares its latest_version entry with the version shown on Form1. If the
' downloaded version is newer, it offers the installer download. The button is disabled while the
' check runs and restored in Finally.
Imports System.Net
Imports System.IO

Namespace EmbeddedFontTester
Public Class aboutForm
    ''' <summary>
    ''' Takes the icon from an open Form1 if there is one, otherwise the designer icon stays. Both
    ''' RTF loads share one Try, so a failure on the about file skips the changelog.
    ''' </summary>
    Private Sub about_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Set the application icon from the Form1
        If Application.OpenForms.OfType(Of Form1)().Any() Then
            Me.Icon = Application.OpenForms.OfType(Of Form1)().First().Icon
        End If

        Dim aboutPath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Resources", "about.rtf")
        Dim changelogPath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Resources", "changelog.rtf")
        Try
            ' Load the RTF files
            rtBoxAbout.LoadFile(aboutPath, RichTextBoxStreamType.RichText)
            rtBoxChangelog.LoadFile(changelogPath, RichTextBoxStreamType.RichText)
        Catch ex As Exception
            MessageBox.Show("Failed to load file: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Async Sub btnCheckUpdate_Click(sender As Object, e As EventArgs) Handles btnCheckUpdate.Click
        ' Saved before the button text changes so Finally can put it back.
        Dim originalText As String = btnCheckUpdate.Text

        Try
            ' Update button text and disable it
            btnCheckUpdate.Text = "Checking..."
            btnCheckUpdate.Enabled = False


            ' Wait for a moment (for UI compatibility)
            Await Task.Delay(2000) ' Adjusting the wait time as necessary

            Dim versionUrl As String = System.Configuration.ConfigurationManager.AppSettings("UpdateUrl")
            ' Form1.appVer.Text must parse as a Version such as "1.2.0"; otherwise Version.Parse
            ' throws and the Catch reports it.
            Dim currentVersion As Version = Version.Parse(Form1.appVer.Text)

            Dim versionText As String = Await (New WebClient()).DownloadStringTaskAsync(versionUrl)

            Dim versionData As New Dictionary(Of String, String)
            ' Lines without exactly one '=' are skipped and a repeated key keeps its last value;
            ' "latest_version = 1.3" gives the key "latest_version" and the value "1.3".
            For Each line As String In versionText.Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)
                Dim parts As String() = line.Split("="c)
                If parts.Length = 2 Then
                    versionData(parts(0).Trim()) = parts(1).Trim()
                End If
            Next

            ' A missing latest_version key throws KeyNotFoundException, which the Catch below
            ' reports.
            Dim latestVersion As Version = Version.Parse(versionData("latest_version"))

            ' Compares each version component as a number, so 1.10 counts as newer than 1.9.
            If latestVersion > currentVersion Then
                Dim result As DialogResult = MessageBox.Show("A new version is available! Would you like to download it now?",
                                                         "Update Available", MessageBoxButtons.YesNo, MessageBoxIcon.Information)

                If result = DialogResult.Yes Then
                    Process.Start("https://vendor.example/allapps/Setup_ETF4RP.exe")
                End If
            Else
                MessageBox.Show("You are currently using the latest version.", "Update Check", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show("Failed to check updates: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Reset button text and enable it
            btnCheckUpdate.Text = originalText
            btnCheckUpdate.Enabled = True
        End Try
    End Sub
End Class
End Namespace
