' SqlServerStandIn: a stand-in for SQL Server for NorreLio's development and tests.
' It speaks TDS to System.Data.SqlClient and hands the statements to SQLite.
' This file: the shared types (errors, results, columns) and the T-SQL tokenizer and statement splitter.
Imports System.Text

' An error as SQL Server reports it (number, class, state, message).
Public Class SqlError
    Inherits Exception
    Public Number As Integer, Cls As Integer, State As Integer
    Public Sub New(number As Integer, message As String, Optional cls As Integer = 16, Optional state As Integer = 1)
        MyBase.New(message)
        Me.Number = number : Me.Cls = cls : Me.State = state
    End Sub
End Class

' One column of a result set. Kind: int, bit, datetime, money, decimal, float, str.
Public Class ColInfo
    Public Name As String, Kind As String, Size As Integer, Prec As Integer, Scale As Integer
    Public Nullable As Boolean = True, Identity As Boolean
End Class

' What one statement produced: rows and/or a row count, and a database change for USE.
Public Class StmtResult
    Public Columns As List(Of ColInfo), Rows As List(Of Object())
    Public Count As Long = -1, CurCmd As Integer
    Public NewDatabase As String, OldDatabase As String
End Class

Public Enum TK
    Word
    QIdent
    Str
    Num
    Param
    Op
    Raw
End Enum

Public Class Tok
    Public Kind As TK, Text As String
    Public Sub New(k As TK, t As String)
        Kind = k : Text = t
    End Sub
    Public Function Kw(ParamArray words As String()) As Boolean
        If Kind <> TK.Word Then Return False
        For Each w In words
            If String.Equals(w, Text, StringComparison.OrdinalIgnoreCase) Then Return True
        Next
        Return False
    End Function
    Public Function IsOp(ParamArray ops As String()) As Boolean
        Return Kind = TK.Op AndAlso Array.IndexOf(ops, Text) >= 0
    End Function
    Public ReadOnly Property IsIdent As Boolean
        Get
            Return (Kind = TK.Word AndAlso Not TSql.Keywords.Contains(Text)) OrElse Kind = TK.QIdent
        End Get
    End Property
    Public ReadOnly Property Sql As String
        Get
            Select Case Kind
                Case TK.QIdent : Return "[" & Text & "]"
                Case TK.Str : Return "'" & Text.Replace("'", "''") & "'"
                Case Else : Return Text
            End Select
        End Get
    End Property
    Public Overrides Function ToString() As String
        Return Sql
    End Function
End Class

