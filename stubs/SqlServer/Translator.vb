' Stand-in for SQL Server, not the real thing: this file turns the T-SQL that the
' program sends into SQLite SQL (tokens, statement splitting, and the rewrites it needs).
Imports System.Text

''' <summary>
''' Turns T-SQL batches into SQLite SQL by tokenizing, splitting statements and rewriting tokens; it
''' covers a subset of T-SQL, so unlisted functions, system views and options either pass through to
''' SQLite unchanged or raise an SqlError, unlike SQL Server.
''' </summary>
Public Enum TK
    Word     ' keyword or plain name
    QIdent   ' [name] or #temp (Text holds the bare name)
    DQ       ' "name" (SQLite falls back to a string when no such column exists)
    Str      ' 'text' or N'text' (Text holds the value)
    Num
    Param    ' @name
    Var      ' @@name
    Op
    Raw      ' emitted as it is
End Enum

Public Class Tok
    Public Kind As TK
    Public Text As String
    Public Sub New(k As TK, t As String)
        Kind = k : Text = t
    End Sub
    Public Function IsWord(ParamArray w As String()) As Boolean
        If Kind <> TK.Word Then Return False
        For Each x In w
            If String.Equals(Text, x, StringComparison.OrdinalIgnoreCase) Then Return True
        Next
        Return False
    End Function
    Public Function IsOp(o As String) As Boolean
        Return Kind = TK.Op AndAlso Text = o
    End Function
    Public ReadOnly Property IsName As Boolean
        Get
            Return Kind = TK.Word OrElse Kind = TK.QIdent OrElse Kind = TK.DQ
        End Get
    End Property
    Public Function Emit() As String
        Select Case Kind
            Case TK.QIdent, TK.DQ : Return """" & Text.Replace("""", """""") & """"
            Case TK.Str : Return "'" & Text.Replace("'", "''") & "'"
            Case TK.Param : Return Text.ToLowerInvariant()
            Case Else : Return Text
        End Select
    End Function
End Class

''' <summary>What the translator needs to know about the current catalog.</summary>
Public Interface ICatalogInfo
    Function TableNames() As List(Of String)
    Function Columns(table As String) As List(Of ColumnInfo)
End Interface

Public Class ColumnInfo
    Public Name As String
    Public Type As String
    Public NotNull As Boolean
    Public DefaultSql As String
    Public PrimaryKey As Boolean
    Public Identity As Boolean
End Class

Public Class SqlError
    Inherits Exception
    Public Number As Integer
    Public Sub New(number As Integer, message As String)
        MyBase.New(message)
        Me.Number = number
    End Sub
End Class

