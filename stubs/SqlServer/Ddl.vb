' SqlServerStandIn: a stand-in for SQL Server for NorreLio's development and tests.
' It speaks TDS to System.Data.SqlClient and hands the statements to SQLite.
' This file: parsing of the CREATE TABLE and ALTER TABLE forms NorreLio sends ([dbo]. names, [type](n),
' IDENTITY, NULL/NOT NULL, COLLATE, CONSTRAINT ... PRIMARY KEY CLUSTERED (...) WITH (...) ON [PRIMARY],
' WITH NOCHECK ADD CONSTRAINT, ADD ... DEFAULT (...) FOR [col], ADD [col] ..., DROP COLUMN).

Public Class ColSpec
    Public Name As String, Type As String, Args As String = ""
    Public Identity As Boolean, NotNull As Boolean
    Public DefaultToks As List(Of Tok)
    Public ReadOnly Property Decl As String
        Get
            Return Type.ToLowerInvariant() & If(Args = "", "", "(" & Args & ")")
        End Get
    End Property
End Class

Public Class TableSpec
    Public Name As String
    Public Cols As New List(Of ColSpec)
    Public PkName As String, PkCols As List(Of String)
End Class

Public Class AlterSpec
    Public Table As String, Kind As String          ' pk, default, add, drop
    Public PkName As String, PkCols As List(Of String)
    Public DefaultCol As String, DefaultToks As List(Of Tok)
    Public Cols As New List(Of ColSpec)
    Public DropCols As New List(Of String)
End Class

