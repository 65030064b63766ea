' SmtpStandIn: a stand-in for Gmail's SMTP server for NorreLio's development and tests.
' One SMTP conversation on one connection: EHLO/HELO, STARTTLS, AUTH LOGIN/PLAIN, MAIL, RCPT, DATA,
' RSET, NOOP, QUIT. Replies follow Gmail's wording where a client might show them to a person.

Imports System.IO
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Authentication
Imports System.Text
Imports System.Threading

''' <summary>
''' Runs one SMTP conversation for each accepted connection. Run reads command lines through
''' LineReader and dispatches them by verb. STARTTLS swaps the stream and the reader for an
''' SslStream and clears both the login and the envelope. AUTH checks a single user and password
''' taken from SmtpConfig. MAIL and RCPT build an envelope, and DATA turns it into a .eml file in
''' MailDir, then clears it for the next message.
''' </summary>
Public NotInheritable Class SmtpSession

    Private Shared s_messageCount As Integer
    Private Shared ReadOnly Latin1 As Encoding = Encoding.Latin1

    Private ReadOnly _client As TcpClient
    Private ReadOnly _config As SmtpConfig
    Private ReadOnly _id As Integer
    Private _stream As Stream
    Private _reader As LineReader
    Private _tls As Boolean
    Private _authenticated As Boolean
    Private _from As String
    Private ReadOnly _recipients As New List(Of String)

    Public Sub New(client As TcpClient, config As SmtpConfig, id As Integer)
        _client = client
        _config = config
        _id = id
    End Sub

    Public Sub Run()
        Try
            Using _client
                _client.ReceiveTimeout = 300000
                _stream = _client.GetStream()
                _reader = New LineReader(_stream)
                Log("connected")
                Reply($"220 {_config.HostName} ESMTP NorreLio Gmail stand-in ready")
                Do
                    Dim line = _reader.ReadLine()
                    If line Is Nothing Then Exit Do
                    Dim space = line.IndexOf(" "c)
                    Dim verb = If(space < 0, line, line.Substring(0, space)).ToUpperInvariant()
                    Dim arg = If(space < 0, "", line.Substring(space + 1).Trim())
                    Log("C: " & If(verb = "AUTH", "AUTH " & arg.Split(" "c)(0) & " ...", line))
                    Select Case verb
                        Case "EHLO" : Ehlo(arg)
                        Case "HELO" : ResetEnvelope() : Reply($"250 {_config.HostName} at your service")
                        Case "STARTTLS" : If Not StartTls(arg) Then Exit Do
                        Case "AUTH" : Auth(arg)
                        Case "MAIL" : Mail(arg)
                        Case "RCPT" : Rcpt(arg)
                        Case "DATA" : If Not Data(arg) Then Exit Do
                        Case "RSET" : ResetEnvelope() : Reply("250 2.1.5 Flushed")
                        Case "NOOP" : Reply("250 2.0.0 OK")
                        Case "QUIT" : Reply("221 2.0.0 closing connection") : Exit Do
                        Case Else : Reply("502 5.5.1 Unrecognized command.")
                    End Select
                Loop
            End Using
        Catch ex As Exception
            Log("connection ended: " & ex.GetBaseException().Message)
            Return
        End Try
        Log("closed")
    End Sub

    Private Sub Ehlo(arg As String)
        If arg = "" Then Reply("501 5.5.4 Empty EHLO argument not allowed.") : Return
        ResetEnvelope()
        ' Gmail's EHLO reply also lists SIZE and further AUTH mechanisms such as XOAUTH2. Here
        ' only these four lines are sent, and a MAIL parameter such as SIZE=1 is ignored rather
        ' than checked.
        Reply($"250-{_config.HostName} at your service, [127.0.0.1]",
              "250-8BITMIME",
              If(_tls, "250-AUTH LOGIN PLAIN", "250-STARTTLS"),
              "250 ENHANCEDSTATUSCODES")
    End Sub

    ''' <summary>Returns False when the handshake failed and the connection must be dropped.</summary>
    Private Function StartTls(arg As String) As Boolean
        If _tls Then Reply("503 5.5.1 TLS already active.") : Return True
        If arg <> "" Then Reply("501 5.5.4 Syntax error, STARTTLS takes no parameters.") : Return True
        Reply("220 2.0.0 Ready to start TLS")
        Dim ssl As New SslStream(_stream, False)
        Try
            ' Mono's SmtpClient asks for SslProtocols.Default, which is TLS 1.0 only, so 1.0 and 1.1
            ' are accepted besides 1.2 and 1.3.
