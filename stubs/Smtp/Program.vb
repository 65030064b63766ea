' SmtpStandIn: a stand-in for Gmail's SMTP server (smtp.gmail.com, port 587, STARTTLS, AUTH
' LOGIN/PLAIN) for NorreLio's development and tests. NorreLio's SendSMTPGMail talks to it instead of
' Gmail; every message it accepts is kept as a raw .eml file (the DATA as sent) in a folder.
'
' Start (after make-cert.sh has made and trusted the certificate):
'   dotnet run --project stubs/Smtp -- --cert DIR/localhost.pfx [--certpassword PW]
'       --user ADDRESS --password PW --mail MAILDIR [--port 587]
' It listens on 127.0.0.1 only and prints "listening on 127.0.0.1:PORT" once it accepts connections.

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography.X509Certificates

Module Program

    ' Mono's SmtpClient speaks TLS 1.0 only, with SHA-1 cipher suites, which OpenSSL 3 allows only at
    ' security level 0: SmtpStandIn.openssl.cnf says so. OpenSSL reads OPENSSL_CONF when .NET first
    ' uses it, so it is set before any certificate is loaded, in the native environment (which
    ' Environment.SetEnvironmentVariable does not change on Linux).
    <DllImport("libc", CharSet:=CharSet.Ansi)>
    Private Function setenv(name As String, value As String, overwrite As Integer) As Integer
    End Function

    Function Main(args As String()) As Integer
        If Not OperatingSystem.IsWindows() Then
            setenv("OPENSSL_CONF", Path.Combine(AppContext.BaseDirectory, "SmtpStandIn.openssl.cnf"), 1)
        End If

        Dim opts As New Dictionary(Of String, String)(StringComparer.Ordinal) From {
            {"--port", "587"}, {"--certpassword", ""}, {"--cert", Nothing},
            {"--user", Nothing}, {"--password", Nothing}, {"--mail", Nothing}}
        Dim i = 0
        While i < args.Length
            If Not opts.ContainsKey(args(i)) OrElse i + 1 >= args.Length Then Return Usage("bad option: " & args(i))
            opts(args(i)) = args(i + 1)
            i += 2
        End While
        For Each required In {"--cert", "--user", "--password", "--mail"}
            If opts(required) Is Nothing Then Return Usage("missing " & required)
        Next
        Dim port As Integer
        If Not Integer.TryParse(opts("--port"), port) OrElse port < 1 OrElse port > 65535 Then Return Usage("bad --port")

        ' The .pfx that make-cert.sh writes, with its --certpassword.
        Dim cert = X509CertificateLoader.LoadPkcs12FromFile(opts("--cert"), opts("--certpassword"))
        If Not cert.HasPrivateKey Then Return Usage("the certificate has no private key")

        Dim mailDir = Path.GetFullPath(opts("--mail"))
        Directory.CreateDirectory(mailDir)

        Dim config As New SmtpConfig With {
            .Certificate = cert,
            .HostName = cert.GetNameInfo(X509NameType.DnsName, False),
            .User = opts("--user"),
            .Password = opts("--password"),
            .MailDir = mailDir}

        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine($"listening on 127.0.0.1:{port} as {config.HostName}; mail kept in {mailDir}")
        Dim sessionId = 0
        Do
            Dim client = listener.AcceptTcpClient()
            sessionId += 1
            Dim session As New SmtpSession(client, config, sessionId)
            Task.Run(AddressOf session.Run)
        Loop
    End Function

    Private Function Usage(problem As String) As Integer
        Console.Error.WriteLine("SmtpStandIn: " & problem)
        Console.Error.WriteLine("usage: SmtpStandIn --cert FILE.pfx [--certpassword PW]")
        Console.Error.WriteLine("                   --user ADDRESS --password PW --mail DIR [--port 587]")
        Return 2
    End Function

End Module

''' <summary>What every session shares; set once at start-up.</summary>
Public NotInheritable Class SmtpConfig
    Public Property Certificate As X509Certificate2
    Public Property HostName As String
    Public Property User As String
    Public Property Password As String
    Public Property MailDir As String
End Class