Public Class DdlParser
    Private ReadOnly t As List(Of Tok)
    Private p As Integer

    Public Sub New(toks As List(Of Tok))
        t = toks
    End Sub

    Private Function Peek(Optional k As Integer = 0) As Tok
        Return If(p + k < t.Count, t(p + k), Nothing)
    End Function

    Private Function Accept(ParamArray words As String()) As Boolean
        Dim x = Peek()
        If x IsNot Nothing AndAlso x.Kw(words) Then p += 1 : Return True
        Return False
    End Function

    Private Function AcceptOp(op As String) As Boolean
        Dim x = Peek()
        If x IsNot Nothing AndAlso x.IsOp(op) Then p += 1 : Return True
        Return False
    End Function

    Private Sub Expect(word As String)
        If Not Accept(word) Then Throw SyntaxError(Peek())
    End Sub

    Private Sub ExpectOp(op As String)
        If Not AcceptOp(op) Then Throw SyntaxError(Peek())
    End Sub

    Private Function Ident() As String
        Dim x = Peek()
        If x Is Nothing OrElse Not (x.Kind = TK.QIdent OrElse (x.Kind = TK.Word AndAlso Not Keywords.Contains(x.Text))) Then Throw SyntaxError(x)
        p += 1
        Return x.Text
    End Function

    ' [db].[dbo].[Name] -> Name
    Private Function ObjectName() As String
        Dim n = Ident()
        ' A three-part name keeps only its last part, so [otherdb].[dbo].[T] means T in the
        ' current database in this stub, whereas SQL Server would use the named database and
        ' schema.
        While AcceptOp(".") : n = Ident() : End While
        Return n
    End Function

    Private Function Number() As String
        Dim x = Peek()
        If x Is Nothing OrElse x.Kind <> TK.Num Then Throw SyntaxError(x)
        p += 1
        Return x.Text
    End Function

    ' Skips a balanced ( ... ) group.
    Private Function Group() As List(Of Tok)
        Dim r As New List(Of Tok)
        Dim depth = 0
        Do
            Dim x = Peek()
            If x Is Nothing Then Throw SyntaxError(Nothing)
            If x.IsOp("(") Then depth += 1
            If x.IsOp(")") Then depth -= 1
            r.Add(x) : p += 1
            If depth = 0 Then Return r
        Loop
    End Function

    Public Function Parse() As Object
        If Accept("create") Then
            Expect("table")
            Dim ts As New TableSpec With {.Name = ObjectName()}
            ExpectOp("(")
            Do
                If Peek() IsNot Nothing AndAlso Peek().Kw("constraint", "primary") Then
                    Dim a = TableConstraint()
                    If a.Kind <> "pk" Then Throw SyntaxError(Peek())
                    ts.PkName = a.PkName : ts.PkCols = a.PkCols
                Else
                    ts.Cols.Add(Column())
                End If
                If AcceptOp(")") Then Exit Do
                ExpectOp(",")
            Loop
            Storage()
            If Peek() IsNot Nothing Then Throw SyntaxError(Peek())
            ' An unnamed primary key is called PK_<table> in this stub, while SQL Server generates
            ' a name of the form PK__ plus part of the table name and a hex suffix.
            If ts.PkName Is Nothing Then ts.PkName = "PK_" & ts.Name
            Return ts
        End If
        Expect("alter")
        Expect("table")
        Dim name = ObjectName()
        Dim spec As AlterSpec
        If Accept("drop") Then
            spec = New AlterSpec With {.Kind = "drop"}
            Expect("column")
            spec.DropCols.Add(Ident())
            While AcceptOp(",") : spec.DropCols.Add(Ident()) : End While
        Else
            If Accept("with") Then
                ' WITH CHECK and WITH NOCHECK are both accepted and ignored here, while SQL Server
                ' checks the existing rows against the new constraint under WITH CHECK.
                If Not Accept("nocheck", "check") Then Throw SyntaxError(Peek())
            End If
            Expect("add")
            If Peek() IsNot Nothing AndAlso Peek().Kw("constraint", "primary", "default") Then
                spec = TableConstraint()
            Else
                spec = New AlterSpec With {.Kind = "add"}
                spec.Cols.Add(Column())
                While AcceptOp(",") : spec.Cols.Add(Column()) : End While
            End If
        End If
        If Peek() IsNot Nothing Then Throw SyntaxError(Peek())
        spec.Table = name
        If spec.PkName Is Nothing Then spec.PkName = "PK_" & name
        Return spec
    End Function

    ' ON [PRIMARY] / TEXTIMAGE_ON [PRIMARY]
    Private Sub Storage()
        Do
            If Accept("on") OrElse Accept("textimage_on") Then
                Ident()
            Else
                Exit Do
            End If
        Loop
    End Sub

    ' [CONSTRAINT name] PRIMARY KEY [CLUSTERED] (col [ASC|DESC], ...) [WITH (...)] [ON x]
    ' or [CONSTRAINT name] DEFAULT expr FOR col
    Private Function TableConstraint() As AlterSpec
        Dim a As New AlterSpec()
        If Accept("constraint") Then a.PkName = Ident()
        If Accept("default") Then
            a.Kind = "default"
            a.DefaultToks = DefaultExpr()
            Expect("for")
            a.DefaultCol = Ident()
            Return a
        End If
        Expect("primary")
        Expect("key")
        Accept("clustered", "nonclustered")
        a.Kind = "pk"
        a.PkCols = New List(Of String)
        ExpectOp("(")
        Do
            a.PkCols.Add(Ident())
            Accept("asc", "desc")
            If AcceptOp(")") Then Exit Do
            ExpectOp(",")
        Loop
        If Accept("with") Then
            If Peek() Is Nothing OrElse Not Peek().IsOp("(") Then Throw SyntaxError(Peek())
            Group()
        End If
        Storage()
        Return a
    End Function

    Private Function DefaultExpr() As List(Of Tok)
        Dim x = Peek()
        If x Is Nothing Then Throw SyntaxError(Nothing)
        If x.IsOp("(") Then Return Group()
        If x.IsOp("-") Then p += 1 : Return New List(Of Tok) From {New Tok(TK.Num, "-" & Number())}
        If x.Kind = TK.Str OrElse x.Kind = TK.Num OrElse x.Kw("null") Then p += 1 : Return New List(Of Tok) From {x}
        Throw SyntaxError(x)
    End Function

    ' name type[(n[,m])] {IDENTITY[(s,i)] | NULL | NOT NULL | COLLATE c | [CONSTRAINT n] DEFAULT expr | PRIMARY KEY [CLUSTERED]}
    Private Function Column() As ColSpec
        Dim c As New ColSpec With {.Name = Ident()}
        c.Type = Ident()
        If AcceptOp("(") Then
            If Accept("max") Then c.Args = "max" Else c.Args = Number()
            If AcceptOp(",") Then c.Args &= "," & Number()
            ExpectOp(")")
        End If
        Do
            If Accept("identity") Then
                c.Identity = True : c.NotNull = True
                If AcceptOp("(") Then
                    ' The IDENTITY seed and increment are read and dropped, so such a column
                    ' counts from 1 in steps of 1 in this stub, unlike SQL Server, which uses
                    ' them.
                    Number() : ExpectOp(",") : Number() : ExpectOp(")")
                End If
            ElseIf Accept("not") Then
                Expect("null") : c.NotNull = True
            ElseIf Accept("null") Then
            ElseIf Accept("collate") Then
                ' The collation name is ignored, so a case-sensitive collation still compares
                ' case-insensitively in this stub, unlike SQL Server, which applies it.
                Ident()
            ElseIf Accept("constraint") Then
                Ident()
                Expect("default")
                c.DefaultToks = DefaultExpr()
            ElseIf Accept("default") Then
                c.DefaultToks = DefaultExpr()
            ElseIf Accept("primary") Then
                Expect("key") : Accept("clustered", "nonclustered")
                c.NotNull = True
            Else
                Exit Do
            End If
        Loop
        Return c
    End Function
End Class
