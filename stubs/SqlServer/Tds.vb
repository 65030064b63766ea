' SqlServerStandIn: a stand-in for SQL Server for NorreLio's development and tests.
' It speaks TDS to System.Data.SqlClient and hands the statements to SQLite.
' This file: the TDS side (MS-TDS 7.4): packets, PRELOGIN, LOGIN7, SQL batches, RPC
' (sp_executesql), and the tokens of the answers (LOGINACK, ENVCHANGE, COLMETADATA, ROW, DONE, ERROR).
Imports System.IO
Imports System.Net.Sockets
Imports System.Text

' Builds the bytes of a token stream (little-endian unless said otherwise).
Public Class TdsBuf
    Public Ms As New MemoryStream()
    Public Sub U8(v As Integer)
        Ms.WriteByte(CByte(v And &HFF))
    End Sub
    Public Sub U16(v As Integer)
        U8(v) : U8(v >> 8)
    End Sub
    Public Sub I32(v As Integer)
        Ms.Write(BitConverter.GetBytes(v), 0, 4)
    End Sub
    Public Sub I64(v As Long)
        Ms.Write(BitConverter.GetBytes(v), 0, 8)
    End Sub
    Public Sub Raw(b As Byte())
        Ms.Write(b, 0, b.Length)
    End Sub
    Public Sub UStr(s As String)
        Raw(Encoding.Unicode.GetBytes(s))
    End Sub
    Public Sub BVar(s As String)   ' B_VARCHAR: 1-byte length in characters
        U8(s.Length) : UStr(s)
    End Sub
    Public Sub UsVar(s As String)  ' US_VARCHAR: 2-byte length in characters
        U16(s.Length) : UStr(s)
    End Sub
    Public ReadOnly Property Pos As Integer
        Get
            Return CInt(Ms.Position)
        End Get
    End Property
End Class

