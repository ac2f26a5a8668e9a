' Stand-in for the program maker's web service, which the desktop program and the Windows
' service reach through their URL settings (u_getdate, u_ver, u_getspent, u_updatespent,
' u_notifier; u_server is the host TestProxy connects to on port 80).
' Usage: WebService.exe [port (default 80)] [newest version (default: appSettings "ver")]
' Answers on http://localhost:<port>/ :
'   /getdate      today's date from the clock, yyyy-MM-dd
'   /ver          the newest version ("18.4" means up to date)
'   /getspent, /updatespent, /notifier   paid licences only: always refused (403)
'   anything else 404
' Logs each request line to the console and runs until killed.
Module WebService

    Sub Main(ByVal args() As String)
        Dim port As Integer = 80
        If args.Length > 0 Then port = CInt(args(0))
        Dim ver As String = ConfigurationManager.AppSettings("ver")
        If String.IsNullOrEmpty(ver) Then ver = "18.4"
        If args.Length > 1 Then ver = args(1)

        Dim listener As New HttpListener
        listener.Prefixes.Add("http://localhost:" & port & "/")
        listener.Start()
        Console.WriteLine("Listening on http://localhost:" & port & "/ (ver " & ver & ")")

        Do
            Dim ctx As HttpListenerContext = listener.GetContext()
            Dim req As HttpListenerRequest = ctx.Request
            Dim res As HttpListenerResponse = ctx.Response
            Console.WriteLine(Format(Now, "yyyy-MM-dd HH:mm:ss") & " " & req.HttpMethod & " " & _
                              req.RawUrl & " HTTP/" & req.ProtocolVersion.ToString)
            Dim body As String = String.Empty
            Select Case req.Url.AbsolutePath.ToLowerInvariant
                Case "/getdate"
                    body = Format(Today, "yyyy-MM-dd")
                Case "/ver"
                    body = ver
                Case "/getspent", "/updatespent", "/notifier"
                    res.StatusCode = 403
                Case Else
                    res.StatusCode = 404
            End Select
            Try
                res.ContentType = "text/plain"
                Dim data() As Byte = Encoding.ASCII.GetBytes(body)
                res.ContentLength64 = data.Length
                res.OutputStream.Write(data, 0, data.Length)
                res.Close()
            Catch ex As Exception
                Console.WriteLine("  " & ex.Message)
            End Try
        Loop
    End Sub

End Module
