' Stand-in for the three servers that the program names and that can't be had here, on this
' machine (127.0.0.1): the usage statistics server (POST /dpt appends the posted fields, as sent,
' one post a line, to a log file), the vendor's update server (GET /allapps/ETF4RP-version.txt
' answers the version file) and the vendor's licence server (GET /dptUsers/<id> always refuses).
' Arguments: listener prefix, version file, log file.
Public Module StandInServer

    Public Sub Main(args As String())
        Dim prefix As String = If(args.Length > 0, args(0), "http://127.0.0.1:8642/")
        Dim versionFile As String = If(args.Length > 1, args(1), "ETF4RP-version.txt")
        Dim logFile As String = If(args.Length > 2, args(2), "stats.log")

        Dim listener As New HttpListener()
        listener.Prefixes.Add(prefix)
        listener.Start()
        Console.WriteLine("Stand-in server on " & prefix)
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Try
                Answer(context, versionFile, logFile)
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            Finally
                context.Response.Close()
            End Try
        Loop
    End Sub

    Private Sub Answer(context As HttpListenerContext, versionFile As String, logFile As String)
        Dim request As HttpListenerRequest = context.Request
        Dim path As String = request.Url.AbsolutePath
        Dim body As String = ""

        If request.HttpMethod = "POST" AndAlso path = "/dpt" Then
            Using reader As New StreamReader(request.InputStream, request.ContentEncoding)
                File.AppendAllText(logFile, reader.ReadToEnd() & Environment.NewLine)
            End Using
            body = "OK"
        ElseIf request.HttpMethod = "GET" AndAlso path = "/allapps/ETF4RP-version.txt" Then
            body = File.ReadAllText(versionFile)
        Else
            ' The licence check (/dptUsers/<id>) and anything else: refused.
            context.Response.StatusCode = 404
            body = "Not found"
        End If

        Dim bytes As Byte() = Text.Encoding.UTF8.GetBytes(body)
        context.Response.ContentType = "text/plain; charset=utf-8"
        context.Response.OutputStream.Write(bytes, 0, bytes.Length)
    End Sub

End Module
