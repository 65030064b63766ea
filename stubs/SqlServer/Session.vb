' SqlServerStandIn: a stand-in for SQL Server for NorreLio's development and tests.
' It speaks TDS to System.Data.SqlClient and hands the statements to SQLite.
' This file: one connection's session: the current database (one SQLite file per database),
' T-SQL statements translated to SQLite and executed, answers typed from the declared SQL Server types.
Imports System.Globalization
Imports System.IO
Imports Microsoft.Data.Sqlite

Public Class ColDef
    Public Name As String, Type As String, NotNull As Boolean, Dflt As String, Pk As Integer
End Class

Public Class Session
    Public Db As String
    Private conn As SqliteConnection
    Private ReadOnly inv As CultureInfo = CultureInfo.InvariantCulture

    Public Sub Close()
        If conn IsNot Nothing Then conn.Dispose() : conn = Nothing
    End Sub

    ' Opens DIR/<name>.db (found case-insensitively), creating an empty database when it does not exist.
    Public Function UseDatabase(name As String) As String
        If name = "" OrElse name.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0 OrElse name.Contains("..") Then
            Throw New SqlError(911, "Database '" & name & "' does not exist. Make sure that the name is entered correctly.")
        End If
        If Db IsNot Nothing AndAlso String.Equals(Db, name, StringComparison.OrdinalIgnoreCase) AndAlso conn IsNot Nothing Then Return Db
        For Each f In Directory.GetFiles(Program.DataDir, "*.db")
            If String.Equals(Path.GetFileNameWithoutExtension(f), name, StringComparison.OrdinalIgnoreCase) Then name = Path.GetFileNameWithoutExtension(f)
        Next
        ' Opening a name that has no file creates an empty database here, while SQL Server answers
        ' USE of an unknown database with error 911.
        Dim c As New SqliteConnection("Data Source=" & Path.Combine(Program.DataDir, name & ".db") & ";Default Timeout=30;Pooling=False")
        c.Open()
        Using cmd = c.CreateCommand()
            cmd.CommandText = "PRAGMA journal_mode=WAL"
            cmd.ExecuteNonQuery()
        End Using
        Close()
        conn = c : Db = name
        Return name
    End Function

    ' ---------- schema ----------

    Private Function Scalar(sql As String) As Object
        Using cmd = conn.CreateCommand()
            cmd.CommandText = sql
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Private Sub Exec(sql As String)
        Program.Log("  sqlite> " & sql)
        Using cmd = conn.CreateCommand()
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ' The table's name as stored, or Nothing.
    Private Function FindTable(name As String) As String
        Using cmd = conn.CreateCommand()
            cmd.CommandText = "SELECT name FROM sqlite_master WHERE type='table' AND name = $n COLLATE NOCASE"
            cmd.Parameters.AddWithValue("$n", name)
            Return CStr(cmd.ExecuteScalar())
        End Using
    End Function

    ' Columns with their declared (SQL Server) types, from PRAGMA table_info.
    Private Function TableCols(table As String) As List(Of ColDef)
        Dim r As New List(Of ColDef)
        Using cmd = conn.CreateCommand()
            cmd.CommandText = "PRAGMA table_info([" & table & "])"
            Using rd = cmd.ExecuteReader()
                While rd.Read()
                    r.Add(New ColDef With {.Name = rd.GetString(1), .Type = rd.GetString(2), .NotNull = rd.GetInt64(3) <> 0,
                          .Dflt = If(rd.IsDBNull(4), Nothing, "(" & rd.GetString(4) & ")"), .Pk = CInt(rd.GetInt64(5))})
                End While
            End Using
        End Using
        Return r
    End Function

    Private Function NeedTable(name As String, number As Integer) As String
        Dim t = FindTable(name)
        If t Is Nothing Then
            If number = 208 Then Throw New SqlError(208, "Invalid object name '" & name & "'.")
            Throw New SqlError(number, "Cannot find the object """ & name & """ because it does not exist or you do not have permissions.", 16, 1)
        End If
        Return t
    End Function

    ' ---------- batches ----------

    Public Sub ExecuteBatch(sql As String, prms As Dictionary(Of String, Object), results As List(Of StmtResult))
        Dim stmts = SplitStatements(Tokenize(sql))
        ' SQL Server compiles the whole batch first: a syntax error in a CREATE or ALTER runs nothing.
        Dim parsed As New List(Of Object)
        For Each s In stmts
            If s(0).Kw("create", "alter") Then parsed.Add(New DdlParser(s).Parse()) Else parsed.Add(Nothing)
        Next
        For i = 0 To stmts.Count - 1
            ' A failing statement throws out of this loop and skips the rest of the batch, whereas
            ' SQL Server goes on with the next statement after statement-level errors such as a
            ' key violation.
            results.Add(ExecStatement(stmts(i), parsed(i), prms))
        Next
    End Sub

    Private Function ExecStatement(s As List(Of Tok), parsed As Object, prms As Dictionary(Of String, Object)) As StmtResult
        Dim r As New StmtResult()
        Dim first = s(0)
        Try
            ' Only USE, SET, CREATE TABLE, ALTER TABLE, TRUNCATE TABLE and the four DML verbs run
            ' here, and any other statement, such as BEGIN TRANSACTION or DECLARE, is a syntax
            ' error; every SET is accepted and does nothing, so an option such as SET NOCOUNT ON
            ' has no effect, unlike in SQL Server.
            If first.Kw("use") Then
                If s.Count <> 2 OrElse Not (s(1).Kind = TK.Word OrElse s(1).Kind = TK.QIdent) Then Throw SyntaxError(If(s.Count > 1, s(1), Nothing))
                r.OldDatabase = Db
                r.NewDatabase = UseDatabase(s(1).Text)
            ElseIf first.Kw("set") Then
                ' SET ANSI_NULLS / QUOTED_IDENTIFIER / ANSI_PADDING ...: session options SQLite has no use for.
            ElseIf TypeOf parsed Is TableSpec Then
                CreateTable(CType(parsed, TableSpec))
            ElseIf TypeOf parsed Is AlterSpec Then
                AlterTable(CType(parsed, AlterSpec))
            ElseIf first.Kw("truncate") Then
                If s.Count < 3 OrElse Not s(1).Kw("table") Then Throw SyntaxError(If(s.Count > 1, s(1), Nothing))
                Dim t = NeedTable(s(s.Count - 1).Text, 4701)
                Exec("DELETE FROM [" & t & "]")
                If FindTable("sqlite_sequence") IsNot Nothing Then Exec("DELETE FROM sqlite_sequence WHERE name = '" & t.Replace("'", "''") & "'")
            ElseIf first.Kw("select", "insert", "update", "delete") Then
                RunDml(s, prms, r)
            Else
                Throw SyntaxError(first)
            End If
        Catch ex As SqliteException
            Throw MapError(ex, s)
        End Try
        Return r
    End Function

    Private Function MapError(ex As SqliteException, s As List(Of Tok)) As SqlError
        Dim m = ex.Message
        Program.Log("sqlite: " & m)
        Dim q1 = m.IndexOf("'"c), q2 = m.LastIndexOf("'"c)
        If q1 >= 0 AndAlso q2 > q1 Then m = m.Substring(q1 + 1, q2 - q1 - 1)
        Dim after = Function(prefix As String) m.Substring(m.IndexOf(prefix) + prefix.Length).Trim()
        If m.Contains("no such table:") Then
            Dim t = after("no such table:")
            If t.StartsWith("main.") Then t = t.Substring(5)
            Return New SqlError(208, "Invalid object name '" & t & "'.")
        ElseIf m.Contains("no such column:") Then
            Dim c = after("no such column:").Trim(""""c)
            If c.Contains("."c) Then
                Return New SqlError(4104, "The multi-part identifier """ & c & """ could not be bound.")
            End If
            Return New SqlError(207, "Invalid column name '" & c & "'.")
        ElseIf m.Contains("already exists") Then
            Dim t = m.Replace("table", "").Replace("index", "").Replace("already exists", "").Trim().Trim(""""c)
            Return New SqlError(2714, "There is already an object named '" & t & "' in the database.")
        ElseIf m.Contains("NOT NULL constraint failed:") Then
            Dim tc = after("NOT NULL constraint failed:").Split("."c)
            Dim verb = If(s(0).Kw("update"), "UPDATE", "INSERT")
            Return New SqlError(515, "Cannot insert the value NULL into column '" & tc(tc.Length - 1) & "', table '" & Db & ".dbo." & tc(0) & "'; column does not allow nulls. " & verb & " fails.", 16, 2)
        ElseIf m.Contains("UNIQUE constraint failed:") Then
            Dim t = after("UNIQUE constraint failed:").Split("."c)(0)
            ' Every UNIQUE failure is reported as a violation of PK_<table>, even when the key has
            ' another name or the failed index is not the key; SQL Server names the real
            ' constraint and uses error 2601 for a unique index.
            Return New SqlError(2627, "Violation of PRIMARY KEY constraint 'PK_" & t & "'. Cannot insert duplicate key in object 'dbo." & t & "'.", 14, 1)
        ElseIf m.Contains("syntax error") Then
            Dim q = m.IndexOf(""""c), e = m.LastIndexOf(""""c)
            Return New SqlError(102, "Incorrect syntax near '" & If(q >= 0 AndAlso e > q, m.Substring(q + 1, e - q - 1), m) & "'.", 15)
        ElseIf m.Contains("ambiguous column name:") Then
            Return New SqlError(209, "Ambiguous column name '" & after("ambiguous column name:") & "'.")
        ElseIf m.Contains("no such function:") Then
            Return New SqlError(195, "'" & after("no such function:") & "' is not a recognized built-in function name.", 15, 10)
        ElseIf m.Contains("values for") AndAlso m.Contains("columns") Then
            Return New SqlError(109, "There are more columns in the INSERT statement than values specified in the VALUES clause. The number of values in the VALUES clause must match the number of columns specified in the INSERT statement.", 15)
        ElseIf m.Contains("values were supplied") Then
            Return New SqlError(213, "Column name or number of supplied values does not match table definition.")
        ElseIf ex.SqliteErrorCode = 5 OrElse ex.SqliteErrorCode = 6 Then
            ' A busy or locked database file becomes error 1222 here, while SQL Server by default
            ' waits for a lock without limit and raises 1222 only when a LOCK_TIMEOUT is set.
            Return New SqlError(1222, "Lock request time out period exceeded.")
        End If
        Return New SqlError(50000, m)
    End Function

    ' ---------- CREATE TABLE / ALTER TABLE ----------

    ' A column definition in SQLite: the declared type stays the T-SQL type, so PRAGMA table_info gives it back.
    Private Function ColumnSql(c As ColSpec) As String
        If c.Identity Then Return "[" & c.Name & "] INTEGER PRIMARY KEY AUTOINCREMENT NOT NULL"
        Return ColumnSql(c.Name, c.Decl, c.NotNull, If(c.DefaultToks Is Nothing, Nothing, TranslateDefault(c.DefaultToks)))
    End Function

    Private Shared Function ColumnSql(name As String, decl As String, notNull As Boolean, dflt As String) As String
        Dim s = "[" & name & "] " & decl
        If notNull Then s &= " NOT NULL"
        If dflt IsNot Nothing Then s &= " DEFAULT " & dflt
        ' SQL Server's default collation compares and sorts text case-insensitively.
        If IsTextType(BaseType(decl)) Then s &= " COLLATE NOCASE"
        Return s
    End Function

    Private Function TranslateDefault(toks As List(Of Tok)) As String
        Dim t As New List(Of Tok)(toks)
        ReplaceGetDate(t)
        Dim sql = Join(t)
        Return If(t.Count = 1, sql, "(" & sql & ")")
    End Function

    Private Shared Sub ReplaceGetDate(t As List(Of Tok))
        For i = t.Count - 3 To 0 Step -1
            If t(i).Kw("getdate") AndAlso t(i + 1).IsOp("(") AndAlso t(i + 2).IsOp(")") Then
                t.RemoveRange(i, 3)
                ' datetime('now','localtime') gives whole seconds, so getdate() here has no
                ' milliseconds, unlike SQL Server's getdate().
                t.Insert(i, New Tok(TK.Raw, "datetime('now','localtime')"))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Types outside this set, such as uniqueidentifier, varbinary, datetime2 or xml, fail with
    ''' error 2715 in this stub, though SQL Server has them.
    ''' </summary>
    Private Shared ReadOnly KnownTypes As New HashSet(Of String) From {"int", "smallint", "tinyint", "bigint", "bit", "datetime",
        "smalldatetime", "date", "money", "smallmoney", "decimal", "numeric", "float", "real", "varchar", "char", "nvarchar",
        "nchar", "text", "ntext", "sysname"}

    Private Sub CheckTypes(cols As List(Of ColSpec))
        For i = 0 To cols.Count - 1
            If Not KnownTypes.Contains(BaseType(cols(i).Decl)) Then
                Throw New SqlError(2715, "Column, parameter, or variable #" & (i + 1) & ": Cannot find data type " & cols(i).Type & ".")
            End If
        Next
    End Sub

    Private Sub CreateTable(t As TableSpec)
        If FindTable(t.Name) IsNot Nothing Then Throw New SqlError(2714, "There is already an object named '" & t.Name & "' in the database.")
        CheckTypes(t.Cols)
        Dim parts As New List(Of String)
        Dim ident As String = Nothing
        For Each c In t.Cols
            If t.PkCols IsNot Nothing AndAlso t.PkCols.Exists(Function(p) String.Equals(p, c.Name, StringComparison.OrdinalIgnoreCase)) Then c.NotNull = True
            parts.Add(ColumnSql(c))
            If c.Identity Then ident = c.Name
        Next
        Dim pkIsIdentity = t.PkCols IsNot Nothing AndAlso t.PkCols.Count = 1 AndAlso String.Equals(t.PkCols(0), ident, StringComparison.OrdinalIgnoreCase)
        If t.PkCols IsNot Nothing AndAlso Not pkIsIdentity AndAlso ident Is Nothing Then
            parts.Add("CONSTRAINT [" & t.PkName & "] PRIMARY KEY (" & String.Join(", ", t.PkCols.ConvertAll(Function(p) "[" & p & "]")) & ")")
        End If
        Exec("CREATE TABLE [" & t.Name & "] (" & String.Join(", ", parts) & ")")
        If t.PkCols IsNot Nothing AndAlso Not pkIsIdentity AndAlso ident IsNot Nothing Then AddPrimaryKey(t.Name, t.PkName, t.PkCols)
    End Sub

    Private Sub AddPrimaryKey(table As String, name As String, pkCols As List(Of String))
        Dim cols = TableCols(table)
        For Each p In pkCols
            If Not cols.Exists(Function(c) String.Equals(c.Name, p, StringComparison.OrdinalIgnoreCase)) Then
                Throw New SqlError(1911, "Column name '" & p & "' does not exist in the target table or view.")
            End If
        Next
        Dim current = cols.FindAll(Function(c) c.Pk > 0)
        If current.Count > 0 Then
            Dim same = current.Count = pkCols.Count AndAlso current.TrueForAll(Function(c) pkCols.Exists(Function(p) String.Equals(p, c.Name, StringComparison.OrdinalIgnoreCase)))
            If same Then Return
            Throw New SqlError(1779, "Table '" & table & "' already has a primary key defined on it.")
        End If
        If CLng(Scalar("SELECT count(*) FROM sqlite_master WHERE name = '" & name.Replace("'", "''") & "' COLLATE NOCASE")) > 0 Then
            Throw New SqlError(2714, "There is already an object named '" & name & "' in the database.")
        End If
        Exec("CREATE UNIQUE INDEX [" & name & "] ON [" & table & "] (" & String.Join(", ", pkCols.ConvertAll(Function(p) "[" & p & "]")) & ")")
    End Sub

    Private Sub AlterTable(a As AlterSpec)
        Dim table = NeedTable(a.Table, 4902)
        Dim cols = TableCols(table)
        Dim colOf = Function(n As String) cols.Find(Function(c) String.Equals(c.Name, n, StringComparison.OrdinalIgnoreCase))
        Select Case a.Kind
            Case "pk"
                AddPrimaryKey(table, a.PkName, a.PkCols)
            Case "default"
                Dim c = colOf(a.DefaultCol)
                If c Is Nothing Then Throw New SqlError(1752, "Column '" & a.DefaultCol & "' in table '" & table & "' is invalid for creating a default constraint.")
                If c.Dflt IsNot Nothing Then Throw New SqlError(1781, "Column already has a DEFAULT bound to it.")
                c.Dflt = TranslateDefault(a.DefaultToks)
                Rebuild(table, cols)
            Case "add"
                CheckTypes(a.Cols)
                For Each nc In a.Cols
                    If colOf(nc.Name) IsNot Nothing Then
                        Throw New SqlError(2705, "Column names in each table must be unique. Column name '" & nc.Name & "' in table '" & table & "' is specified more than once.")
                    End If
                    If nc.NotNull AndAlso nc.DefaultToks Is Nothing Then
                        If CLng(Scalar("SELECT count(*) FROM [" & table & "]")) > 0 Then
                            Throw New SqlError(4901, "ALTER TABLE only allows columns to be added that can contain nulls, or have a DEFAULT definition specified, or the column being added is an identity or timestamp column, or alternatively if none of the previous conditions are satisfied the table must be empty to allow addition of this column. Column '" & nc.Name & "' cannot be added to non-empty table '" & table & "' because it does not satisfy these conditions.")
                        End If
                        cols.Add(New ColDef With {.Name = nc.Name, .Type = nc.Decl, .NotNull = True})
                        Rebuild(table, cols)
                    Else
                        ' SQLite shows the default in existing rows for a nullable column added
                        ' with one, while SQL Server leaves those rows NULL unless WITH VALUES is
                        ' given.
                        Exec("ALTER TABLE [" & table & "] ADD COLUMN " & ColumnSql(nc))
                    End If
                    cols = TableCols(table)
                Next
            Case "drop"
                For Each n In a.DropCols
                    Dim c = colOf(n)
                    If c Is Nothing Then Throw New SqlError(4924, "ALTER TABLE DROP COLUMN failed because column '" & n & "' does not exist in table '" & table & "'.")
                    If c.Dflt IsNot Nothing Then
                        ' The constraint name in this message is always built as
                        ' DF_<table>_<column>, which need not be the name SQL Server would report.
                        Throw New SqlError(5074, "The object 'DF_" & table & "_" & c.Name & "' is dependent on column '" & c.Name & "'.")
                    End If
                    Exec("ALTER TABLE [" & table & "] DROP COLUMN [" & c.Name & "]")
                    cols = TableCols(table)
                Next
        End Select
    End Sub

    ' SQLite cannot change a column's default in place: the table is made again with the same rows.
    Private Sub Rebuild(table As String, cols As List(Of ColDef))
        Dim createSql = CStr(Scalar("SELECT sql FROM sqlite_master WHERE type='table' AND name = '" & table.Replace("'", "''") & "'"))
        Dim autoinc = createSql.ToUpperInvariant().Contains("AUTOINCREMENT")
        Dim indexes As New List(Of String)
        Using cmd = conn.CreateCommand()
            cmd.CommandText = "SELECT sql FROM sqlite_master WHERE type='index' AND sql IS NOT NULL AND tbl_name = $t"
            cmd.Parameters.AddWithValue("$t", table)
            Using rd = cmd.ExecuteReader()
                While rd.Read() : indexes.Add(rd.GetString(0)) : End While
            End Using
        End Using
        Dim seq As Object = Nothing
        If FindTable("sqlite_sequence") IsNot Nothing Then seq = Scalar("SELECT seq FROM sqlite_sequence WHERE name = '" & table.Replace("'", "''") & "'")
        Dim pk = cols.FindAll(Function(c) c.Pk > 0)
        pk.Sort(Function(x, y) x.Pk.CompareTo(y.Pk))
        Dim parts As New List(Of String)
        Dim oldNames As New List(Of String)
        For Each c In cols
            If autoinc AndAlso c.Pk = 1 AndAlso pk.Count = 1 Then
                parts.Add("[" & c.Name & "] INTEGER PRIMARY KEY AUTOINCREMENT NOT NULL")
            Else
                parts.Add(ColumnSql(c.Name, c.Type, c.NotNull, c.Dflt))
            End If
        Next
        If pk.Count > 0 AndAlso Not autoinc Then parts.Add("PRIMARY KEY (" & String.Join(", ", pk.ConvertAll(Function(c) "[" & c.Name & "]")) & ")")
        Dim existing = TableCols(table).ConvertAll(Function(c) "[" & c.Name & "]")
        Using tx = conn.BeginTransaction()
            Exec("CREATE TABLE [__standin_rebuild] (" & String.Join(", ", parts) & ")")
            Exec("INSERT INTO [__standin_rebuild] (" & String.Join(", ", existing) & ") SELECT " & String.Join(", ", existing) & " FROM [" & table & "]")
            Exec("DROP TABLE [" & table & "]")
            Exec("ALTER TABLE [__standin_rebuild] RENAME TO [" & table & "]")
            For Each ix In indexes : Exec(ix) : Next
            If seq IsNot Nothing Then
                Exec("DELETE FROM sqlite_sequence WHERE name = '" & table.Replace("'", "''") & "'")
                Exec("INSERT INTO sqlite_sequence (name, seq) VALUES ('" & table.Replace("'", "''") & "', " & CLng(seq) & ")")
            End If
            tx.Commit()
        End Using
    End Sub

    ' ---------- SELECT / INSERT / UPDATE / DELETE ----------

    Private Class TableRefs
        Public Tables As New List(Of String)
        Public Aliases As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Public Cols As New Dictionary(Of String, List(Of ColDef))(StringComparer.OrdinalIgnoreCase)
    End Class

    ''' <summary>
    ''' Only user tables appear, each with UID 1 and type U, while SQL Server's sysobjects also
    ''' lists views, procedures, constraints and system objects.
    ''' </summary>
    Private Const SysObjectsSql = "(SELECT name AS Name, 1 AS UID, 'U' AS type, 'U' AS xtype FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite%' AND name <> '__standin_rebuild')"

    Private Sub RunDml(s As List(Of Tok), prms As Dictionary(Of String, Object), r As StmtResult)
        Dim t As New List(Of Tok)(s)
        ' [dbo].X and dbo.X name the table X.
        For i = t.Count - 2 To 0 Step -1
            If (t(i).Kind = TK.Word OrElse t(i).Kind = TK.QIdent) AndAlso t(i).Text.Equals("dbo", StringComparison.OrdinalIgnoreCase) AndAlso t(i + 1).IsOp(".") Then t.RemoveRange(i, 2)
        Next
        Dim refs = FindTables(t)
        Dim paramTypes As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        ConvertValues(t, refs, paramTypes)
        ' + between strings is concatenation.
        For i = 1 To t.Count - 2
            ' Text on either side turns + into ||, so 1 + '2' gives '12' here, while SQL Server
            ' converts '2' to int and gives 3.
            If t(i).IsOp("+") AndAlso (IsStringOperand(t, i - 1, refs, prms, True) OrElse IsStringOperand(t, i + 1, refs, prms, False)) Then t(i) = New Tok(TK.Op, "||")
        Next
        ReplaceGetDate(t)
        ' SELECT TOP n -> LIMIT n
        Dim limit As String = Nothing
        Dim k = 1
        If t.Count > 1 AndAlso t(1).Kw("distinct", "all") Then k = 2
        ' Only a TOP right after SELECT, or after SELECT DISTINCT or SELECT ALL, becomes a LIMIT
        ' added at the end of the statement; TOP n PERCENT or TOP in a subquery stays in the text
        ' that SQLite gets, and SQLite has no TOP.
        If t(0).Kw("select") AndAlso t.Count > k + 1 AndAlso t(k).Kw("top") Then
            If t(k + 1).Kind = TK.Num Then
                limit = t(k + 1).Text : t.RemoveRange(k, 2)
            ElseIf t.Count > k + 3 AndAlso t(k + 1).IsOp("(") AndAlso t(k + 3).IsOp(")") Then
                limit = t(k + 2).Text : t.RemoveRange(k, 4)
            End If
        End If
        ' SysObjects lists the user tables.
        For i = 1 To t.Count - 1
            If t(i).IsIdent AndAlso t(i).Text.Equals("sysobjects", StringComparison.OrdinalIgnoreCase) AndAlso t(i - 1).Kw("from", "join") Then
                Dim aliased = i + 1 < t.Count AndAlso (t(i + 1).IsIdent OrElse t(i + 1).Kw("as"))
                t(i) = New Tok(TK.Raw, SysObjectsSql & If(aliased, "", " AS SysObjects"))
            End If
        Next
        Dim sql = Join(t) & If(limit Is Nothing, "", " LIMIT " & limit)
        Using cmd = conn.CreateCommand()
            cmd.CommandText = sql
            For Each tok In t
                If tok.Kind = TK.Param AndAlso Not tok.Text.StartsWith("@@") AndAlso Not cmd.Parameters.Contains(tok.Text) Then
                    Dim v As Object = Nothing
                    If Not prms.TryGetValue(tok.Text, v) Then Throw New SqlError(137, "Must declare the scalar variable """ & tok.Text & """.", 15, 2)
                    Dim pt As String = Nothing
                    paramTypes.TryGetValue(tok.Text, pt)
                    cmd.Parameters.AddWithValue(tok.Text, BindValue(v, pt))
                End If
            Next
            If t(0).Kw("select") Then
                r.CurCmd = &HC1
                ReadResult(cmd, t, refs, r)
            Else
                r.CurCmd = If(t(0).Kw("insert"), &HC3, If(t(0).Kw("update"), &HC5, &HC4))
                r.Count = cmd.ExecuteNonQuery()
            End If
        End Using
    End Sub

    ' Tables named after FROM, JOIN, INTO and UPDATE, with their aliases and columns.
    Private Function FindTables(t As List(Of Tok)) As TableRefs
        Dim refs As New TableRefs()
        For i = 0 To t.Count - 2
            If Not t(i).Kw("from", "join", "into", "update") Then Continue For
            Dim j = i + 1
            While j < t.Count AndAlso t(j).IsOp("(") : j += 1 : End While
            If j >= t.Count OrElse Not t(j).IsIdent Then Continue For
            While j + 2 < t.Count AndAlso t(j + 1).IsOp(".") AndAlso t(j + 2).IsIdent : j += 2 : End While
            Dim name = t(j).Text
            Dim real = FindTable(name)
            If real Is Nothing Then Continue For
            If Not refs.Cols.ContainsKey(real) Then refs.Tables.Add(real) : refs.Cols(real) = TableCols(real)
            refs.Aliases(name) = real
            If j + 1 < t.Count AndAlso t(j + 1).Kw("as") Then j += 1
            If j + 1 < t.Count AndAlso t(j + 1).IsIdent AndAlso Not t(j + 1).IsOp(".") Then refs.Aliases(t(j + 1).Text) = real
        Next
        Return refs
    End Function

    ' The declared type of the column reference ending at index i (Name or Table.Name), or Nothing.
    Private Function ColTypeAt(t As List(Of Tok), i As Integer, refs As TableRefs) As String
        If i < 0 OrElse i >= t.Count OrElse Not t(i).IsIdent Then Return Nothing
        If i + 1 < t.Count AndAlso t(i + 1).IsOp(".") Then Return Nothing
        Dim cands As IEnumerable(Of String) = refs.Tables
        If i >= 2 AndAlso t(i - 1).IsOp(".") Then
            Dim real As String = Nothing
            If Not refs.Aliases.TryGetValue(t(i - 2).Text, real) Then Return Nothing
            cands = {real}
        End If
        For Each tb In cands
            Dim c = refs.Cols(tb).Find(Function(x) String.Equals(x.Name, t(i).Text, StringComparison.OrdinalIgnoreCase))
            If c IsNot Nothing Then Return c.Type
        Next
        Return Nothing
    End Function

    Private Function IsStringOperand(t As List(Of Tok), i As Integer, refs As TableRefs, prms As Dictionary(Of String, Object), leftSide As Boolean) As Boolean
        Dim x = t(i)
        If x.Kind = TK.Str Then Return True
        If x.Kind = TK.Param Then
            Dim v As Object = Nothing
            Return prms.TryGetValue(x.Text, v) AndAlso TypeOf v Is String
        End If
        Dim ci = i
        If Not leftSide AndAlso i + 2 < t.Count AndAlso t(i + 1).IsOp(".") Then ci = i + 2
        Return IsTextType(BaseType(ColTypeAt(t, ci, refs)))
    End Function

    Private Shared Function IsValueTok(t As List(Of Tok), j As Integer) As Boolean
        If j < 0 OrElse j >= t.Count Then Return False
        If t(j).Kind <> TK.Str AndAlso t(j).Kind <> TK.Num AndAlso t(j).Kind <> TK.Param Then Return False
        Dim arith = {"+", "-", "*", "/", "%", "||"}
        If j + 1 < t.Count AndAlso t(j + 1).IsOp(arith) Then Return False
        If j > 0 AndAlso t(j - 1).IsOp(arith) Then Return False
        Return True
    End Function

    ' Literals written to or compared with datetime, bit and number columns are converted as SQL Server
    ' would: 'm/d/yyyy' -> stored ISO text, 'True'/'False' -> 1/0. Parameters get the same at binding.
    Private Sub ConvertValues(t As List(Of Tok), refs As TableRefs, paramTypes As Dictionary(Of String, String))
        Dim cmp = {"=", "<>", "!=", "<", ">", "<=", ">="}
        For i = 1 To t.Count - 2
            If Not t(i).IsOp(cmp) Then Continue For
            If IsValueTok(t, i + 1) Then
                Dim ty = ColTypeAt(t, i - 1, refs)
                If ty IsNot Nothing Then ConvertTok(t, i + 1, ty, paramTypes)
            ElseIf IsValueTok(t, i - 1) Then
                Dim ci = If(i + 3 < t.Count AndAlso t(i + 2).IsOp("."), i + 3, i + 1)
                Dim ty = ColTypeAt(t, ci, refs)
                If ty IsNot Nothing Then ConvertTok(t, i - 1, ty, paramTypes)
            End If
        Next
        ' INSERT INTO T (a, b) VALUES (x, y)
        If t(0).Kw("insert") AndAlso refs.Tables.Count > 0 Then
            Dim open = t.FindIndex(Function(x) x.IsOp("("))
            Dim vals = t.FindIndex(Function(x) x.Kw("values"))
            If open < 0 OrElse vals < open Then Return
            Dim names As New List(Of String)
            For j = open + 1 To vals - 1
                If t(j).Kind = TK.Word OrElse t(j).Kind = TK.QIdent Then names.Add(t(j).Text)
            Next
            Dim cols = refs.Cols(refs.Tables(0))
            Dim idx = 0, depth = 0, startTok = -1
            For j = vals + 1 To t.Count - 1
                If t(j).IsOp("(") Then
                    depth += 1
                    If depth = 1 Then startTok = j + 1 : Continue For
                End If
                If t(j).IsOp(")") Then depth -= 1
                If depth = 1 AndAlso t(j).IsOp(",") OrElse depth = 0 AndAlso t(j).IsOp(")") Then
                    If j - startTok = 1 AndAlso idx < names.Count Then
                        Dim c = cols.Find(Function(x) String.Equals(x.Name, names(idx), StringComparison.OrdinalIgnoreCase))
                        If c IsNot Nothing Then ConvertTok(t, startTok, c.Type, paramTypes)
                    End If
                    idx += 1 : startTok = j + 1
                    If depth = 0 Then Exit For
                End If
            Next
        End If
    End Sub

    Private Sub ConvertTok(t As List(Of Tok), j As Integer, decl As String, paramTypes As Dictionary(Of String, String))
        Dim b = BaseType(decl)
        Dim x = t(j)
        If x.Kind = TK.Param Then paramTypes(x.Text) = b : Return
        ' Number literals compared with or written to typed columns pass through Double, so
        ' integers above 2^53 can change value, while SQL Server keeps them exact.
        Dim v As Object = If(x.Kind = TK.Str, CObj(x.Text), CObj(Double.Parse(x.Text, inv)))
        Dim c = ConvertValue(v, b)
        If TypeOf c Is String Then t(j) = New Tok(TK.Str, CStr(c)) Else t(j) = New Tok(TK.Num, Convert.ToString(c, inv))
    End Sub

    ' Converts a value for a column of base type b, raising SQL Server's conversion errors.
    Private Function ConvertValue(v As Object, b As String) As Object
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
        Dim s = TryCast(v, String)
        If IsDateType(b) Then
            If TypeOf v Is DateTime Then Return IsoDate(CDate(v), b)
            If s Is Nothing Then Return v
            Dim d As DateTime
            If Not ParseDate(s, d) Then Throw New SqlError(241, "Conversion failed when converting date and/or time from character string.")
            Return IsoDate(d, b)
        ElseIf b = "bit" Then
            If TypeOf v Is Boolean Then Return If(CBool(v), 1L, 0L)
            If s Is Nothing Then Return If(Convert.ToDouble(v, inv) <> 0, 1L, 0L)
            Dim dv As Double
            If s.Trim().Equals("true", StringComparison.OrdinalIgnoreCase) Then Return 1L
            If s.Trim().Equals("false", StringComparison.OrdinalIgnoreCase) OrElse s.Trim() = "" Then Return 0L
            If Double.TryParse(s, NumberStyles.Float, inv, dv) Then Return If(dv <> 0, 1L, 0L)
            Throw New SqlError(245, "Conversion failed when converting the varchar value '" & s & "' to data type bit.")
        ElseIf IsIntType(b) Then
            If s Is Nothing Then Return v
            Dim n As Long
            If s.Trim() = "" Then Return 0L
            If Long.TryParse(s.Trim(), NumberStyles.Integer, inv, n) Then Return n
            Throw New SqlError(245, "Conversion failed when converting the varchar value '" & s & "' to data type " & b & ".")
        ElseIf IsNumType(b) Then
            If s Is Nothing Then Return If(TypeOf v Is Decimal, CDbl(v), v)
            Dim dv As Double
            ' An empty string becomes 0 here for every non-integer number type; SQL Server does
            ' the same for float and money but rejects it for decimal and numeric with error 8114.
            If s.Trim() = "" Then Return 0L
            ' A leading $ is stripped for every number type, while SQL Server accepts a currency
            ' sign only when converting to money.
            If Double.TryParse(s.Trim().TrimStart("$"c), NumberStyles.Float Or NumberStyles.AllowThousands, inv, dv) Then Return dv
            If b.Contains("money") Then Throw New SqlError(235, "Cannot convert a char value to money. The char value has incorrect syntax.")
            Throw New SqlError(8114, "Error converting data type varchar to " & b & ".")
        End If
        Return v
    End Function

    Private Function BindValue(v As Object, paramType As String) As Object
        If paramType IsNot Nothing Then v = ConvertValue(v, paramType)
        If v Is Nothing Then Return DBNull.Value
        If TypeOf v Is Boolean Then Return If(CBool(v), 1L, 0L)
        If TypeOf v Is DateTime Then Return IsoDate(CDate(v), "datetime")
        If TypeOf v Is Decimal Then Return CDbl(v)
        Return v
    End Function

    Private Function IsoDate(d As DateTime, b As String) As String
        If b = "smalldatetime" Then
            ' Only whole seconds are looked at, so 29.999 seconds rounds down here, while SQL
            ' Server rounds a smalldatetime up from 29.999 seconds.
            Dim up = d.Second >= 30
            d = New DateTime(d.Year, d.Month, d.Day, d.Hour, d.Minute, 0)
            If up Then d = d.AddMinutes(1)
        End If
        ' Milliseconds are kept as given, while SQL Server's datetime rounds them to steps of
        ' .000, .003 and .007.
        If d.Millisecond <> 0 Then Return d.ToString("yyyy-MM-dd HH:mm:ss.fff", inv)
        Return d.ToString("yyyy-MM-dd HH:mm:ss", inv)
    End Function

    ' Dates as SQL Server reads them with its us_english defaults (m/d/yyyy, ISO, month names); '' is 1900-01-01.
    Private Function ParseDate(s As String, ByRef d As DateTime) As Boolean
        s = s.Trim()
        If s = "" Then d = New DateTime(1900, 1, 1) : Return True
        Dim iso = {"yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm", "yyyy-MM-dd", "yyyyMMdd", "yyyy-MM-ddTHH:mm:ss.FFFFFFF", "yyyyMMdd HH:mm:ss"}
        If DateTime.TryParseExact(s, iso, inv, DateTimeStyles.None, d) Then Return True
        If Not DateTime.TryParse(s, inv, DateTimeStyles.AllowWhiteSpaces Or DateTimeStyles.NoCurrentDateDefault, d) Then Return False
        If d.Year = 1 Then d = New DateTime(1900, 1, 1).Add(d.TimeOfDay)
        Return True
    End Function

    ' Reads the whole result from SQLite first (so no SQLite statement stays open while the client reads),
    ' then types each column from its declared SQL Server type.
    Private Sub ReadResult(cmd As SqliteCommand, t As List(Of Tok), refs As TableRefs, r As StmtResult)
        Dim rows As New List(Of Object())
        Dim cols As New List(Of ColInfo)
        Using rd = cmd.ExecuteReader()
            Dim schema = rd.GetSchemaTable()
            Dim items = SelectItems(t)
            Dim n = rd.FieldCount
            Dim decls(n - 1) As String
            Dim known As New Dictionary(Of String, List(Of ColDef))(StringComparer.OrdinalIgnoreCase)
            For i = 0 To n - 1
                Dim sr = schema.Rows(i)
                Dim isExpr = sr.IsNull("BaseTableName") OrElse CStr(sr("BaseTableName")) = ""
                Dim name = rd.GetName(i)
                Dim c As ColInfo = Nothing
                If Not isExpr Then
                    Dim bt = CStr(sr("BaseTableName")), bc = If(sr.IsNull("BaseColumnName"), name, CStr(sr("BaseColumnName")))
                    Dim cd As ColDef = Nothing
                    If bt <> "sqlite_master" AndAlso Not known.ContainsKey(bt) Then known(bt) = TableCols(bt)
                    If bt <> "sqlite_master" Then cd = known(bt).Find(Function(x) String.Equals(x.Name, bc, StringComparison.OrdinalIgnoreCase))
                    decls(i) = If(cd IsNot Nothing, cd.Type, CStr(sr("DataTypeName")))
                    c = MapDecl(decls(i))
                    If c IsNot Nothing Then
                        c.Nullable = sr.IsNull("AllowDBNull") OrElse CBool(sr("AllowDBNull"))
                        c.Identity = Not sr.IsNull("IsAutoIncrement") AndAlso CBool(sr("IsAutoIncrement"))
                    End If
                ElseIf items IsNot Nothing AndAlso items.Count = n Then
                    decls(i) = ExpressionType(items(i), refs)
                    If decls(i) IsNot Nothing Then c = MapDecl(decls(i))
                    If Not ItemHasAlias(items(i)) AndAlso name.Contains("("c) Then name = ""
                End If
                If c IsNot Nothing Then c.Name = name
                cols.Add(c)
            Next
            While rd.Read()
                Dim row(n - 1) As Object
                For i = 0 To n - 1 : row(i) = rd.GetValue(i) : Next
                rows.Add(row)
            End While
            For i = 0 To n - 1
                If cols(i) Is Nothing Then cols(i) = InferFromValues(rows, i) : cols(i).Name = rd.GetName(i)
                For Each row In rows : row(i) = Normalize(row(i), cols(i)) : Next
            Next
        End Using
        r.Columns = cols : r.Rows = rows : r.Count = rows.Count
    End Sub

    ' The select list split at top-level commas (Nothing when it has *).
    Private Shared Function SelectItems(t As List(Of Tok)) As List(Of List(Of Tok))
        Dim items As New List(Of List(Of Tok))
        Dim cur As New List(Of Tok)
        Dim depth = 0
        Dim i = 1
        If i < t.Count AndAlso t(i).Kw("distinct", "all") Then i += 1
        For j = i To t.Count - 1
            Dim x = t(j)
            If depth = 0 AndAlso x.Kw("from") Then Exit For
            If x.IsOp("(") Then depth += 1
            If x.IsOp(")") Then depth -= 1
            If depth = 0 AndAlso x.IsOp(",") Then items.Add(cur) : cur = New List(Of Tok) : Continue For
            If depth = 0 AndAlso x.IsOp("*") AndAlso cur.Count = 0 Then Return Nothing
            cur.Add(x)
        Next
        items.Add(cur)
        Return items
    End Function

    Private Shared Function ItemHasAlias(item As List(Of Tok)) As Boolean
        Return item.Count >= 2 AndAlso (item(item.Count - 2).Kw("as") OrElse (item(item.Count - 1).IsIdent AndAlso item(item.Count - 2).IsOp(")")))
    End Function

    ' COUNT(...) is int; SUM/MIN/MAX/AVG of a column keeps the column's type (int for the smaller integers).
    Private Function ExpressionType(item As List(Of Tok), refs As TableRefs) As String
        If item.Count = 0 Then Return Nothing
        If item(0).Kw("count") Then Return "int"
        If item(0).Kw("sum", "min", "max", "avg") AndAlso item.Count >= 4 AndAlso item(1).IsOp("(") Then
            Dim close = item.FindIndex(Function(x) x.IsOp(")"))
            Dim ty = ColTypeAt(item, close - 1, refs)
            If ty Is Nothing Then Return Nothing
            Dim b = BaseType(ty)
            If (b = "tinyint" OrElse b = "smallint") AndAlso Not item(0).Kw("min", "max") Then Return "int"
            Return ty
        End If
        Return Nothing
    End Function

    Private Shared Function InferFromValues(rows As List(Of Object()), i As Integer) As ColInfo
        Dim kind As String = Nothing
        Dim big = False
        For Each row In rows
            Dim v = row(i)
            If TypeOf v Is String Then kind = "str" : Exit For
            If TypeOf v Is Double Then kind = "float"
            If TypeOf v Is Long AndAlso kind Is Nothing Then kind = "int"
            If TypeOf v Is Long AndAlso (CLng(v) > Integer.MaxValue OrElse CLng(v) < Integer.MinValue) Then big = True
        Next
        If kind Is Nothing Then kind = "int"
        ' A column whose type comes from its values is int when it has no rows or only NULLs,
        ' whatever type the expression has in SQL Server.
        Return New ColInfo With {.Kind = kind, .Size = If(kind = "int", If(big, 8, 4), 4000)}
    End Function

    ' Makes a stored SQLite value fit the column's TDS type.
    Private Function Normalize(v As Object, c As ColInfo) As Object
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
        Try
            Select Case c.Kind
                Case "int", "bit"
                    If TypeOf v Is String Then
                        Dim s = CStr(v).Trim()
                        If c.Kind = "bit" AndAlso s.Equals("true", StringComparison.OrdinalIgnoreCase) Then Return 1L
                        If c.Kind = "bit" AndAlso s.Equals("false", StringComparison.OrdinalIgnoreCase) Then Return 0L
                        Return CLng(Double.Parse(s, inv))
                    End If
                    Return Convert.ToInt64(v, inv)
                Case "float" : Return Convert.ToDouble(v, inv)
                Case "money", "decimal" : Return Convert.ToDecimal(v, inv)
                Case "datetime"
                    Dim d As DateTime
                    If TypeOf v Is String AndAlso ParseDate(CStr(v), d) Then Return d
                    Return DBNull.Value
                Case Else
                    If TypeOf v Is Double Then Return CDbl(v).ToString("R", inv)
                    Return Convert.ToString(v, inv)
            End Select
        Catch ex As FormatException
            Return DBNull.Value
        End Try
    End Function
End Class
