Imports System.Net

Namespace EmbeddedFontTester
Public Class regCheckForm
    Inherits Form

    ''' <summary>
    ''' Captured at the end of Load, after Button1 may already have been moved onto Button2's spot,
    ''' and restored when a check fails.
    ''' </summary>
    Dim originalButton1Location As Point

    ''' <summary>
    ''' The check address is the configured prefix followed by the user ID. Each click creates a new
    ''' WebClient and downloads asynchronously, so the form stays responsive.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim domainName As String = System.Configuration.ConfigurationManager.AppSettings("RegCheckUrl") & Form1.userID.Text
        Me.Label1.Text = "Checking..."
        Dim client As New WebClient()
        AddHandler client.DownloadStringCompleted, AddressOf WebClient_DownloadStringCompleted
        client.DownloadStringAsync(New Uri(domainName))
    End Sub

    ''' <summary>
    ''' The completion callback may arrive off the UI thread, so it re-enters itself through
    ''' BeginInvoke. Only whether the request raised an error decides the outcome; any successful
    ''' response counts as registered, whatever its body.
    ''' </summary>
    Private Sub WebClient_DownloadStringCompleted(sender As Object, e As System.Net.DownloadStringCompletedEventArgs)
        If Me.InvokeRequired Then
            Me.BeginInvoke(Sub() WebClient_DownloadStringCompleted(sender, e))
        Else
            If e.Error IsNot Nothing Then
                Form1.regCheck.Text = "unregistered"
                Form1.btnHelp.Visible = True

                Me.Button2.Visible = True
                Me.Label1.Text = "Sorry. Please register."
                Me.Label1.ForeColor = Color.Red
                Me.Label1.Font = New Font(Me.Label1.Font, FontStyle.Bold)

                Me.Button1.Location = originalButton1Location
            Else
                Form1.regCheck.Text = "registered"
                Form1.btnHelp.Visible = False

                Me.Button2.Visible = False
                Me.Label1.Text = "Congrats! Registered."
                Me.Label1.ForeColor = Color.Green
                Me.Label1.Font = New Font(Me.Label1.Font, FontStyle.Bold)
                ' Button1 takes the place of the hidden Button2.
                Me.Button1.Location = New Point(Me.Button2.Left, Me.Button2.Top)
            End If
        End If
    End Sub

    Private Sub regCheckForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim uid As String = Form1.userID.Text
        Dim uiText As String = String.Format("(Your ID: {0})", uid)
        Me.Label1.Width = 280
        ' Only the exact text "unregistered" shows the register button; any other value is treated
        ' as verified.
        If Form1.regCheck.Text = "unregistered" Then
            Me.Button2.Visible = True
            Me.Label1.Text = String.Format("Registration Required! {0}", uiText)
            Me.Label1.ForeColor = Color.Red
        Else
            Me.Button2.Visible = False
            Me.Button1.Left = Me.Button2.Left
            Me.Button1.Top = Me.Button2.Top

            Me.Label1.Text = String.Format("Registration Verified! {0}", uiText)
            Me.Label1.ForeColor = Color.DarkGreen
        End If
        ' Uses the icon of the first open Form1, if there is one.
        If Application.OpenForms.OfType(Of Form1)().Any Then Me.Icon = Application.OpenForms.OfType(Of Form1).First().Icon
        originalButton1Location = Button1.Location
    End Sub

    ''' <summary>
    ''' Opens the store page, with the user ID as a query value, in the system's default handler.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim uid As String = Form1.userID.Text
        Dim url As String = "https://www.vendor.example/store/dpt/?app_user_id=" & uid
        System.Diagnostics.Process.Start(url)
    End Sub

End Class
End Namespace