Public Module TSql
    Public ReadOnly Keywords As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "select", "from", "where", "and", "or", "not", "null", "is", "like", "in", "on", "join", "inner", "left",
        "right", "outer", "cross", "full", "order", "by", "group", "having", "as", "set", "values", "into", "update",
        "delete", "insert", "desc", "asc", "distinct", "top", "between", "exists", "case", "when", "then", "else",
        "end", "union", "all", "with", "limit", "default", "primary", "key", "constraint", "collate", "identity"}

    Private ReadOnly Starters As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "select", "insert", "update", "delete", "create", "alter", "drop", "use", "set", "truncate"}

    Private ReadOnly SetOptions As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "ansi_nulls", "quoted_identifier", "ansi_padding", "ansi_warnings", "nocount", "arithabort",
        "concat_null_yields_null", "xact_abort", "ansi_null_dflt_on", "implicit_transactions", "textsize",
        "transaction", "language", "dateformat", "datefirst", "lock_timeout", "numeric_roundabort",
        "cursor_close_on_commit", "deadlock_priority"}

    Public Function Tokenize(s As String) As List(Of Tok)
        Dim r As New List(Of Tok)
        Dim i = 0, n = s.Length
        While i < n
            Dim c = s(i)
            If Char.IsWhiteSpace(c) Then
                i += 1
            ElseIf c = "-"c AndAlso i + 1 < n AndAlso s(i + 1) = "-"c Then
                While i < n AndAlso s(i) <> vbLf(0) : i += 1 : End While
            ElseIf c = "/"c AndAlso i + 1 < n AndAlso s(i + 1) = "*"c Then
                Dim e = s.IndexOf("*/", i + 2)
                i = If(e < 0, n, e + 2)
            ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso i + 1 < n AndAlso s(i + 1) = "'"c) Then
                If c <> "'"c Then i += 1
                Dim sb As New StringBuilder()
                i += 1
                Do
                    ' This stub raises the error with the default class 16, whereas SQL Server
                    ' reports error 105 at level 15.
                    If i >= n Then Throw New SqlError(105, "Unclosed quotation mark after the character string '" & sb.ToString() & "'.")
                    If s(i) = "'"c Then
                        If i + 1 < n AndAlso s(i + 1) = "'"c Then sb.Append("'"c) : i += 2 : Continue Do
                        i += 1 : Exit Do
                    End If
                    sb.Append(s(i)) : i += 1
                Loop
                r.Add(New Tok(TK.Str, sb.ToString()))
            ElseIf c = "["c OrElse c = """"c Then
                ' A double quote always opens an identifier here, even where SQL Server would read
                ' it as a string literal because QUOTED_IDENTIFIER is off.
                Dim close = If(c = "["c, "]"c, """"c)
                ' The identifier closes at the first matching mark, so the doubled ]] or "" that
                ' SQL Server reads as an escaped quote inside an identifier is not supported in
                ' this stub.
                Dim e = s.IndexOf(close, i + 1)
                If e < 0 Then Throw New SqlError(105, "Unclosed quotation mark after the character string '" & s.Substring(i + 1) & "'.")
                r.Add(New Tok(TK.QIdent, s.Substring(i + 1, e - i - 1)))
                i = e + 1
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < n AndAlso Char.IsDigit(s(i + 1))) Then
                ' A number ends at the first character that cannot continue it, so "15Where" is 15 and Where.
                Dim st = i
                ' A 0x binary literal splits into the number 0 and a following word here, while
                ' SQL Server reads it as one binary constant.
                While i < n AndAlso Char.IsDigit(s(i)) : i += 1 : End While
                If i < n AndAlso s(i) = "."c Then
                    i += 1
                    While i < n AndAlso Char.IsDigit(s(i)) : i += 1 : End While
                End If
                If i + 1 < n AndAlso (s(i) = "e"c OrElse s(i) = "E"c) AndAlso (Char.IsDigit(s(i + 1)) OrElse
                        ((s(i + 1) = "+"c OrElse s(i + 1) = "-"c) AndAlso i + 2 < n AndAlso Char.IsDigit(s(i + 2)))) Then
                    i += 2
                    While i < n AndAlso Char.IsDigit(s(i)) : i += 1 : End While
                End If
                r.Add(New Tok(TK.Num, s.Substring(st, i - st)))
            ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c OrElse c = "@"c Then
                Dim st = i
                i += 1
                While i < n AndAlso (Char.IsLetterOrDigit(s(i)) OrElse s(i) = "_"c OrElse s(i) = "$"c OrElse s(i) = "#"c OrElse s(i) = "@"c)
                    i += 1
                End While
                r.Add(New Tok(If(c = "@"c, TK.Param, TK.Word), s.Substring(st, i - st)))
            Else
                Dim two = If(i + 1 < n, s.Substring(i, 2), "")
                If two = "<>" OrElse two = "!=" OrElse two = "<=" OrElse two = ">=" OrElse two = "!<" OrElse two = "!>" OrElse two = "||" Then
                    r.Add(New Tok(TK.Op, two)) : i += 2
                Else
                    r.Add(New Tok(TK.Op, c.ToString())) : i += 1
                End If
            End If
        End While
        Return r
    End Function

    ' Splits a batch into statements: at semicolons, and at a statement keyword at parenthesis depth 0
    ' (T-SQL batches need no separators).
    Public Function SplitStatements(toks As List(Of Tok)) As List(Of List(Of Tok))
        Dim all As New List(Of List(Of Tok))
        Dim cur As New List(Of Tok)
        Dim depth = 0
        For i = 0 To toks.Count - 1
            Dim t = toks(i)
            If t.IsOp(";") Then
                If cur.Count > 0 Then all.Add(cur) : cur = New List(Of Tok)
                Continue For
            End If
            If t.IsOp("(") Then depth += 1
            If t.IsOp(")") Then depth -= 1
            If depth = 0 AndAlso cur.Count > 0 AndAlso t.Kind = TK.Word AndAlso Starters.Contains(t.Text) Then
                Dim split = True
                Dim prev = cur(cur.Count - 1)
                If t.Kw("select") AndAlso (cur(0).Kw("insert") OrElse prev.Kw("union", "all", "except", "intersect")) Then split = False
                If t.Kw("drop") AndAlso cur(0).Kw("alter") Then split = False
                If t.Kw("set") AndAlso cur(0).Kw("update") AndAlso Not (i + 1 < toks.Count AndAlso SetOptions.Contains(toks(i + 1).Text)) Then split = False
                If split Then all.Add(cur) : cur = New List(Of Tok)
            End If
            cur.Add(t)
        Next
        If cur.Count > 0 Then all.Add(cur)
        Return all
    End Function

    Public Function Join(toks As IEnumerable(Of Tok)) As String
        Dim sb As New StringBuilder()
        For Each t In toks
            If sb.Length > 0 Then sb.Append(" "c)
            sb.Append(t.Sql)
        Next
        Return sb.ToString()
    End Function

    Public Function SyntaxError(t As Tok) As SqlError
        If t Is Nothing Then Return New SqlError(102, "Incorrect syntax near the end of the statement.", 15)
        Return New SqlError(102, "Incorrect syntax near '" & t.Text & "'.", 15)
    End Function

    ' Base T-SQL type name of a declared type: "varchar(50)" -> "varchar"; SQLite's INTEGER -> int.
    Public Function BaseType(decl As String) As String
        If decl Is Nothing Then Return ""
        Dim b = decl.Trim().ToLowerInvariant()
        Dim p = b.IndexOf("("c)
        If p >= 0 Then b = b.Substring(0, p).Trim()
        If b = "integer" Then b = "int"
        Return b
    End Function

    Public Function TypeArgs(decl As String) As String
        Dim p = decl.IndexOf("("c)
        If p < 0 Then Return ""
        Return decl.Substring(p + 1).TrimEnd(")"c, " "c).Trim()
    End Function

    Public Function IsTextType(b As String) As Boolean
        Return b = "varchar" OrElse b = "char" OrElse b = "nvarchar" OrElse b = "nchar" OrElse b = "text" OrElse b = "ntext" OrElse b = "sysname"
    End Function

    Public Function IsDateType(b As String) As Boolean
        Return b = "datetime" OrElse b = "smalldatetime" OrElse b = "date" OrElse b = "datetime2"
    End Function

    Public Function IsIntType(b As String) As Boolean
        Return b = "int" OrElse b = "smallint" OrElse b = "tinyint" OrElse b = "bigint"
    End Function

    Public Function IsNumType(b As String) As Boolean
        Return b = "money" OrElse b = "smallmoney" OrElse b = "decimal" OrElse b = "numeric" OrElse b = "float" OrElse b = "real"
    End Function

    ' How a column of this declared type goes over TDS.
    Public Function MapDecl(decl As String) As ColInfo
        Dim b = BaseType(decl), a = TypeArgs(If(decl, ""))
        Dim c As New ColInfo()
        Select Case b
            Case "int" : c.Kind = "int" : c.Size = 4
            Case "smallint" : c.Kind = "int" : c.Size = 2
            Case "tinyint" : c.Kind = "int" : c.Size = 1
            Case "bigint" : c.Kind = "int" : c.Size = 8
            Case "bit" : c.Kind = "bit"
            ' This stub reports date and datetime2 as an 8-byte datetime, while SQL Server sends
            ' them over TDS as types of their own.
            Case "datetime", "date", "datetime2" : c.Kind = "datetime" : c.Size = 8
            Case "smalldatetime" : c.Kind = "datetime" : c.Size = 4
            Case "money", "smallmoney" : c.Kind = "money"
            Case "decimal", "numeric"
                c.Kind = "decimal" : c.Prec = 18 : c.Scale = 0
                Dim parts = a.Split(","c)
                If a <> "" Then c.Prec = CInt(parts(0))
                If parts.Length > 1 Then c.Scale = CInt(parts(1))
            Case "float", "real", "double" : c.Kind = "float"
            Case "varchar", "char", "nvarchar", "nchar", "sysname"
                c.Kind = "str"
                Dim n As Integer
                ' Lengths are capped at 4000 here and varchar(max) also becomes 4000, while SQL
                ' Server allows varchar up to 8000 and max for large values.
                c.Size = If(Integer.TryParse(a, n), Math.Min(n, 4000), If(a = "", If(b = "sysname", 128, 1), 4000))
            Case "text", "ntext" : c.Kind = "str" : c.Size = 4000
            Case Else : Return Nothing
        End Select
        Return c
    End Function
End Module
