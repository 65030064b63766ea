' SqlServerStandIn: a stand-in for SQL Server for NorreLio's development and tests.
' It speaks TDS to System.Data.SqlClient and hands the statements to SQLite.
' This file: command line, TCP listener on 127.0.0.1, one thread per connection.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module Program
    Public Port As Integer = 1433
    Public DataDir As String = "data"
    Public LoginUser As String = "sa"
    Public LoginPassword As String = ""
    Public Verbose As Boolean = False
    Public Script As String = Nothing
    Public ScriptDatabase As String = Nothing

    Function Main(args As String()) As Integer
        Dim i = 0
        While i < args.Length
            Dim a = args(i).ToLowerInvariant()
            Dim v As String = If(i + 1 < args.Length, args(i + 1), Nothing)
            Select Case a
                Case "--port" : Port = CInt(v) : i += 1
                Case "--data" : DataDir = v : i += 1
                Case "--user" : LoginUser = v : i += 1
                Case "--password" : LoginPassword = v : i += 1
                Case "--verbose" : Verbose = True
                Case "--script" : Script = v : i += 1
                Case "--database" : ScriptDatabase = v : i += 1
                Case Else
                    Console.Error.WriteLine("usage: SqlServerStandIn [--port N] [--data DIR] [--user NAME] [--password PW] [--verbose] [--database DB --script FILE.sql]")
                    Return 2
            End Select
            i += 1
        End While
        DataDir = Path.GetFullPath(DataDir)
        Directory.CreateDirectory(DataDir)
        SQLitePCL.Batteries_V2.Init()
        If Script IsNot Nothing Then Return RunScript()

        Dim listener As New TcpListener(IPAddress.Loopback, Port)
        listener.Start()
        Console.WriteLine("SqlServerStandIn listening on 127.0.0.1:" & Port & ", data in " & DataDir)
        Dim spid = 50
        Do
            Dim client = listener.AcceptTcpClient()
            client.NoDelay = True
            ' Session ids grow by one per connection and are never given back, while SQL Server
            ' reuses the ids of closed sessions.
            spid += 1
            Dim conn As New TdsConnection(client, spid)
            Dim t As New Thread(AddressOf conn.Run)
            t.IsBackground = True
            t.Start()
        Loop
    End Function

    ' Runs a T-SQL file as one batch against a database in the data folder, as a client would send it.
    Private Function RunScript() As Integer
        Dim s As New Session()
        Try
            s.UseDatabase(ScriptDatabase)
            s.ExecuteBatch(File.ReadAllText(Script), New Dictionary(Of String, Object), New List(Of StmtResult))
            Console.WriteLine("applied " & Script & " to " & ScriptDatabase)
            Return 0
        Catch ex As SqlError
            Console.Error.WriteLine("Msg " & ex.Number & ": " & ex.Message)
            Return 1
        Finally
            s.Close()
        End Try
    End Function

    Public Sub Log(msg As String)
        If Verbose Then Console.WriteLine(DateTime.Now.ToString("HH:mm:ss.fff") & " " & msg)
    End Sub
End Module
