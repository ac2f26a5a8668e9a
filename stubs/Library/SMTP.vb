' Stand-in for TSSFL.Net.Mail.SMTP and TSSFL.Net.Mail.SecureProtocol, the outside mail library's
' SMTP client. The work is handed to MailKit's SmtpClient (and its proxy clients).
'
' The callers' order:
'   Connect -> TestLogon                         (test an account; TestLogon closes the link)
'   Connect -> Disconnect                        (test a proxy: Connect only opens the link)
'   Connect -> SendMsg -> Disconnect             (one message: SendMsg is a whole session)
'   Connect -> StartSession -> SendMsgOnly ... -> QuitSession -> Disconnect   (one by one)
Imports MailKit.Net.Proxy
Imports MailKit.Net.Smtp
Imports MailKit.Security
Imports Starksoft.Net.Proxy

Namespace TSSFL.Net.Mail
    ''' <summary>Normal (the GUI's name) and None (the service's) both mean a plain connection.</summary>
    Public Enum SecureProtocol
        None = 0
        Normal = 0
        SSL = 1
        TLS = 2
    End Enum

    Public Class SMTP
        Public Event ErrorOccurred(ByVal desc As String)
        Public Event Progress(ByVal id As Integer, ByVal desc As String)

        Public Property Protocol As SecureProtocol = SecureProtocol.None
        Public Property ProxyHost As String = String.Empty
        Public Property ProxyPort As Integer
        Public Property ProxyProtocol As ProxyType = ProxyType.Http
        Public Property ProxyUser As String = String.Empty
        Public Property ProxyPasswd As String = String.Empty
        Public Property SMTPUser As String = String.Empty
        Public Property SMTPPasswd As String = String.Empty

        Private _host As String
        Private _port As Integer
        Private _stream As IO.Stream
        Private _client As SmtpClient

        ''' <summary>Opens the TCP link to host:port, through the proxy when ProxyHost is set. No SMTP yet.</summary>
        Public Function Connect(ByVal host As String, ByVal port As Integer) As Boolean
            Disconnect()
            _host = host
            _port = port
            Try
                If Not String.IsNullOrEmpty(ProxyHost) Then
                    RaiseEvent Progress(1, "Connecting to " & host & ":" & port & " through proxy " & ProxyHost & ":" & ProxyPort)
                    Dim cred As Global.System.Net.NetworkCredential = Nothing
                    If Not String.IsNullOrEmpty(ProxyUser) Then cred = New Global.System.Net.NetworkCredential(ProxyUser, ProxyPasswd)
                    Dim pc As ProxyClient
                    If ProxyProtocol = ProxyType.Socks5 Then
                        pc = If(cred Is Nothing, New Socks5Client(ProxyHost, ProxyPort), New Socks5Client(ProxyHost, ProxyPort, cred))
                    Else
                        pc = If(cred Is Nothing, New HttpProxyClient(ProxyHost, ProxyPort), New HttpProxyClient(ProxyHost, ProxyPort, cred))
                    End If
                    _stream = pc.Connect(host, port)
                Else
                    RaiseEvent Progress(1, "Connecting to " & host & ":" & port)
                    Dim tc As New Global.System.Net.Sockets.TcpClient()
                    tc.Connect(host, port)
                    _stream = tc.GetStream()
                End If
                RaiseEvent Progress(2, "Connected to " & host & ":" & port)
                Return True
            Catch ex As Exception
                _stream = Nothing
                RaiseEvent ErrorOccurred("Cannot connect to " & host & ":" & port & If(String.IsNullOrEmpty(ProxyHost), "", " through proxy " & ProxyHost & ":" & ProxyPort) & ": " & ex.Message)
                Return False
            End Try
        End Function

        ''' <summary>Greeting, EHLO, SSL or STARTTLS and AUTH on the open link, then QUIT.</summary>
        Public Function TestLogon() As Boolean
            If Not StartSession() Then
                Disconnect()
                Return False
            End If
            QuitSession()
            Disconnect()
            Return True
        End Function

        ''' <summary>Greeting, EHLO, SSL or STARTTLS and AUTH (when SMTPUser is set and the server offers it) on the open link.</summary>
        Public Function StartSession() As Boolean
            If _stream Is Nothing Then
                RaiseEvent ErrorOccurred("Not connected to the SMTP server.")
                Return False
            End If
            Try
                RaiseEvent Progress(3, "Starting the SMTP session with " & _host)
                _client = New SmtpClient()
                ' Any server certificate is accepted (test servers use self-signed ones).
                _client.ServerCertificateValidationCallback = Function(sender, cert, chain, errors) True
                _client.CheckCertificateRevocation = False
                Dim opt As SecureSocketOptions = SecureSocketOptions.None
                If Protocol = SecureProtocol.SSL Then opt = SecureSocketOptions.SslOnConnect
                If Protocol = SecureProtocol.TLS Then opt = SecureSocketOptions.StartTls
                Dim s As IO.Stream = _stream
                _stream = Nothing   ' the client owns it from here
                _client.Connect(s, _host, _port, opt)
                ' As System.Net.Mail does, no logon is tried on a server that offers no AUTH.
                If Not String.IsNullOrEmpty(SMTPUser) AndAlso _client.Capabilities.HasFlag(SmtpCapabilities.Authentication) Then
                    RaiseEvent Progress(4, "Logging on as " & SMTPUser)
                    _client.Authenticate(SMTPUser, If(SMTPPasswd, String.Empty))
                End If
                RaiseEvent Progress(5, "Session started")
                Return True
            Catch ex As Exception
                RaiseEvent ErrorOccurred("SMTP session with " & _host & ":" & _port & " failed: " & ex.Message)
                Return False
            End Try
        End Function

        ''' <summary>Sends one message on a session StartSession opened.</summary>
        Public Function SendMsgOnly(ByVal tmm As TMailMessage) As Boolean
            If _client Is Nothing OrElse Not _client.IsConnected Then
                RaiseEvent ErrorOccurred("No SMTP session is open.")
                Return False
            End If
            Try
                RaiseEvent Progress(6, "Sending the message")
                Using m As MimeKit.MimeMessage = tmm.ToMimeMessage()
                    _client.Send(m)
                End Using
                RaiseEvent Progress(7, "Message sent")
                Return True
            Catch ex As Exception
                RaiseEvent ErrorOccurred("Sending failed: " & ex.Message)
                Return False
            End Try
        End Function

        ''' <summary>A whole session on the open link: StartSession, SendMsgOnly, QuitSession.</summary>
        Public Function SendMsg(ByVal tmm As TMailMessage) As Boolean
            If Not StartSession() Then Return False
            SendMsg = SendMsgOnly(tmm)
            QuitSession()
        End Function

        ''' <summary>QUIT, and the link closes.</summary>
        Public Sub QuitSession()
            Try
                If _client IsNot Nothing AndAlso _client.IsConnected Then
                    _client.Disconnect(True)
                    RaiseEvent Progress(8, "Session closed")
                End If
            Catch
            End Try
        End Sub

        ''' <summary>Closes the link without QUIT.</summary>
        Public Sub Disconnect()
            Try
                If _client IsNot Nothing Then _client.Dispose()
            Catch
            End Try
            _client = Nothing
            Try
                If _stream IsNot Nothing Then _stream.Dispose()
            Catch
            End Try
            _stream = Nothing
        End Sub
    End Class
End Namespace