Public Module Translator
    Public ReadOnly VersionText As String = "Microsoft SQL Server stand-in (runs on SQLite " & SQLitePCL.raw.sqlite3_libversion().utf8_to_string() & ")"

    Private ReadOnly Boundary As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "SELECT", "FROM", "WHERE", "AND", "OR", "NOT", "ON", "AS", "SET", "THEN", "ELSE", "WHEN", "END", "CASE",
        "BETWEEN", "LIKE", "IN", "IS", "VALUES", "ORDER", "GROUP", "BY", "HAVING", "ASC", "DESC", "UNION", "ALL",
        "JOIN", "LEFT", "RIGHT", "INNER", "OUTER", "CROSS", "FULL", "LIMIT", "INTO", "DISTINCT", "EXISTS", "INSERT",
        "UPDATE", "DELETE", "ESCAPE", "WITH", "EXCEPT", "INTERSECT", "COLLATE", "DEFAULT", "PRIMARY", "KEY",
        "REFERENCES", "CONSTRAINT", "CHECK", "UNIQUE", "TABLE", "CREATE", "DROP", "ALTER", "ADD", "COLUMN"}

    Private ReadOnly StatementStart As String() = {"SELECT", "INSERT", "UPDATE", "DELETE", "SET", "CREATE", "DROP", "ALTER",
        "TRUNCATE", "USE", "BACKUP", "RESTORE", "DECLARE", "EXEC", "EXECUTE"}

    Public ReadOnly DateTypes As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {"datetime", "date", "smalldatetime", "datetime2"}

    ' ---------------------------------------------------------------- tokens
    Public Function Tokenize(s As String) As List(Of Tok)
        Dim r As New List(Of Tok), i = 0, n = s.Length
        While i < n
            Dim c = s(i)
            If Char.IsWhiteSpace(c) Then
                i += 1
            ElseIf c = "-"c AndAlso i + 1 < n AndAlso s(i + 1) = "-"c Then
                While i < n AndAlso s(i) <> vbLf : i += 1 : End While
            ElseIf c = "/"c AndAlso i + 1 < n AndAlso s(i + 1) = "*"c Then
                Dim j = s.IndexOf("*/", i + 2)
                i = If(j < 0, n, j + 2)
            ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso i + 1 < n AndAlso s(i + 1) = "'"c) Then
                If c <> "'"c Then i += 1
                r.Add(New Tok(TK.Str, ReadQuoted(s, i, "'"c)))
            ElseIf c = "["c Then
                r.Add(New Tok(TK.QIdent, ReadQuoted(s, i, "]"c)))
            ElseIf c = """"c Then
                r.Add(New Tok(TK.DQ, ReadQuoted(s, i, """"c)))
            ElseIf c = "@"c OrElse c = "#"c OrElse Char.IsLetter(c) OrElse c = "_"c Then
                Dim j = i + 1
                While j < n AndAlso (Char.IsLetterOrDigit(s(j)) OrElse "_@#$".IndexOf(s(j)) >= 0) : j += 1 : End While
                Dim w = s.Substring(i, j - i)
                r.Add(New Tok(If(w.StartsWith("@@"), TK.Var, If(w.StartsWith("@"), TK.Param, If(w.StartsWith("#"), TK.QIdent, TK.Word))), w))
                i = j
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < n AndAlso Char.IsDigit(s(i + 1))) Then
                Dim j = i + 1
                If c = "0"c AndAlso j < n AndAlso (s(j) = "x"c OrElse s(j) = "X"c) Then
                    j += 1
                    While j < n AndAlso Uri.IsHexDigit(s(j)) : j += 1 : End While
                    Dim hex = s.Substring(i + 2, j - i - 2)
                    r.Add(New Tok(TK.Raw, "X'" & If(hex.Length Mod 2 = 1, "0", "") & hex & "'"))
                Else
                    While j < n AndAlso (Char.IsDigit(s(j)) OrElse s(j) = "."c) : j += 1 : End While
                    If j < n AndAlso (s(j) = "e"c OrElse s(j) = "E"c) Then
                        j += 1
                        If j < n AndAlso (s(j) = "+"c OrElse s(j) = "-"c) Then j += 1
                        While j < n AndAlso Char.IsDigit(s(j)) : j += 1 : End While
                    End If
                    r.Add(New Tok(TK.Num, s.Substring(i, j - i)))
                End If
                i = j
            Else
                Dim two = If(i + 1 < n, s.Substring(i, 2), "")
                If two = "<=" OrElse two = ">=" OrElse two = "<>" OrElse two = "!=" OrElse two = "||" Then
                    r.Add(New Tok(TK.Op, two)) : i += 2
                Else
                    r.Add(New Tok(TK.Op, c.ToString())) : i += 1
                End If
            End If
        End While
        Return r
    End Function

    Private Function ReadQuoted(s As String, ByRef i As Integer, close As Char) As String
        Dim sb As New StringBuilder(), start = i
        i += 1
        While i < s.Length
            If s(i) = close Then
                If i + 1 < s.Length AndAlso s(i + 1) = close Then
                    sb.Append(close) : i += 2 : Continue While
                End If
                i += 1
                Return sb.ToString()
            End If
            sb.Append(s(i)) : i += 1
        End While
        If close = "'"c Then Throw New SqlError(105, "Unclosed quotation mark after the character string '" & sb.ToString() & "'.")
        Throw New SqlError(102, "Incorrect syntax near '" & s.Substring(start) & "'.")
    End Function

    ''' <summary>Splits a batch into statements: at ';' and where a new statement keyword begins.</summary>
    Public Function SplitStatements(t As List(Of Tok)) As List(Of List(Of Tok))
        Dim res As New List(Of List(Of Tok)), cur As New List(Of Tok), depth = 0
        For Each k In t
            If k.IsOp("(") Then depth += 1
            If k.IsOp(")") Then depth -= 1
            If depth = 0 AndAlso k.IsOp(";") Then
                If cur.Count > 0 Then res.Add(cur) : cur = New List(Of Tok)
                Continue For
            End If
            If depth = 0 AndAlso cur.Count > 0 AndAlso StartsStatement(cur, k) Then
                res.Add(cur) : cur = New List(Of Tok)
            End If
            cur.Add(k)
        Next
        If cur.Count > 0 Then res.Add(cur)
        Return res
    End Function

    Private Function StartsStatement(cur As List(Of Tok), k As Tok) As Boolean
        If Not k.IsWord(StatementStart) Then Return False
        Dim first = cur(0), prev = cur(cur.Count - 1)
        If k.IsWord("SELECT") Then
            If prev.IsWord("UNION", "ALL", "EXCEPT", "INTERSECT", "AS") Then Return False
            If first.IsWord("INSERT") AndAlso Not Seen(cur, "VALUES", "SELECT") Then Return False
        End If
        If k.IsWord("SET") AndAlso first.IsWord("UPDATE") AndAlso Not Seen(cur, "SET") Then Return False
        If first.IsWord("WITH") AndAlso (Not Seen(cur, "SELECT", "INSERT", "UPDATE", "DELETE") OrElse (k.IsWord("SET") AndAlso Not Seen(cur, "SET"))) Then Return False
        If k.IsWord("ALTER", "DROP") AndAlso first.IsWord("ALTER") AndAlso Not Seen(cur, "ALTER", "DROP", "ADD") Then Return False
        Return True
    End Function

    Private Function Seen(cur As List(Of Tok), ParamArray w As String()) As Boolean
        Dim d = 0
        For i = 1 To cur.Count - 1
            If cur(i).IsOp("(") Then d += 1
            If cur(i).IsOp(")") Then d -= 1
            If d = 0 AndAlso cur(i).IsWord(w) Then Return True
        Next
        Return False
    End Function

    ' ---------------------------------------------------------------- helpers
    Public Function MatchParen(t As List(Of Tok), open As Integer) As Integer
        Dim d = 0
        For i = open To t.Count - 1
            If t(i).IsOp("(") Then d += 1
            If t(i).IsOp(")") Then
                d -= 1
                If d = 0 Then Return i
            End If
        Next
        Throw New SqlError(102, "Incorrect syntax near '('.")
    End Function

    ''' <summary>Splits the tokens between index a and b (exclusive) at top-level commas.</summary>
    Public Function SplitCommas(t As List(Of Tok), a As Integer, b As Integer) As List(Of List(Of Tok))
        Dim res As New List(Of List(Of Tok)), cur As New List(Of Tok), d = 0
        For i = a To b - 1
            If t(i).IsOp("(") Then d += 1
            If t(i).IsOp(")") Then d -= 1
            If d = 0 AndAlso t(i).IsOp(",") Then
                res.Add(cur) : cur = New List(Of Tok)
            Else
                cur.Add(t(i))
            End If
        Next
        res.Add(cur)
        Return res
    End Function

    Public Function Emit(t As IEnumerable(Of Tok)) As String
        Return String.Join(" ", t.Select(Function(x) x.Emit()))
    End Function

    Public Function QuoteName(name As String) As String
        Return """" & name.Replace("""", """""") & """"
    End Function

    Public Function QuoteText(s As String) As String
        Return "'" & s.Replace("'", "''") & "'"
    End Function

    ''' <summary>The collation a column of this declared type gets in SQLite.</summary>
    Public Function CollationFor(type As String) As String
        Dim b = BaseType(type)
        If b = "bittext" Then Return " COLLATE TSQLBIT"
        If DateTypes.Contains(b) Then Return " COLLATE TSQLDATE"
        If b.Contains("char") OrElse b.Contains("text") Then Return " COLLATE TSQLCI"
        Return ""
    End Function

    Public Function BaseType(type As String) As String
        If type Is Nothing Then Return ""
        Dim p = type.IndexOf("("c)
        Return If(p >= 0, type.Substring(0, p), type).Trim().ToLowerInvariant()
    End Function

    ' ---------------------------------------------------------------- general rewrites
    ''' <summary>Local rewrites: names, T-SQL functions and variables, sys views.</summary>
    Public Function Prepass(t As List(Of Tok), cat As ICatalogInfo, ByRef accentInsensitive As Boolean) As List(Of Tok)
        Dim o As New List(Of Tok)
        Dim i = 0
        While i < t.Count
            Dim k = t(i)
            Dim nx = If(i + 1 < t.Count, t(i + 1), New Tok(TK.Op, ""))
            If k.IsName AndAlso k.Text.Equals("dbo", StringComparison.OrdinalIgnoreCase) AndAlso nx.IsOp(".") Then
                If o.Count >= 2 AndAlso o(o.Count - 1).IsOp(".") AndAlso o(o.Count - 2).IsName Then o.RemoveRange(o.Count - 2, 2)
                i += 2 : Continue While
            End If
            If k.IsOp(".") AndAlso nx.IsOp(".") AndAlso o.Count > 0 AndAlso o(o.Count - 1).IsName Then ' db..table
                o.RemoveAt(o.Count - 1) : i += 2 : Continue While
            End If
            ' CLUSTERED and NONCLUSTERED are dropped, so SQL Server's choice of clustered index
            ' has no counterpart here.
            If k.IsWord("CLUSTERED", "NONCLUSTERED") Then
                i += 1 : Continue While
            End If
            If k.IsWord("COLLATE") AndAlso nx.IsName Then
                If nx.Text.IndexOf("_AI", StringComparison.OrdinalIgnoreCase) >= 0 Then accentInsensitive = True
                ' Collation names other than these four are dropped, so a named SQL Server
                ' collation has no effect here beyond setting accentInsensitive for names
                ' containing _AI.
                If nx.IsWord("TSQLCI", "TSQLDATE", "NOCASE", "BINARY") Then o.Add(k) : o.Add(nx)
                i += 2 : Continue While
            End If
            Dim call0 = nx.IsOp("(")
            Dim emptyCall = call0 AndAlso i + 2 < t.Count AndAlso t(i + 2).IsOp(")")
            If k.IsWord("ISNULL") AndAlso call0 Then
                o.Add(New Tok(TK.Word, "IFNULL"))
            ElseIf k.IsWord("GETDATE") AndAlso emptyCall Then
                ' SQLite's datetime('now') has whole-second precision, while SQL Server's GETDATE
                ' keeps fractions of a second.
                o.Add(New Tok(TK.Raw, "(datetime('now','localtime'))")) : i += 2
            ElseIf k.IsWord("SCOPE_IDENTITY") AndAlso emptyCall Then
                ' SCOPE_IDENTITY and @@IDENTITY both map to last_insert_rowid(), so they give the
                ' same value here, while in SQL Server @@IDENTITY also reflects inserts made by
                ' triggers.
                o.Add(New Tok(TK.Raw, "nullif(last_insert_rowid(), 0)")) : i += 2
            ElseIf k.Kind = TK.Var AndAlso k.IsVar("@@IDENTITY") Then
                o.Add(New Tok(TK.Raw, "nullif(last_insert_rowid(), 0)"))
            ElseIf k.Kind = TK.Var AndAlso k.IsVar("@@ROWCOUNT") Then
                ' changes() counts only rows changed by the last INSERT, UPDATE or DELETE, so
                ' after a SELECT it does not give the rows returned, as @@ROWCOUNT does in SQL
                ' Server.
                o.Add(New Tok(TK.Raw, "changes()"))
            ElseIf k.Kind = TK.Var AndAlso k.IsVar("@@VERSION") Then
                o.Add(New Tok(TK.Str, VersionText))
            ElseIf k.IsWord("DATEPART") AndAlso call0 AndAlso i + 2 < t.Count AndAlso t(i + 2).IsName Then
                o.Add(k) : o.Add(nx) : o.Add(New Tok(TK.Str, t(i + 2).Text)) : i += 2
            ElseIf k.IsOp("(") AndAlso nx.IsWord("MAX") AndAlso i + 2 < t.Count AndAlso t(i + 2).IsOp(")") AndAlso o.Count > 0 AndAlso (o(o.Count - 1).Kind = TK.Word OrElse o(o.Count - 1).Kind = TK.QIdent) Then
                i += 2 ' nvarchar(max) -> nvarchar
            ElseIf k.IsName AndAlso k.Text.Equals("sys", StringComparison.OrdinalIgnoreCase) AndAlso nx.IsOp(".") AndAlso i + 2 < t.Count Then
                Dim view = t(i + 2).Text.ToLowerInvariant()
                If o.Count >= 2 AndAlso o(o.Count - 1).IsOp(".") AndAlso o(o.Count - 2).IsName Then o.RemoveRange(o.Count - 2, 2) ' master.sys.x
                o.Add(New Tok(TK.Raw, SysView(view, cat)))
                i += 2
                Dim after = If(i + 1 < t.Count, t(i + 1), Nothing)
                If after Is Nothing OrElse Not (after.IsWord("AS") OrElse (after.IsName AndAlso Not Boundary.Contains(after.Text))) Then o.Add(New Tok(TK.QIdent, view))
            Else
                o.Add(k)
            End If
            i += 1
        End While
        Return o
    End Function

    <Runtime.CompilerServices.Extension>
    Private Function IsVar(k As Tok, name As String) As Boolean
        Return String.Equals(k.Text, name, StringComparison.OrdinalIgnoreCase)
    End Function

    Private Function SysView(view As String, cat As ICatalogInfo) As String
        Select Case view
            Case "tables", "objects"
                ' Both views list only user tables here, whereas SQL Server's sys.objects also
                ' lists views, procedures, constraints and other objects.
                Return "(SELECT name COLLATE TSQLCI AS name, object_id(name) AS object_id, 'U' AS type, 'USER_TABLE' AS type_desc FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite%')"
            Case "dm_db_partition_stats"
                Dim parts = cat.TableNames().Select(Function(n) "SELECT " & ObjectId(n) & " AS object_id, 1 AS index_id, (SELECT COUNT(*) FROM " & QuoteName(n) & ") AS row_count").ToList()
                If parts.Count = 0 Then Return "(SELECT NULL AS object_id, NULL AS index_id, NULL AS row_count WHERE 0)"
                Return "(" & String.Join(" UNION ALL ", parts) & ")"
        End Select
        ' Any other sys view is reported as an invalid object, though SQL Server has many more.
        Throw New SqlError(208, "Invalid object name 'sys." & view & "'.")
    End Function

    ''' <summary>A stable number for a table name (what OBJECT_ID gives).</summary>
    Public Function ObjectId(name As String) As Integer
        ' The id is computed from the lowercased name, so a table dropped and created again keeps
        ' the same id, whereas SQL Server assigns object ids when objects are created.
        Dim h As UInteger = 2166136261UI
        For Each ch In name.ToLowerInvariant()
            h = CUInt((CULng(h Xor AscW(ch)) * 16777619UL) And &HFFFFFFFFUL)
        Next
        Return CInt(h And &H7FFFFFFFUI)
    End Function

    ''' <summary>TOP n -> LIMIT n; CONVERT(type, x) -> CAST(x AS type); CAST(x AS datetime) -> tsql_date(x).</summary>
    Public Function Rewrite(t0 As List(Of Tok)) As List(Of Tok)
        Dim o As New List(Of Tok)(t0)
        Dim i = 0
        While i < o.Count
            If o(i).IsWord("TOP") AndAlso i > 0 AndAlso o(i - 1).IsWord("SELECT", "DISTINCT", "ALL") AndAlso i + 1 < o.Count Then
                Dim last = If(o(i + 1).IsOp("("), MatchParen(o, i + 1), i + 1)
                Dim lim = o.GetRange(i + 1, last - i)
                o.RemoveRange(i, last - i + 1)
                Dim e = i, d = 0
                While e < o.Count
                    If o(e).IsOp("(") Then
                        d += 1
                    ElseIf o(e).IsOp(")") Then
                        If d = 0 Then Exit While
                        d -= 1
                    ElseIf d = 0 AndAlso o(e).IsWord("UNION", "EXCEPT", "INTERSECT") Then
                        Exit While
                    End If
                    e += 1
                End While
                o.Insert(e, New Tok(TK.Word, "LIMIT"))
                o.InsertRange(e + 1, lim)
                Continue While
            End If
            If o(i).IsWord("YEAR", "MONTH", "DAY", "DATEPART", "LEN") AndAlso i + 1 < o.Count AndAlso o(i + 1).IsOp("(") AndAlso Not (i > 1 AndAlso o(i - 2).IsWord("CAST")) Then
                ' CAST gives the result numeric affinity, so MONTH(x) = '3' compares as numbers, as in SQL Server
                o.InsertRange(MatchParen(o, i + 1) + 1, {New Tok(TK.Word, "AS"), New Tok(TK.Word, "INTEGER"), New Tok(TK.Op, ")")})
                o.InsertRange(i, {New Tok(TK.Word, "CAST"), New Tok(TK.Op, "(")})
                i += 2 : Continue While
            End If
            If o(i).IsWord("CONVERT", "CAST") AndAlso i + 1 < o.Count AndAlso o(i + 1).IsOp("(") Then
                Dim close = MatchParen(o, i + 1)
                Dim expr As List(Of Tok), type As List(Of Tok)
                If o(i).IsWord("CONVERT") Then
                    Dim args = SplitCommas(o, i + 2, close)
                    If args.Count < 2 Then Throw New SqlError(102, "Incorrect syntax near 'CONVERT'.")
                    ' A third CONVERT argument, the style, is dropped, so output formats that SQL
                    ' Server selects by style are not applied.
                    type = args(0) : expr = args(1)
                Else
                    Dim inner = o.GetRange(i + 2, close - i - 2), d = 0, asAt = -1
                    For j = 0 To inner.Count - 1
                        If inner(j).IsOp("(") Then d += 1
                        If inner(j).IsOp(")") Then d -= 1
                        If d = 0 AndAlso inner(j).IsWord("AS") Then asAt = j
                    Next
                    If asAt < 0 Then Throw New SqlError(102, "Incorrect syntax near 'CAST'.")
                    expr = inner.GetRange(0, asAt) : type = inner.GetRange(asAt + 1, inner.Count - asAt - 1)
                End If
                Dim repl As New List(Of Tok)
                If type.Count > 0 AndAlso DateTypes.Contains(type(0).Text) Then
                    repl.Add(New Tok(TK.Word, "tsql_date")) : repl.Add(New Tok(TK.Op, "("))
                    repl.AddRange(expr) : repl.Add(New Tok(TK.Op, ")"))
                Else
                    repl.Add(New Tok(TK.Word, "CAST")) : repl.Add(New Tok(TK.Op, "(")) : repl.AddRange(expr)
                    repl.Add(New Tok(TK.Word, "AS")) : repl.AddRange(type) : repl.Add(New Tok(TK.Op, ")"))
                End If
                o.RemoveRange(i, close - i + 1)
                o.InsertRange(i, repl)
                i += 1 : Continue While ' inner CONVERT/CAST calls are reached later on
            End If
            i += 1
        End While
        Return Arith(o, 0, o.Count)
    End Function

    ''' <summary>a + b and a - b become tsql_add(a, b) / tsql_sub(a, b), which join strings or add numbers at run time as SQL Server does.</summary>
    Private Function Arith(t As List(Of Tok), a As Integer, b As Integer) As List(Of Tok)
        Dim items As New List(Of List(Of Tok))
        Dim i = a
        While i < b
            If t(i).IsOp("(") Then
                Dim j = MatchParen(t, i)
                Dim g As New List(Of Tok) From {t(i)}
                g.AddRange(Arith(t, i + 1, j))
                g.Add(t(j))
                items.Add(g) : i = j + 1
            Else
                items.Add(New List(Of Tok) From {t(i)}) : i += 1
            End If
        End While
        Dim o As New List(Of Tok), seg As New List(Of List(Of Tok))
        For Each it In items
            If it.Count = 1 AndAlso IsBoundary(it(0)) Then
                o.AddRange(ArithSegment(seg)) : o.Add(it(0)) : seg.Clear()
            Else
                seg.Add(it)
            End If
        Next
        o.AddRange(ArithSegment(seg))
        Return o
    End Function

    Private Function IsBoundary(k As Tok) As Boolean
        If k.Kind = TK.Op Then Return Not (k.Text = "+" OrElse k.Text = "-" OrElse k.Text = "*" OrElse k.Text = "/" OrElse k.Text = "%" OrElse k.Text = "." OrElse k.Text = "(" OrElse k.Text = ")" OrElse k.Text = "~")
        Return k.Kind = TK.Word AndAlso Boundary.Contains(k.Text)
    End Function

    Private Function ArithSegment(seg As List(Of List(Of Tok))) As List(Of Tok)
        Dim flat = seg.SelectMany(Function(x) x).ToList()
        Dim terms As New List(Of List(Of Tok)) From {New List(Of Tok)}, ops As New List(Of String)
        For k = 0 To seg.Count - 1
            Dim it = seg(k)
            Dim binary = it.Count = 1 AndAlso (it(0).IsOp("+") OrElse it(0).IsOp("-")) AndAlso k > 0 AndAlso EndsOperand(seg(k - 1))
            If binary Then
                ops.Add(it(0).Text) : terms.Add(New List(Of Tok))
            Else
                terms(terms.Count - 1).AddRange(it)
            End If
        Next
        If ops.Count = 0 OrElse terms.Any(Function(x) x.Count = 0) Then Return flat
        Dim acc = terms(0)
        For k = 0 To ops.Count - 1
            Dim n As New List(Of Tok) From {New Tok(TK.Word, If(ops(k) = "+", "tsql_add", "tsql_sub")), New Tok(TK.Op, "(")}
            n.AddRange(acc) : n.Add(New Tok(TK.Op, ",")) : n.AddRange(terms(k + 1)) : n.Add(New Tok(TK.Op, ")"))
            acc = n
        Next
        Return acc
    End Function

    Private Function EndsOperand(it As List(Of Tok)) As Boolean
        If it.Count > 1 Then Return True
        Dim k = it(0)
        Return k.Kind <> TK.Op
    End Function

    ''' <summary>SQL Server leaves result columns of unnamed expressions without a name (SQLite would name them by their text).</summary>
    Public Sub NameExpressions(t As List(Of Tok))
        Dim i = 1
        If i < t.Count AndAlso t(i).IsWord("DISTINCT", "ALL") Then i += 1
        If i < t.Count AndAlso t(i).IsWord("TOP") Then i = If(i + 1 < t.Count AndAlso t(i + 1).IsOp("("), MatchParen(t, i + 1) + 1, i + 2)
        Dim ends As New List(Of Integer), d = 0, start = i
        While i <= t.Count
            Dim k = If(i < t.Count, t(i), Nothing)
            If k IsNot Nothing AndAlso k.IsOp("(") Then d += 1
            If k IsNot Nothing AndAlso k.IsOp(")") Then d -= 1
            If k Is Nothing OrElse d = 0 AndAlso (k.IsOp(",") OrElse k.IsWord("FROM", "WHERE", "UNION", "ORDER", "GROUP", "INTO")) Then
                Dim item = t.GetRange(start, i - start)
                If item.Count > 0 AndAlso Not HasName(item) Then ends.Add(i)
                If k Is Nothing OrElse Not k.IsOp(",") Then Exit While
                start = i + 1
            End If
            i += 1
        End While
        For j = ends.Count - 1 To 0 Step -1
            t.InsertRange(ends(j), {New Tok(TK.Word, "AS"), New Tok(TK.DQ, "")})
        Next
    End Sub

    Private Function HasName(item As List(Of Tok)) As Boolean
        If item.All(Function(x) x.IsName OrElse x.IsOp(".") OrElse x.IsOp("*")) AndAlso Not item(item.Count - 1).IsWord("NULL") Then Return True ' a column
        If item.Count < 2 Then Return False
        Dim last = item(item.Count - 1), prev = item(item.Count - 2)
        If Not (last.IsName OrElse last.Kind = TK.Str) OrElse last.IsWord("END", "NULL") Then Return False
        Return prev.IsWord("AS") OrElse prev.IsOp(")") OrElse (prev.Kind <> TK.Op AndAlso Not Boundary.Contains(prev.Text))
    End Function

    ' ---------------------------------------------------------------- DDL
    ''' <summary>CREATE TABLE in T-SQL -> CREATE TABLE in SQLite (IDENTITY, collations, #temp).</summary>
    Public Function CreateTable(t As List(Of Tok)) As String
        Dim open = t.FindIndex(Function(x) x.IsOp("("))
        If open < 0 Then Throw New SqlError(102, "Incorrect syntax near 'TABLE'.")
        Dim close = MatchParen(t, open)
        Dim name = t.GetRange(2, open - 2)
        Dim temp = name.Count = 1 AndAlso name(0).Text.StartsWith("#")
        Dim items = SplitCommas(t, open + 1, close)
        Dim identity = items.FirstOrDefault(Function(it) Not IsTableConstraint(it) AndAlso it.Any(Function(x) x.IsWord("IDENTITY")))
        Dim identName = If(identity Is Nothing, Nothing, identity(0).Text)
        Dim defs As New List(Of String)
        For Each it In items
            If it.Count = 0 Then Continue For
            If IsTableConstraint(it) Then
                Dim c = DropIndexOptions(it)
                Dim pk = c.FindIndex(Function(x) x.IsWord("PRIMARY"))
                If pk >= 0 AndAlso identName IsNot Nothing Then
                    Dim cols = c.Skip(pk + 2).Where(Function(x) x.IsName AndAlso Not x.IsWord("ASC", "DESC")).ToList()
                    If cols.Count = 1 AndAlso cols(0).Text.Equals(identName, StringComparison.OrdinalIgnoreCase) Then Continue For
                    ' The other key becomes UNIQUE, which in SQLite allows several NULLs, whereas
                    ' SQL Server's primary key columns are NOT NULL.
                    c(pk) = New Tok(TK.Word, "UNIQUE") : c.RemoveAt(pk + 1)
                End If
                defs.Add(Emit(c))
            Else
                defs.Add(ColumnDef(it, it Is identity))
            End If
        Next
        Return "CREATE " & If(temp, "TEMP ", "") & "TABLE " & Emit(name) & " (" & String.Join(", ", defs) & ")"
    End Function

    Private Function IsTableConstraint(it As List(Of Tok)) As Boolean
        Return it.Count > 0 AndAlso it(0).IsWord("CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK", "INDEX")
    End Function

    Private Function DropIndexOptions(it As List(Of Tok)) As List(Of Tok)
        Dim c As New List(Of Tok)(it)
        Dim w = c.FindIndex(Function(x) x.IsWord("WITH"))
        If w >= 0 AndAlso w + 1 < c.Count AndAlso c(w + 1).IsOp("(") Then c.RemoveRange(w, MatchParen(c, w + 1) - w + 1)
        Dim o = c.FindIndex(Function(x) x.IsWord("ON"))
        If o >= 0 AndAlso o + 1 < c.Count AndAlso Not c.Take(o).Any(Function(x) x.IsWord("REFERENCES")) Then c.RemoveRange(o, 2)
        Return c
    End Function

    ''' <summary>One column definition: name, type, COLLATE for text and dates, IDENTITY -> INTEGER PRIMARY KEY AUTOINCREMENT.</summary>
    Public Function ColumnDef(it As List(Of Tok), makeIdentity As Boolean) As String
        Dim rest As New List(Of Tok)(it.Skip(1))
        Dim typeEnd = 0
        While typeEnd < rest.Count AndAlso (rest(typeEnd).Kind = TK.Word OrElse rest(typeEnd).Kind = TK.QIdent) AndAlso Not Boundary.Contains(rest(typeEnd).Text) AndAlso
              Not rest(typeEnd).IsWord("IDENTITY", "NULL", "NOT") AndAlso (typeEnd = 0 OrElse rest(typeEnd).IsWord("PRECISION", "VARYING"))
            typeEnd += 1
        End While
        Dim type = String.Join(" ", rest.Take(typeEnd).Select(Function(x) x.Text)) ' [int] and int alike
        If typeEnd < rest.Count AndAlso rest(typeEnd).IsOp("(") Then
            Dim close = MatchParen(rest, typeEnd)
            type &= "(" & String.Concat(rest.Skip(typeEnd + 1).Take(close - typeEnd - 1).Select(Function(x) x.Text)) & ")"
            typeEnd = close + 1
        End If
        rest.RemoveRange(0, typeEnd)
        Dim id = rest.FindIndex(Function(x) x.IsWord("IDENTITY"))
        ' IDENTITY seed and increment are discarded; AUTOINCREMENT starts at 1 and steps by 1,
        ' unlike SQL Server, which honours IDENTITY(seed, increment).
        If id >= 0 Then rest.RemoveRange(id, If(id + 1 < rest.Count AndAlso rest(id + 1).IsOp("("), MatchParen(rest, id + 1) - id + 1, 1))
        If makeIdentity Then
            Dim pk = rest.FindIndex(Function(x) x.IsWord("PRIMARY"))
            If pk >= 0 Then rest.RemoveRange(pk, 2)
            Return it(0).Emit() & " INTEGER PRIMARY KEY AUTOINCREMENT " & Emit(rest)
        End If
        If BaseType(type) = "bit" Then type = "bittext" ' text affinity: see TSQLBIT
        Return it(0).Emit() & " " & type & CollationFor(type) & " " & Emit(rest)
    End Function
End Module