Public Class TdsConnection
    ' SQL_Latin1_General_CP1_CI_AS: LCID 0x0409 with its flags, sort id 52.
    Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}
    Const DONE_MORE = &H1, DONE_ERROR = &H2, DONE_COUNT = &H10, DONE_ATTN = &H20

    Private ReadOnly client As TcpClient
    Private ReadOnly net As NetworkStream
    Private ReadOnly spid As Integer
    Private packetSize As Integer = 4096
    Private session As Session
    Private loginDb As String
    Private lastDoneStatusPos As Integer = -1

    Public Sub New(c As TcpClient, id As Integer)
        client = c : net = c.GetStream() : spid = id
    End Sub

    Public Sub Run()
        Try
            Dim type As Byte, status As Byte
            Do
                Dim msg = ReadMessage(type, status)
                If msg Is Nothing Then Exit Do
                ' Only the login database is selected again on a reset. SQL Server also drops the
                ' session's temporary objects, SET options and open transaction, which this stub
                ' leaves as they were.
                If (status And &H18) <> 0 AndAlso session IsNot Nothing Then
                    ' RESETCONNECTION / RESETCONNECTIONSKIPTRAN: the pool hands the connection on.
                    session.UseDatabase(loginDb)
                End If
                Select Case type
                    Case 18 : SendPrelogin()
                    Case 16 : If Not DoLogin(msg) Then Exit Do
                    Case 1 : DoBatch(msg)
                    Case 3 : DoRpc(msg)
                    ' An attention gets a DONE carrying DONE_ATTN and nothing is cancelled,
                    ' because each request has been answered in full before the next message is
                    ' read. SQL Server first stops the batch that is running.
                    Case 6 : SendAttentionAck()
                    Case Else
                        Dim b As New TdsBuf()
                        WriteError(b, 0, 1, 16, "The stand-in does not handle TDS message type " & type & ".")
                        WriteDone(b, &HFD, DONE_ERROR, 0, 0)
                        Send(b)
                End Select
            Loop
        Catch ex As IOException
        Catch ex As SocketException
        Catch ex As Exception
            Console.Error.WriteLine("connection " & spid & ": " & ex.ToString())
        Finally
            If session IsNot Nothing Then session.Close()
            client.Close()
        End Try
    End Sub

    ' ---------- packets ----------

    Private Function ReadExact(n As Integer) As Byte()
        Dim buf(n - 1) As Byte
        Dim got = 0
        While got < n
            Dim r = net.Read(buf, got, n - got)
            If r <= 0 Then Return Nothing
            got += r
        End While
        Return buf
    End Function

    Private Function ReadMessage(ByRef type As Byte, ByRef status As Byte) As Byte()
        Dim ms As New MemoryStream()
        Dim first = True
        Do
            Dim hdr = ReadExact(8)
            If hdr Is Nothing Then Return Nothing
            If first Then type = hdr(0) : status = hdr(1) : first = False
            Dim len = hdr(2) * 256 + hdr(3)
            If len > 8 Then
                Dim body = ReadExact(len - 8)
                If body Is Nothing Then Return Nothing
                ms.Write(body, 0, body.Length)
            End If
            If (hdr(1) And 1) <> 0 Then Exit Do
        Loop
        Return ms.ToArray()
    End Function

    Private Sub Send(b As TdsBuf)
        Dim data = b.Ms.ToArray()
        Dim maxBody = packetSize - 8
        Dim off = 0, packetId = 1
        Do
            Dim n = Math.Min(maxBody, data.Length - off)
            Dim last = off + n >= data.Length
            Dim pkt(n + 7) As Byte
            pkt(0) = 4 : pkt(1) = If(last, CByte(1), CByte(0))
            pkt(2) = CByte((n + 8) >> 8) : pkt(3) = CByte((n + 8) And &HFF)
            pkt(4) = CByte(spid >> 8) : pkt(5) = CByte(spid And &HFF)
            pkt(6) = CByte(packetId And &HFF) : pkt(7) = 0
            Array.Copy(data, off, pkt, 8, n)
            net.Write(pkt, 0, pkt.Length)
            off += n : packetId += 1
            If last Then Exit Do
        Loop
        lastDoneStatusPos = -1
    End Sub

    ' ---------- PRELOGIN and LOGIN7 ----------

    Private Sub SendPrelogin()
        ' Options: VERSION, ENCRYPTION (ENCRYPT_NOT_SUP: no TLS), INSTOPT, THREADID, MARS.
        Dim b As New TdsBuf()
        Dim data As Byte() = {13, 0, 7, &HD0, 0, 0, 2, 0, 0, 0, 0, 0, 0}
        Dim opts = {New Integer() {0, 0, 6}, New Integer() {1, 6, 1}, New Integer() {2, 7, 1}, New Integer() {3, 8, 4}, New Integer() {4, 12, 1}}
        Dim hdrLen = opts.Length * 5 + 1
        For Each o In opts
            b.U8(o(0)) : b.U8((hdrLen + o(1)) >> 8) : b.U8(hdrLen + o(1)) : b.U8(0) : b.U8(o(2))
        Next
        b.U8(&HFF)
        b.Raw(data)
        Send(b)
    End Sub

    Private Shared Function LoginString(m As Byte(), slot As Integer, Optional password As Boolean = False) As String
        Dim off = BitConverter.ToUInt16(m, 36 + slot * 4)
        Dim len = BitConverter.ToUInt16(m, 38 + slot * 4)
        If len = 0 OrElse off + len * 2 > m.Length Then Return ""
        Dim bytes(len * 2 - 1) As Byte
        Array.Copy(m, off, bytes, 0, len * 2)
        If password Then
            For i = 0 To bytes.Length - 1
                Dim x = bytes(i) Xor &HA5
                bytes(i) = CByte(((x << 4) And &HF0) Or (x >> 4))
            Next
        End If
        Return Encoding.Unicode.GetString(bytes)
    End Function

    Private Function DoLogin(m As Byte()) As Boolean
        Dim user = LoginString(m, 1)
        Dim pw = LoginString(m, 2, True)
        Dim db = LoginString(m, 8)
        Dim wantedSize = BitConverter.ToInt32(m, 8)
        Dim wantsFeatureExt = (m(27) And &H10) <> 0
        Dim b As New TdsBuf()
        If Not String.Equals(user, Program.LoginUser, StringComparison.OrdinalIgnoreCase) OrElse pw <> Program.LoginPassword Then
            Program.Log("login refused for '" & user & "'")
            WriteError(b, 18456, 1, 14, "Login failed for user '" & user & "'.")
            WriteDone(b, &HFD, DONE_ERROR, 0, 0)
            Send(b)
            Return False
        End If
        If db = "" Then db = "master"
        Try
            session = New Session()
            db = session.UseDatabase(db)
        Catch ex As SqlError
            WriteError(b, ex.Number, ex.State, ex.Cls, ex.Message)
            WriteDone(b, &HFD, DONE_ERROR, 0, 0)
            Send(b)
            Return False
        End Try
        loginDb = db
        Program.Log("login '" & user & "' database " & db)
        WriteEnvString(b, 1, db, "master")
        b.U8(&HE3) : b.U16(3 + Collation.Length) : b.U8(7) : b.U8(Collation.Length) : b.Raw(Collation) : b.U8(0)
        WriteEnvString(b, 2, "us_english", "")
        ' LOGINACK: interface 1 (T-SQL), TDS 7.4, program name and version.
        Dim prog = "Microsoft SQL Server"
        ' The acknowledgement always names TDS 7.4, whatever version the client's LOGIN7 asked
        ' for. SQL Server answers with the highest version both sides support.
        b.U8(&HAD) : b.U16(1 + 4 + 1 + prog.Length * 2 + 4)
        b.U8(1) : b.Raw(New Byte() {&H74, 0, 0, 4}) : b.BVar(prog) : b.Raw(New Byte() {13, 0, 7, &HD0})
        Dim newSize = If(wantedSize >= 512 AndAlso wantedSize <= 32767, wantedSize, 4096)
        WriteEnvString(b, 4, newSize.ToString(), packetSize.ToString())
        ' FEATUREEXTACK holds only its terminator, so no requested feature is acknowledged. SQL
        ' Server acknowledges the features it supports.
        If wantsFeatureExt Then b.U8(&HAE) : b.U8(&HFF)
        WriteDone(b, &HFD, 0, 0, 0)
        Send(b)
        packetSize = newSize
        Return True
    End Function

    ' ---------- requests ----------

    Private Shared Function SkipAllHeaders(m As Byte()) As Integer
        If m.Length >= 4 Then
            Dim total = BitConverter.ToInt32(m, 0)
            If total >= 4 AndAlso total <= m.Length Then Return total
        End If
        Return 0
    End Function

    Private Sub DoBatch(m As Byte())
        Dim start = SkipAllHeaders(m)
        Dim sql = Encoding.Unicode.GetString(m, start, m.Length - start)
        Run(sql, New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase), False)
    End Sub

    Private Sub DoRpc(m As Byte())
        Dim p = SkipAllHeaders(m)
        Dim nameLen = BitConverter.ToUInt16(m, p) : p += 2
        Dim procName As String
        If nameLen = &HFFFF Then
            Dim procId = BitConverter.ToUInt16(m, p) : p += 2
            procName = If(procId = 10, "sp_executesql", "#" & procId)
        Else
            procName = Encoding.Unicode.GetString(m, p, nameLen * 2) : p += nameLen * 2
        End If
        p += 2 ' option flags
        Dim values As New List(Of Object)
        Dim names As New List(Of String)
        While p < m.Length AndAlso m(p) <> &H80 AndAlso m(p) <> &HFF AndAlso m(p) <> &HFE
            Dim nl = m(p) : p += 1
            names.Add(Encoding.Unicode.GetString(m, p, nl * 2)) : p += nl * 2
            ' The status byte is skipped, so output parameters are read as inputs. They are never
            ' sent back in RETURNVALUE tokens, as SQL Server would send them.
            p += 1 ' status flags
            values.Add(ReadValue(m, p))
        End While
        ' Only sp_executesql runs, whether named or called by procedure id 10. Any other
        ' procedure, and a call with no parameters, gets error 2812, where SQL Server would run
        ' the procedure.
        If Not procName.ToLowerInvariant().EndsWith("sp_executesql") OrElse values.Count = 0 Then
            Dim b As New TdsBuf()
            WriteError(b, 2812, 62, 16, "Could not find stored procedure '" & procName & "'.")
            WriteDone(b, &HFE, DONE_ERROR, 0, 0)
            Send(b)
            Return
        End If
        Dim prms As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        For i = 2 To values.Count - 1
            prms(If(names(i).StartsWith("@"), names(i), "@" & names(i))) = values(i)
        Next
        Run(CStr(values(0)), prms, True)
    End Sub

    ' Reads one RPC parameter: TYPE_INFO followed by its value.
    Private Shared Function ReadValue(m As Byte(), ByRef p As Integer) As Object
        Dim t = m(p) : p += 1
        Select Case t
            Case &H1F : Return DBNull.Value
            Case &H30 : p += 1 : Return CLng(m(p - 1))
            Case &H32 : p += 1 : Return m(p - 1) <> 0
            Case &H34 : p += 2 : Return CLng(BitConverter.ToInt16(m, p - 2))
            Case &H38 : p += 4 : Return CLng(BitConverter.ToInt32(m, p - 4))
            Case &H7F : p += 8 : Return BitConverter.ToInt64(m, p - 8)
            Case &H3E : p += 8 : Return BitConverter.ToDouble(m, p - 8)
            Case &H3B : p += 4 : Return CDbl(BitConverter.ToSingle(m, p - 4))
            Case &H3D, &H3A, &H3C, &H7A
                Dim n = If(t = &H3D OrElse t = &H3C, 8, 4)
                Dim v = FixedValue(t, m, p, n) : p += n : Return v
            Case &H26, &H68, &H6D, &H6E, &H6F
                p += 1 ' max length
                Dim n = m(p) : p += 1
                If n = 0 Then Return DBNull.Value
                Dim v = FixedValue(t, m, p, n) : p += n : Return v
            Case &H6A, &H6C
                p += 2 : Dim scale = m(p) : p += 1
                Dim n = m(p) : p += 1
                If n = 0 Then Return DBNull.Value
                Dim mag(n - 1) As Byte
                Array.Copy(m, p + 1, mag, 0, n - 1)
                Dim big As New System.Numerics.BigInteger(mag)
                Dim d = CDec(big.ToString()) / CDec(Math.Pow(10, scale))
                If m(p) = 0 Then d = -d
                p += n : Return d
            Case &HE7, &HEF, &HA7, &HAF
                Dim maxLen = BitConverter.ToUInt16(m, p) : p += 2
                p += 5 ' collation
                Dim bytes As Byte()
                If maxLen = &HFFFF Then
                    Dim total = BitConverter.ToUInt64(m, p) : p += 8
                    If total = &HFFFFFFFFFFFFFFFFUL Then Return DBNull.Value
                    Dim ms As New MemoryStream()
                    Do
                        Dim chunk = BitConverter.ToInt32(m, p) : p += 4
                        If chunk = 0 Then Exit Do
                        ms.Write(m, p, chunk) : p += chunk
                    Loop
                    bytes = ms.ToArray()
                Else
                    Dim n = BitConverter.ToUInt16(m, p) : p += 2
                    If n = &HFFFF Then Return DBNull.Value
                    bytes = New Byte(n - 1) {}
                    Array.Copy(m, p, bytes, 0, n) : p += n
                End If
                If t = &HE7 OrElse t = &HEF Then Return Encoding.Unicode.GetString(bytes)
                ' Non-Unicode text is decoded as Latin-1 whatever collation came with it. SQL
                ' Server uses the collation's code page.
                Return Encoding.Latin1.GetString(bytes)
            ' Parameter types not listed above raise error 8016 here, though SQL Server accepts
            ' them. Examples are GUID, DATE, DATETIME2 and VARBINARY.
            Case Else
                Throw New SqlError(8016, "The incoming tabular data stream (TDS) remote procedure call (RPC) protocol stream is incorrect. Parameter has an unknown data type 0x" & t.ToString("X2") & ".")
        End Select
    End Function

    Private Shared Function FixedValue(t As Byte, m As Byte(), p As Integer, n As Integer) As Object
        Select Case t
            Case &H26
                Select Case n
                    Case 1 : Return CLng(m(p))
                    Case 2 : Return CLng(BitConverter.ToInt16(m, p))
                    Case 4 : Return CLng(BitConverter.ToInt32(m, p))
                    Case Else : Return BitConverter.ToInt64(m, p)
                End Select
            Case &H68, &H32 : Return m(p) <> 0
            Case &H6D : Return If(n = 4, CDbl(BitConverter.ToSingle(m, p)), BitConverter.ToDouble(m, p))
            Case &H6E, &H3C, &H7A
                If n = 4 Then Return CDec(BitConverter.ToInt32(m, p)) / 10000D
                Dim v = (CLng(BitConverter.ToInt32(m, p)) << 32) Or CLng(BitConverter.ToUInt32(m, p + 4))
                Return CDec(v) / 10000D
            Case Else ' DATETIMN, DATETIME, SMALLDATETIME
                If n = 4 Then Return New DateTime(1900, 1, 1).AddDays(BitConverter.ToUInt16(m, p)).AddMinutes(BitConverter.ToUInt16(m, p + 2))
                Return New DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(m, p)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(m, p + 4) / 0.3))
        End Select
    End Function

    ' Executes a batch (or the statement of sp_executesql) and sends everything it produced.
    Private Sub Run(sql As String, prms As Dictionary(Of String, Object), isRpc As Boolean)
        Program.Log("[" & spid & "] " & sql.Replace(vbCrLf, " "))
        Dim results As New List(Of StmtResult)
        Dim err As SqlError = Nothing
        Try
            session.ExecuteBatch(sql, prms, results)
        Catch ex As SqlError
            err = ex
        Catch ex As Exception
            err = New SqlError(50000, ex.Message)
        End Try
        Dim b As New TdsBuf()
        Dim doneTok = If(isRpc, &HFF, &HFD)
        For Each r In results
            If r.NewDatabase IsNot Nothing Then WriteEnvString(b, 1, r.NewDatabase, r.OldDatabase)
            If r.Columns IsNot Nothing Then
                WriteColMetadata(b, r.Columns)
                For Each row In r.Rows : WriteRow(b, r.Columns, row) : Next
            End If
            WriteDone(b, doneTok, DONE_MORE Or If(r.Count >= 0, DONE_COUNT, 0), r.CurCmd, Math.Max(r.Count, 0))
        Next
        If err IsNot Nothing Then
            Program.Log("[" & spid & "] error " & err.Number & ": " & err.Message)
            WriteError(b, err.Number, err.State, err.Cls, err.Message)
        End If
        If isRpc Then
            b.U8(&H79) : b.I32(If(err Is Nothing, 0, 1))
            WriteDone(b, &HFE, If(err Is Nothing, 0, DONE_ERROR), &HE0, 0)
        ElseIf err IsNot Nothing Then
            WriteDone(b, &HFD, DONE_ERROR, 0, 0)
        ElseIf results.Count = 0 Then
            WriteDone(b, &HFD, 0, 0, 0)
        Else
            ' The last DONE of the batch carries no DONE_MORE.
            Dim st = b.Ms.GetBuffer()
            st(lastDoneStatusPos) = CByte(st(lastDoneStatusPos) And Not DONE_MORE)
        End If
        Send(b)
    End Sub

    Private Sub SendAttentionAck()
        Dim b As New TdsBuf()
        WriteDone(b, &HFD, DONE_ATTN, 0, 0)
        Send(b)
    End Sub

    ' ---------- tokens ----------

    Private Sub WriteDone(b As TdsBuf, token As Integer, status As Integer, curCmd As Integer, count As Long)
        b.U8(token)
        lastDoneStatusPos = b.Pos
        b.U16(status) : b.U16(curCmd) : b.I64(count)
    End Sub

    Private Shared Sub WriteEnvString(b As TdsBuf, type As Integer, newValue As String, oldValue As String)
        b.U8(&HE3) : b.U16(3 + (newValue.Length + oldValue.Length) * 2)
        b.U8(type) : b.BVar(newValue) : b.BVar(oldValue)
    End Sub

    Private Shared Sub WriteError(b As TdsBuf, number As Integer, state As Integer, cls As Integer, msg As String)
        Dim server = "SQLSTANDIN"
        b.U8(&HAA) : b.U16(4 + 1 + 1 + 2 + msg.Length * 2 + 1 + server.Length * 2 + 1 + 4)
        ' The procedure name is always empty and the line number always 1. SQL Server reports the
        ' procedure and line that raised the error.
        b.I32(number) : b.U8(state) : b.U8(cls) : b.UsVar(msg) : b.BVar(server) : b.BVar("") : b.I32(1)
    End Sub

    ' NOT NULL columns go as SQL Server sends them: fixed-length types (INT4, BIT, DATETIME, ...) without a
    ' length prefix in the rows; nullable ones as INTN, BITN, DATETIMN, MONEYN, FLTN.
    Private Shared Function IsFixed(c As ColInfo) As Boolean
        Return Not c.Nullable AndAlso (c.Kind = "int" OrElse c.Kind = "bit" OrElse c.Kind = "datetime" OrElse c.Kind = "money" OrElse c.Kind = "float")
    End Function

    Private Shared Sub WriteColMetadata(b As TdsBuf, cols As List(Of ColInfo))
        b.U8(&H81) : b.U16(cols.Count)
        For Each c In cols
            b.I32(0)
            b.U16(If(c.Nullable, 1, 0) Or If(c.Identity, &H10, &H8))
            If IsFixed(c) Then
                Select Case c.Kind
                    Case "int" : b.U8(If(c.Size = 1, &H30, If(c.Size = 2, &H34, If(c.Size = 4, &H38, &H7F))))
                    Case "bit" : b.U8(&H32)
                    Case "datetime" : b.U8(If(c.Size = 4, &H3A, &H3D))
                    Case "money" : b.U8(&H3C)
                    Case "float" : b.U8(&H3E)
                End Select
                b.BVar(c.Name)
                Continue For
            End If
            Select Case c.Kind
                Case "int" : b.U8(&H26) : b.U8(c.Size)
                Case "bit" : b.U8(&H68) : b.U8(1)
                Case "datetime" : b.U8(&H6F) : b.U8(c.Size)
                Case "money" : b.U8(&H6E) : b.U8(8)
                Case "float" : b.U8(&H6D) : b.U8(8)
                Case "decimal" : b.U8(&H6A) : b.U8(17) : b.U8(c.Prec) : b.U8(c.Scale)
                ' Every kind not named above is described as NVARCHAR of at most 8000 bytes with
                ' the fixed collation. SQL Server keeps the column's own type and sends MAX types
                ' as PLP.
                Case Else : b.U8(&HE7) : b.U16(Math.Min(8000, c.Size * 2)) : b.Raw(Collation)
            End Select
            b.BVar(c.Name)
        Next
    End Sub

    Private Shared Sub WriteRow(b As TdsBuf, cols As List(Of ColInfo), row As Object())
        b.U8(&HD1)
        For i = 0 To cols.Count - 1
            Dim c = cols(i)
            Dim v = row(i)
            Dim isNull = v Is Nothing OrElse TypeOf v Is DBNull
            Dim fixedLen = IsFixed(c)
            If fixedLen AndAlso isNull Then v = If(c.Kind = "datetime", CObj(New DateTime(1900, 1, 1)), CObj(0L)) : isNull = False
            Select Case c.Kind
                Case "int"
                    If isNull Then b.U8(0) : Continue For
                    Dim n = CLng(v)
                    If Not fixedLen Then b.U8(c.Size)
                    Select Case c.Size
                        Case 1 : b.U8(CInt(n))
                        Case 2 : b.U16(CInt(n))
                        Case 4 : b.I32(CInt(n))
                        Case Else : b.I64(n)
                    End Select
                Case "bit"
                    If isNull Then b.U8(0) : Continue For
                    If Not fixedLen Then b.U8(1)
                    b.U8(If(CLng(v) <> 0, 1, 0))
                Case "float"
                    If isNull Then b.U8(0) : Continue For
                    If Not fixedLen Then b.U8(8)
                    b.Raw(BitConverter.GetBytes(CDbl(v)))
                Case "money"
                    If isNull Then b.U8(0) : Continue For
                    Dim n = CLng(Math.Round(CDec(v) * 10000D))
                    If Not fixedLen Then b.U8(8)
                    b.I32(CInt(n >> 32)) : b.Raw(BitConverter.GetBytes(CUInt(n And &HFFFFFFFFL)))
                Case "decimal"
                    If isNull Then b.U8(0) : Continue For
                    Dim d = Math.Round(CDec(v), c.Scale)
                    Dim big = System.Numerics.BigInteger.Parse(Math.Abs(d * CDec(Math.Pow(10, c.Scale))).ToString("0"))
                    Dim mag(15) As Byte
                    Dim bb = big.ToByteArray()
                    Array.Copy(bb, mag, Math.Min(16, bb.Length))
                    ' A decimal always goes with length 17 and sixteen magnitude bytes, whatever
                    ' its precision. SQL Server sends 5, 9, 13 or 17 bytes according to the
                    ' precision.
                    b.U8(17) : b.U8(If(d < 0, 0, 1)) : b.Raw(mag)
                Case "datetime"
                    If isNull Then b.U8(0) : Continue For
                    Dim d = CDate(v)
                    Dim days = CInt((d.Date - New DateTime(1900, 1, 1)).TotalDays)
                    If c.Size = 4 Then
                        If Not fixedLen Then b.U8(4)
                        b.U16(days) : b.U16(CInt(Math.Floor(d.TimeOfDay.TotalMinutes)))
                    Else
                        Dim ticks = CLng(Math.Round(d.TimeOfDay.TotalMilliseconds * 0.3))
                        If ticks >= 25920000 Then days += 1 : ticks = 0
                        If Not fixedLen Then b.U8(8)
                        b.I32(days) : b.I32(CInt(ticks))
                    End If
                Case Else
                    If isNull Then b.U16(&HFFFF) : Continue For
                    Dim s = Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)
                    If s.Length > c.Size Then s = s.Substring(0, c.Size)
                    b.U16(s.Length * 2) : b.UStr(s)
            End Select
        Next
    End Sub
End Class
