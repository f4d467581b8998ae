' Stand-in for SQL Server, not the real thing: the T-SQL functions, operators and collations
' that SQLite lacks, registered on each SQLite connection.
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions
Imports Microsoft.Data.Sqlite
Imports SQLitePCL

Public Module SqlFunctions
    Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    Private ReadOnly DateFormats As String() = {
        "yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm", "yyyy-MM-dd", "yyyy-MM-ddTHH:mm:ss.FFFFFFF",
        "yyyyMMdd", "yyyyMMdd HH:mm:ss", "d.M.yyyy", "d.M.yyyy H:mm:ss", "d.M.yyyy H:mm:ss.FFFFFFF", "d.M.yyyy H:mm", "d.M.yy"}
    Private ReadOnly IsoPattern As New Regex("^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d(\.\d+)?$")
    Private ReadOnly LikeCache As New Concurrent.ConcurrentDictionary(Of String, Regex)

    Public Sub Register(c As SqliteConnection, accentInsensitive As Func(Of Boolean))
        c.CreateCollation("TSQLCI", Function(x As String, y As String) String.Compare(x.TrimEnd(" "c), y.TrimEnd(" "c), Inv, CompareOptions.IgnoreCase))
        c.CreateCollation("TSQLDATE", AddressOf CompareDates)
        c.CreateCollation("TSQLBIT", Function(x As String, y As String) If(BitOf(x) >= 0 AndAlso BitOf(y) >= 0, BitOf(x).CompareTo(BitOf(y)), String.CompareOrdinal(x, y)))
        c.CreateFunction(Of Object, Object, Object)("tsql_add", AddressOf Add, True)
        c.CreateFunction(Of Object, Object, Object)("tsql_sub", AddressOf Subtract, True)
        c.CreateFunction(Of Object, Object)("tsql_date", Function(v) DateOf(v, Function(d) Iso(d)), True)
        c.CreateFunction(Of Object, Object)("year", Function(v) DateOf(v, Function(d) d.Year), True)
        c.CreateFunction(Of Object, Object)("month", Function(v) DateOf(v, Function(d) d.Month), True)
        c.CreateFunction(Of Object, Object)("day", Function(v) DateOf(v, Function(d) d.Day), True)
        c.CreateFunction(Of Object, Object, Object)("datepart", Function(part, v) DateOf(v, Function(d) DatePart(CStr(part), d)), True)
        c.CreateFunction(Of Object, Object)("len", Function(v) If(IsNull(v), DBNull.Value, CObj(CLng(Text(v).TrimEnd(" "c).Length))), True)
        c.CreateFunction(Of Object, Object, Object)("like", Function(pattern, v) SqlLike(pattern, v, accentInsensitive()), True)
        c.CreateFunction(Of Object, Object, Object, Object)("like", Function(pattern, v, esc) SqlLike(pattern, v, accentInsensitive(), CStr(esc)), True)
        c.CreateFunction(Of Object, Object)("object_id", Function(name) ObjectIdOf(c, name), False)
    End Sub

    Private Function IsNull(v As Object) As Boolean
        Return v Is Nothing OrElse TypeOf v Is DBNull
    End Function

    Private Function Text(v As Object) As String
        Return If(TypeOf v Is Double, CDbl(v).ToString("R", Inv), If(TypeOf v Is Byte(), Encoding.UTF8.GetString(CType(v, Byte())), v.ToString()))
    End Function

    Private Function Number(v As Object, ByRef d As Double) As Boolean
        If TypeOf v Is Long OrElse TypeOf v Is Double Then d = CDbl(v) : Return True
        Return TypeOf v Is String AndAlso Double.TryParse(CStr(v), NumberStyles.Float, Inv, d)
    End Function

    ''' <summary>T-SQL '+': joins two strings, adds numbers (a string beside a number counts as that number).</summary>
    Public Function Add(a As Object, b As Object) As Object
        If IsNull(a) OrElse IsNull(b) Then Return DBNull.Value
        If TypeOf a Is Long AndAlso TypeOf b Is Long Then Return CLng(a) + CLng(b)
        If TypeOf a Is String AndAlso TypeOf b Is String Then Return CStr(a) & CStr(b)
        If TypeOf a Is Byte() AndAlso TypeOf b Is Byte() Then Return CType(a, Byte()).Concat(CType(b, Byte())).ToArray()
        Dim x, y As Double
        If TypeOf a Is String AndAlso IsIsoDate(CStr(a)) AndAlso Number(b, y) Then Return Iso(ParseDate(CStr(a)).Value.AddDays(y)) ' datetime + days
        If Number(a, x) AndAlso Number(b, y) Then
            If (TypeOf a Is String AndAlso TypeOf b Is Long OrElse TypeOf a Is Long AndAlso TypeOf b Is String) AndAlso Math.Floor(x + y) = x + y Then Return CLng(x + y)
            Return x + y
        End If
        ' Text that is not a number is joined onto the number here, e.g. 'abc' + 1 gives 'abc1',
        ' whereas SQL Server fails with a conversion error.
        Return Text(a) & Text(b)
    End Function

    ''' <summary>T-SQL '-': numbers, or dates counted in days since 1900 (date - date gives days, date - number gives a date).</summary>
    Public Function Subtract(a As Object, b As Object) As Object
        If IsNull(a) OrElse IsNull(b) Then Return DBNull.Value
        If TypeOf a Is Long AndAlso TypeOf b Is Long Then Return CLng(a) - CLng(b)
        Dim x, y As Double
        Dim aNum = Number(a, x), bNum = Number(b, y)
        Dim aDate = Not aNum AndAlso Days(a, x), bDate = Not bNum AndAlso Days(b, y)
        If Not (aNum OrElse aDate) OrElse Not (bNum OrElse bDate) Then Throw New InvalidOperationException("Operand type clash: '" & Text(a) & "' - '" & Text(b) & "'")
        If aDate AndAlso Not bDate Then Return Iso(New Date(1900, 1, 1).AddDays(x - y))
        ' Two dates give their difference as a plain number of days, e.g. 3, whereas SQL Server's
        ' datetime minus datetime gives a datetime counted from 1900-01-01.
        Return x - y
    End Function

    Private Function Days(v As Object, ByRef d As Double) As Boolean
        Dim dt = If(TypeOf v Is String, ParseDate(CStr(v)), Nothing)
        If dt.HasValue Then d = (dt.Value - New Date(1900, 1, 1)).TotalDays
        Return dt.HasValue
    End Function

    ''' <summary>A date as SQL Server's datetime takes it: ISO or German (dd.MM.yyyy [HH:mm:ss]); '' is 1900-01-01.</summary>
    Public Function ParseDate(s As String) As Date?
        s = s.Trim()
        If s = "" Then Return New Date(1900, 1, 1)
        Dim d As Date
        ' Dotted dates are always read day first whatever the session's DATEFORMAT, whereas SQL
        ' Server reads numeric dates in the order that setting names.
        If Date.TryParseExact(s, DateFormats, Inv, DateTimeStyles.None, d) Then Return d
        Return Nothing
    End Function

    Public Function IsIsoDate(s As String) As Boolean
        Return IsoPattern.IsMatch(s) AndAlso ParseDate(s).HasValue
    End Function

    Public Function Iso(d As Date) As String
        Return d.ToString(If(d.Millisecond = 0, "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm:ss.fff"), Inv)
    End Function

    ''' <summary>Collation of datetime columns: compares as dates whatever way each was written.</summary>
    Public Function CompareDates(x As String, y As String) As Integer
        Dim a = ParseDate(x), b = ParseDate(y)
        If a.HasValue AndAlso b.HasValue Then Return a.Value.CompareTo(b.Value)
        If a.HasValue <> b.HasValue Then Return If(a.HasValue, -1, 1)
        Return String.CompareOrdinal(x, y)
    End Function

    ''' <summary>bit columns keep text ('1', 'true' …), so that 'false' compares equal to 0 as in SQL Server.</summary>
    Public Function BitOf(s As String) As Integer
        Select Case s.Trim().ToLowerInvariant()
            Case "1", "true" : Return 1
            Case "0", "false" : Return 0
        End Select
        Return -1
    End Function

    Private Function DateOf(v As Object, f As Func(Of Date, Object)) As Object
        If IsNull(v) Then Return DBNull.Value
        Dim d = ParseDate(Text(v))
        If Not d.HasValue Then Throw New InvalidOperationException("Conversion failed when converting date and/or time from character string.")
        Return f(d.Value)
    End Function

    Private Function DatePart(part As String, d As Date) As Object
        Select Case part.ToLowerInvariant()
            Case "year", "yy", "yyyy" : Return d.Year
            Case "quarter", "qq", "q" : Return (d.Month + 2) \ 3
            Case "month", "mm", "m" : Return d.Month
            Case "dayofyear", "dy", "y" : Return d.DayOfYear
            Case "day", "dd", "d" : Return d.Day
            Case "week", "wk", "ww" : Return (d.DayOfYear + CInt(New Date(d.Year, 1, 1).DayOfWeek) - 1) \ 7 + 1
            ' Weeks are always counted from Sunday, so weekday gives 1 for a Sunday and SET
            ' DATEFIRST has no effect here, unlike SQL Server, where both week and weekday follow
            ' that setting.
            Case "weekday", "dw", "w" : Return CInt(d.DayOfWeek) + 1
            Case "hour", "hh" : Return d.Hour
            Case "minute", "mi", "n" : Return d.Minute
            Case "second", "ss", "s" : Return d.Second
            Case "millisecond", "ms" : Return d.Millisecond
        End Select
        ' iso_week, isowk, microsecond, nanosecond and the other dateparts that SQL Server accepts
        ' end up here and raise this error.
        Throw New InvalidOperationException("'" & part & "' is not a recognized datepart option.")
    End Function

    ''' <summary>T-SQL LIKE: % _ [set] [^set], case-insensitive; accent-insensitive when the statement asked for an _AI collation.</summary>
    Public Function SqlLike(pattern As Object, v As Object, ai As Boolean, Optional esc As String = Nothing) As Object
        If IsNull(pattern) OrElse IsNull(v) Then Return DBNull.Value
        Dim p = Text(pattern), s = Text(v)
        If ai Then p = StripAccents(p) : s = StripAccents(s)
        Dim re = LikeCache.GetOrAdd(p & ChrW(0) & esc, Function(key) New Regex(LikeToRegex(p, esc), RegexOptions.IgnoreCase Or RegexOptions.Singleline Or RegexOptions.CultureInvariant))
        Return If(re.IsMatch(s), 1L, 0L)
    End Function

    Private Function LikeToRegex(p As String, esc As String) As String
        Dim sb As New StringBuilder("^")
        Dim i = 0
        While i < p.Length
            Dim c = p(i)
            If esc IsNot Nothing AndAlso esc.Length = 1 AndAlso c = esc(0) AndAlso i + 1 < p.Length Then
                sb.Append(Regex.Escape(p(i + 1).ToString())) : i += 2 : Continue While
            End If
            Select Case c
                Case "%"c : sb.Append(".*")
                Case "_"c : sb.Append(".")
                Case "["c
                    Dim j = p.IndexOf("]"c, i + 1)
                    If j < 0 Then
                        sb.Append("\[")
                    Else
                        Dim body = p.Substring(i + 1, j - i - 1)
                        Dim neg = body.StartsWith("^")
                        If neg Then body = body.Substring(1)
                        sb.Append("[").Append(If(neg, "^", "")).Append(body.Replace("\", "\\").Replace("[", "\[")).Append("]")
                        i = j
                    End If
                Case Else : sb.Append(Regex.Escape(c.ToString()))
            End Select
            i += 1
        End While
        Return sb.Append("$").ToString()
    End Function

    Private Function StripAccents(s As String) As String
        Dim sb As New StringBuilder()
        For Each ch In s.Normalize(NormalizationForm.FormD)
            If CharUnicodeInfo.GetUnicodeCategory(ch) <> UnicodeCategory.NonSpacingMark Then sb.Append(ch)
        Next
        Return sb.ToString().Replace("ß", "ss")
    End Function

    ''' <summary>OBJECT_ID('name'): a number for an existing table, else NULL.</summary>
    Private Function ObjectIdOf(c As SqliteConnection, v As Object) As Object
        If IsNull(v) Then Return DBNull.Value
        Dim name = Text(v).Replace("[", "").Replace("]", "")
        If name.StartsWith("dbo.", StringComparison.OrdinalIgnoreCase) Then name = name.Substring(4)
        Dim st As sqlite3_stmt = Nothing, tail As String = Nothing
        ' Only tables are looked up, so a view or procedure gives NULL here, unlike SQL Server's
        ' OBJECT_ID.
        raw.sqlite3_prepare_v2(c.Handle, "SELECT name FROM sqlite_master WHERE type = 'table' AND name = ?1 COLLATE NOCASE", st, tail)
        Try
            raw.sqlite3_bind_text(st, 1, name)
            If raw.sqlite3_step(st) <> raw.SQLITE_ROW Then Return DBNull.Value
            Return CLng(ObjectId(raw.sqlite3_column_text(st, 0).utf8_to_string()))
        Finally
            raw.sqlite3_finalize(st)
        End Try
    End Function
End Module