#Disable Warning BC40000, SYSLIB0039
            ssl.AuthenticateAsServer(New SslServerAuthenticationOptions With {
                .ServerCertificate = _config.Certificate,
                .ClientCertificateRequired = False,
                .EnabledSslProtocols = SslProtocols.Tls Or SslProtocols.Tls11 Or SslProtocols.Tls12 Or SslProtocols.Tls13})
#Enable Warning BC40000, SYSLIB0039
        Catch ex As Exception When TypeOf ex Is AuthenticationException OrElse TypeOf ex Is IOException
            Log("TLS handshake failed: " & ex.GetBaseException().Message)
            Return False
        End Try
        Log($"TLS up: {ssl.SslProtocol}, {ssl.NegotiatedCipherSuite}")
        ' RFC 3207: forget everything learned before TLS, including anything the client pipelined.
        _stream = ssl
        _reader = New LineReader(ssl)
        _tls = True
        _authenticated = False
        ResetEnvelope()
        Return True
    End Function

    Private Sub Auth(arg As String)
        If Not _tls Then Reply("530 5.7.0 Must issue a STARTTLS command first.") : Return
        If _authenticated Then Reply("503 5.5.1 Already authenticated.") : Return
        Dim parts = arg.Split(" "c, StringSplitOptions.RemoveEmptyEntries)
        If parts.Length = 0 Then Reply("501 5.5.2 Syntax error.") : Return
        Dim initial = If(parts.Length > 1, parts(1), Nothing)
        Dim user As String, password As String
        Select Case parts(0).ToUpperInvariant()
            Case "LOGIN"
                user = If(initial Is Nothing, Challenge("VXNlcm5hbWU6"), Decode(initial)) ' "Username:"
                If user Is Nothing Then Return
                password = Challenge("UGFzc3dvcmQ6") ' "Password:"
                If password Is Nothing Then Return
            Case "PLAIN"
                ' authorization-id NUL user NUL password
                Dim response = If(initial Is Nothing, Challenge(""), Decode(initial))
                If response Is Nothing Then Return
                Dim fields = response.Split(ChrW(0))
                If fields.Length <> 3 Then Reply("501 5.5.2 Cannot Decode response.") : Return
                user = fields(1)
                password = fields(2)
            Case Else
                Reply("504 5.7.4 Unrecognized authentication type.") : Return
        End Select
        If String.Equals(user, _config.User, StringComparison.OrdinalIgnoreCase) AndAlso
           String.Equals(password, _config.Password, StringComparison.Ordinal) Then
            _authenticated = True
            Log("authenticated as " & user)
            Reply("235 2.7.0 Accepted")
        Else
            Log("refused credentials for " & user)
            Reply("535-5.7.8 Username and Password not accepted. For more information, go to",
                  "535 5.7.8  https://support.google.com/mail/?p=BadCredentials - gsmtp")
        End If
    End Sub

    ''' <summary>Sends a 334 challenge and returns the decoded answer, or Nothing (already answered) on "*" or bad base64.</summary>
    Private Function Challenge(prompt As String) As String
        Reply("334 " & prompt)
        Dim answer = _reader.ReadLine()
        If answer Is Nothing Then Throw New IOException("connection closed during AUTH")
        If answer.Trim() = "*" Then Reply("501 5.7.0 Authentication aborted.") : Return Nothing
        Return Decode(answer)
    End Function

    Private Function Decode(base64 As String) As String
        If base64.Trim() = "=" Then Return ""
        Try
            Return Encoding.UTF8.GetString(Convert.FromBase64String(base64.Trim()))
        Catch ex As FormatException
            Reply("501 5.5.2 Cannot Decode response.")
            Return Nothing
        End Try
    End Function

    Private Sub Mail(arg As String)
        If Not _tls Then Reply("530 5.7.0 Must issue a STARTTLS command first.") : Return
        If Not _authenticated Then
            Reply("530-5.7.0 Authentication Required. For more information, go to",
                  "530 5.7.0  https://support.google.com/mail/?p=WantAuthError - gsmtp")
            Return
        End If
        If _from IsNot Nothing Then Reply("503 5.5.1 Nested MAIL command.") : Return
        Dim address = PathArgument(arg, "FROM:")
        If address Is Nothing Then Reply("555 5.5.2 Syntax error.") : Return
        _from = address
        Reply("250 2.1.0 OK")
    End Sub

    Private Sub Rcpt(arg As String)
        If _from Is Nothing Then Reply("503 5.5.1 MAIL first.") : Return
        Dim address = PathArgument(arg, "TO:")
        If String.IsNullOrEmpty(address) Then Reply("555 5.5.2 Syntax error.") : Return
        ' Any bracketed address is accepted as a recipient, with no check of its form or domain,
        ' unlike Gmail, which refuses addresses it cannot parse.
        _recipients.Add(address)
        Reply("250 2.1.5 OK")
    End Sub

    ''' <summary>"FROM:&lt;a@b&gt; SIZE=1" gives "a@b"; Nothing when the keyword or brackets are missing.</summary>
    Private Shared Function PathArgument(arg As String, keyword As String) As String
        If Not arg.StartsWith(keyword, StringComparison.OrdinalIgnoreCase) Then Return Nothing
        Dim rest = arg.Substring(keyword.Length).Trim()
        Dim close = rest.IndexOf(">"c)
        If Not rest.StartsWith("<") OrElse close < 0 Then Return Nothing
        Return rest.Substring(1, close - 1)
    End Function

    ''' <summary>Reads the message up to the lone dot and keeps it; False if the connection dropped.</summary>
    Private Function Data(arg As String) As Boolean
        If _from Is Nothing Then Reply("503 5.5.1 MAIL first.") : Return True
        If _recipients.Count = 0 Then Reply("503 5.5.1 RCPT first.") : Return True
        If arg <> "" Then Reply("501 5.5.4 Syntax error, DATA takes no parameters.") : Return True
        Reply("354 Go ahead")
        ' No size limit applies here: the whole message is held in memory, whereas Gmail refuses
        ' messages over its limit.
        Dim raw As New MemoryStream()
        Do
            Dim line = _reader.ReadLine()
            If line Is Nothing Then Log("connection dropped during DATA; nothing kept") : Return False
            If line = "." Then Exit Do
            If line.StartsWith(".") Then line = line.Substring(1) ' dot-unstuffing (RFC 5321 4.5.2)
            Dim bytes = Latin1.GetBytes(line & vbCrLf)
            raw.Write(bytes, 0, bytes.Length)
        Loop
        Dim number = Interlocked.Increment(s_messageCount)
        Dim name = $"{DateTime.UtcNow:yyyyMMdd-HHmmss-fff}-{number:D4}"
        Dim target = Path.Combine(_config.MailDir, name & ".eml")
        ' Written under another name first, so that a watcher never sees half a message.
        File.WriteAllBytes(target & ".part", raw.ToArray())
        ' The message is only kept as this file and never relayed, and no Received or other header
        ' is added to what the client sent.
        File.Move(target & ".part", target)
        Log($"kept {target} ({raw.Length} bytes) from <{_from}> to <{String.Join(">, <", _recipients)}>")
        ResetEnvelope()
        Reply($"250 2.0.0 OK {name} - gsmtp")
        Return True
    End Function

    Private Sub ResetEnvelope()
        _from = Nothing
        _recipients.Clear()
    End Sub

    Private Sub Reply(ParamArray lines As String())
        Dim bytes = Encoding.ASCII.GetBytes(String.Join(vbCrLf, lines) & vbCrLf)
        _stream.Write(bytes, 0, bytes.Length)
        _stream.Flush()
    End Sub

    Private Sub Log(text As String)
        Console.WriteLine($"[{_id}] {text}")
    End Sub

End Class

''' <summary>Reads CRLF (or bare LF) terminated lines from a stream, byte for byte as Latin-1 text.</summary>
Public NotInheritable Class LineReader

    Private Const MaxLine As Integer = 1 << 20
    Private ReadOnly _stream As Stream
    Private ReadOnly _buffer(16383) As Byte
    Private _position As Integer
    Private _length As Integer

    Public Sub New(stream As Stream)
        _stream = stream
    End Sub

    ''' <summary>The next line without its line ending; Nothing at the end of the stream.</summary>
    Public Function ReadLine() As String
        Dim line As New MemoryStream()
        Do
            If _position = _length Then
                _length = _stream.Read(_buffer, 0, _buffer.Length)
                _position = 0
                If _length = 0 Then Return If(line.Length = 0, Nothing, Finish(line))
            End If
            Dim newline = Array.IndexOf(_buffer, CByte(10), _position, _length - _position)
            Dim stop_ = If(newline < 0, _length, newline)
            line.Write(_buffer, _position, stop_ - _position)
            _position = If(newline < 0, _length, newline + 1)
            If newline >= 0 Then Return Finish(line)
            If line.Length > MaxLine Then Throw New IOException("line too long")
        Loop
    End Function

    Private Shared Function Finish(line As MemoryStream) As String
        Dim text = Encoding.Latin1.GetString(line.GetBuffer(), 0, CInt(line.Length))
        Return If(text.EndsWith(vbCr), text.Substring(0, text.Length - 1), text)
    End Function

End Class
