' Stand-in for SQL Server, not the real thing: one client session. Each catalog is a SQLite
' file in the data folder; statements run on it through Microsoft.Data.Sqlite (and its raw API).
Imports System.Globalization
Imports System.IO
Imports Microsoft.Data.Sqlite
Imports SQLitePCL

Public Enum ColKind
    Int
    BigInt
    Bit
    Dec
    Float
    NVarChar
    DateTime
    VarBinary
End Enum

Public Class ColDesc
    Public Name As String
    Public Kind As ColKind
    Public Precision As Byte = 18
    Public Scale As Byte
End Class

''' <summary>What one statement gave: a result set, a row count, or a change of database.</summary>
Public Class StmtResult
    Public Columns As List(Of ColDesc)
    Public Rows As List(Of Object())
    Public Count As Long = -1
    Public CurCmd As UShort
    Public NewDatabase As String
    Public OldDatabase As String
End Class

Public Class Session
    Implements ICatalogInfo

    Public Shared Folder As String
    Public Database As String
    Public LoginDatabase As String
    Public NoCount As Boolean
    Private conn As SqliteConnection
    Private accentInsensitive As Boolean

    Public Shared Function PathOf(name As String) As String
        If name = "" OrElse name.IndexOfAny({"/"c, "\"c, ":"c}) >= 0 OrElse name.Contains("..") Then Throw New SqlError(911, "Database '" & name & "' does not exist. Make sure that the name is entered correctly.")
        Return Path.Combine(Folder, name.ToLowerInvariant() & ".sqlite")
    End Function

    Public Shared Function Exists(name As String) As Boolean
        Return File.Exists(PathOf(name))
    End Function

    Public Shared Sub CreateFile(name As String)
        Using c As New SqliteConnection("Data Source=" & PathOf(name) & ";Pooling=False")
            c.Open()
            Using cmd = c.CreateCommand()
                cmd.CommandText = "PRAGMA user_version = 1"
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>Makes the named catalog the current one (login, USE, connection reset).</summary>
    Public Sub Open(name As String)
        If name = "" Then name = "master"
        If Not Exists(name) Then Throw New SqlError(911, "Database '" & name & "' does not exist. Make sure that the name is entered correctly.")
        Dim c As New SqliteConnection("Data Source=" & PathOf(name) & ";Mode=ReadWrite;Pooling=False")
        c.Open()
        SqlFunctions.Register(c, Function() accentInsensitive)
        conn?.Dispose()
        conn = c
        Database = name
        RunSql("PRAGMA busy_timeout = 10000", Nothing, 0)
    End Sub

    Public Sub Close()
        conn?.Dispose()
    End Sub

    ''' <summary>Runs a batch; results of the statements that ran are added to results even when a later one fails.</summary>
    Public Sub ExecuteBatch(sql As String, p As Dictionary(Of String, Object), results As List(Of StmtResult))
        For Each st In SplitStatements(Tokenize(sql))
            Dim r = ExecuteStatement(st, If(p, New Dictionary(Of String, Object)))
            If r IsNot Nothing Then results.Add(r)
        Next
    End Sub

    Private Function ExecuteStatement(t As List(Of Tok), p As Dictionary(Of String, Object)) As StmtResult
        Dim f = t(0)
        If f.IsWord("SET") Then
            ' Only SET NOCOUNT has an effect here; every other SET statement is accepted and
            ' dropped. SQL Server applies the other options, such as SET DATEFORMAT or SET
            ' XACT_ABORT.
            If t.Count >= 3 AndAlso t(1).IsWord("NOCOUNT") Then NoCount = t(2).IsWord("ON")
            Return Nothing
        End If
        If f.IsWord("USE") AndAlso t.Count > 1 Then
            Dim old = Database
            Open(NameArg(t, 1, p))
            Return New StmtResult With {.NewDatabase = Database, .OldDatabase = old}
        End If
        If t.Count > 2 AndAlso t(1).IsWord("DATABASE") AndAlso f.IsWord("CREATE", "DROP", "BACKUP", "RESTORE") Then Return DatabaseStatement(t, p)

        accentInsensitive = False
        t = Prepass(t, Me, accentInsensitive)
        If f.IsWord("CREATE") AndAlso t.Count > 1 AndAlso t(1).IsWord("TABLE") Then
            Dim r = RunSql(CreateTable(t), p, 0)
            DateTriggers(t(2).Text, True)
            Return r
        End If
        If f.IsWord("ALTER") AndAlso t.Count > 4 AndAlso t(1).IsWord("TABLE") Then
            DateTriggers(t(2).Text, False)
            Dim r = AlterTable(t, p)
            DateTriggers(t(2).Text, True)
            Return r
        End If
        If f.IsWord("TRUNCATE") AndAlso t.Count > 2 Then
            RunSql("DELETE FROM " & t(2).Emit(), p, 0)
            If RunSql("SELECT 1 FROM sqlite_master WHERE name = 'sqlite_sequence'", Nothing, 0).Rows.Count > 0 Then
                RunSql("DELETE FROM sqlite_sequence WHERE name = " & QuoteText(t(2).Text), Nothing, 0)
            End If
            Return New StmtResult
        End If
        If f.IsWord("DELETE") AndAlso t.Count > 1 AndAlso Not t(1).IsWord("FROM") Then t.Insert(1, New Tok(TK.Word, "FROM"))
        If f.IsWord("INSERT") Then
            If t.Count > 1 AndAlso Not t(1).IsWord("INTO") Then t.Insert(1, New Tok(TK.Word, "INTO"))
            If t.Count > 3 AndAlso t(3).IsWord("VALUES", "SELECT") Then ' no column list: SQL Server leaves the IDENTITY column out
                Dim cols = Columns(t(2).Text)
                If cols.Any(Function(c) c.Identity) Then
                    t.Insert(3, New Tok(TK.Raw, "(" & String.Join(", ", cols.Where(Function(c) Not c.Identity).Select(Function(c) QuoteName(c.Name))) & ")"))
                End If
            End If
        End If
        If f.IsWord("SELECT") Then
            Dim d = 0
            For i = 1 To t.Count - 2
                If t(i).IsOp("(") Then d += 1
                If t(i).IsOp(")") Then d -= 1
                If d = 0 AndAlso t(i).IsWord("FROM") Then Exit For
                If d = 0 AndAlso t(i).IsWord("INTO") Then Return SelectInto(t, i, p)
            Next
        End If
        If f.IsWord("SELECT") Then NameExpressions(t)
        Dim cmd As UShort = If(f.IsWord("SELECT"), &HC1US, If(f.IsWord("INSERT"), &HC3US, If(f.IsWord("DELETE"), &HC4US, If(f.IsWord("UPDATE"), &HC5US, 0US))))
        Return RunSql(Emit(Rewrite(t)), p, cmd)
    End Function

    Private Function AlterTable(t As List(Of Tok), p As Dictionary(Of String, Object)) As StmtResult
        If t(3).IsWord("ADD") Then
            For Each item In SplitCommas(t, 4, t.Count)
                If item.Count > 0 AndAlso item(0).IsWord("COLUMN") Then item.RemoveAt(0)
                ' Constraint items in ALTER TABLE … ADD are skipped, so no primary key, unique,
                ' foreign-key or check constraint is added. SQL Server adds them.
                If item.Count = 0 OrElse item(0).IsWord("CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK") Then Continue For
                RunSql("ALTER TABLE " & t(2).Emit() & " ADD COLUMN " & ColumnDef(item, False), p, 0)
            Next
            Return New StmtResult
        End If
        If t(3).IsWord("ALTER") AndAlso t(4).IsWord("COLUMN") AndAlso t.Count > 5 Then Return AlterColumn(t(2).Text, t.Skip(5).ToList())
        Return RunSql(Emit(Rewrite(t)), p, 0)
    End Function

    ''' <summary>Datetime columns keep ISO text: triggers turn what is stored (e.g. German dd.MM.yyyy) into it, or fail as SQL Server does on a bad date.</summary>
    Private Sub DateTriggers(table As String, create As Boolean)
        Dim cols = Columns(table)
        Dim temp = IsTemp(table)
        For Each ev In {"INSERT", "UPDATE"}
            Dim trig = QuoteName("tsqldate_" & ev.ToLowerInvariant() & "_" & table)
            RunSql("DROP TRIGGER IF EXISTS " & If(temp, "temp.", "") & trig, Nothing, 0)
            Dim dates = cols.Where(Function(c) DateTypes.Contains(BaseType(c.Type))).Select(Function(c) QuoteName(c.Name) & " = tsql_date(" & QuoteName(c.Name) & ")").ToList()
            If dates.Count = 0 OrElse Not create Then Continue For
            RunSql("CREATE " & If(temp, "TEMP ", "") & "TRIGGER " & trig & " AFTER " & ev & " ON " & QuoteName(table) & " BEGIN UPDATE " & QuoteName(table) &
                   " SET " & String.Join(", ", dates) & " WHERE rowid = NEW.rowid; END", Nothing, 0)
        Next
    End Sub

    Private Function NameArg(t As List(Of Tok), i As Integer, p As Dictionary(Of String, Object)) As String
        If i >= t.Count Then Throw New SqlError(102, "Incorrect syntax near '" & t(t.Count - 1).Text & "'.")
        If t(i).Kind = TK.Param Then
            Dim v As Object = Nothing
            If Not p.TryGetValue(t(i).Text.ToLowerInvariant(), v) Then Throw New SqlError(137, "Must declare the scalar variable """ & t(i).Text & """.")
            Return CStr(v)
        End If
        Return t(i).Text
    End Function

    Private Function DatabaseStatement(t As List(Of Tok), p As Dictionary(Of String, Object)) As StmtResult
        Dim name = NameArg(t, 2, p)
        Dim disk = t.FindIndex(Function(x) x.IsWord("DISK"))
        Dim file = If(disk > 0, NameArg(t, disk + 2, p), Nothing)
        If file IsNot Nothing AndAlso Path.DirectorySeparatorChar = "/"c Then file = file.Replace("\"c, "/"c)
        Select Case t(0).Text.ToUpperInvariant()
            Case "CREATE"
                If Exists(name) Then Throw New SqlError(1801, "Database '" & name & "' already exists. Choose a different database name.")
                CreateFile(name)
            Case "DROP"
                If Not Exists(name) Then Throw New SqlError(3701, "Cannot drop the database '" & name & "', because it does not exist or you do not have permission.")
                If name.Equals(Database, StringComparison.OrdinalIgnoreCase) OrElse name.Equals("master", StringComparison.OrdinalIgnoreCase) Then
                    Throw New SqlError(3702, "Cannot drop database """ & name & """ because it is currently in use.")
                End If
                IO.File.Delete(PathOf(name))
            Case "BACKUP"
                If Not Exists(name) Then Throw New SqlError(911, "Database '" & name & "' does not exist. Make sure that the name is entered correctly.")
                Try
                    IO.File.Copy(PathOf(name), file, True)
                Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is ArgumentException
                    Throw New SqlError(3201, "Cannot open backup device '" & file & "'. Operating system error: " & ex.Message & " BACKUP DATABASE is terminating abnormally.")
                End Try
            Case "RESTORE"
                If name.Equals(Database, StringComparison.OrdinalIgnoreCase) Then Throw New SqlError(3101, "Exclusive access could not be obtained because the database is in use.")
                Dim target = PathOf(name)
                Try
                    IO.File.Copy(file, target & ".restore", True)
                    IO.File.Move(target & ".restore", target, True)
                Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is ArgumentException
                    Throw New SqlError(3201, "Cannot open backup device '" & file & "'. Operating system error: " & ex.Message & " RESTORE DATABASE is terminating abnormally.")
                End Try
        End Select
        Return New StmtResult
    End Function

    Private Function SelectInto(t As List(Of Tok), at As Integer, p As Dictionary(Of String, Object)) As StmtResult
        Dim target = t(at + 1)
        Dim sel = t.Take(at).Concat(t.Skip(at + 2)).ToList()
        Dim sql = Emit(Rewrite(sel))
        Dim defs As New List(Of String)
        Dim st As sqlite3_stmt = Prepare(sql)
        Try
            For i = 0 To raw.sqlite3_column_count(st) - 1
                Dim decl = raw.sqlite3_column_decltype(st, i).utf8_to_string()
                defs.Add(QuoteName(raw.sqlite3_column_name(st, i).utf8_to_string()) & " " & decl & CollationFor(decl))
            Next
        Finally
            raw.sqlite3_finalize(st)
        End Try
        Dim temp = If(target.Text.StartsWith("#"), "TEMP ", "")
        RunSql("CREATE " & temp & "TABLE " & target.Emit() & " (" & String.Join(", ", defs) & ")", p, 0)
        DateTriggers(target.Text, True)
        Return RunSql("INSERT INTO " & target.Emit() & " " & sql, p, &HC3US)
    End Function

    ''' <summary>ALTER TABLE … ALTER COLUMN: SQLite can't, so the table is built anew with the new column type.</summary>
    Private Function AlterColumn(table As String, def As List(Of Tok)) As StmtResult
        Dim cols = Columns(table)
        If cols.Count = 0 Then Throw New SqlError(4902, "Cannot find the object """ & table & """ because it does not exist or you do not have permissions.")
        If Not cols.Any(Function(c) c.Name.Equals(def(0).Text, StringComparison.OrdinalIgnoreCase)) Then
            Throw New SqlError(4924, "ALTER TABLE ALTER COLUMN failed because column '" & def(0).Text & "' does not exist in table '" & table & "'.")
        End If
        Dim defs As New List(Of String)
        For Each c In cols
            If c.Identity Then
                defs.Add(QuoteName(c.Name) & " INTEGER PRIMARY KEY AUTOINCREMENT")
            ElseIf c.Name.Equals(def(0).Text, StringComparison.OrdinalIgnoreCase) Then
                defs.Add(ColumnDef(def, False))
            Else
                defs.Add(QuoteName(c.Name) & " " & c.Type & CollationFor(c.Type) & If(c.NotNull, " NOT NULL", "") & If(c.DefaultSql Is Nothing, "", " DEFAULT (" & c.DefaultSql & ")"))
            End If
        Next
        Dim pk = cols.Where(Function(c) c.PrimaryKey AndAlso Not c.Identity).Select(Function(c) QuoteName(c.Name)).ToList()
        If pk.Count > 0 Then defs.Add("PRIMARY KEY (" & String.Join(", ", pk) & ")")
        Dim temp = IsTemp(table)
        RunSql("CREATE " & If(temp, "TEMP ", "") & "TABLE ""alter__tmp"" (" & String.Join(", ", defs) & ")", Nothing, 0)
        RunSql("INSERT INTO ""alter__tmp"" SELECT * FROM " & QuoteName(table), Nothing, 0)
        RunSql("DROP TABLE " & QuoteName(table), Nothing, 0)
        RunSql("ALTER TABLE " & If(temp, "temp.", "") & """alter__tmp"" RENAME TO " & QuoteName(table), Nothing, 0)
        Return New StmtResult
    End Function

    Private Function IsTemp(table As String) As Boolean
        Return RunSql("SELECT 1 FROM sqlite_temp_master WHERE type = 'table' AND name = " & QuoteText(table) & " COLLATE NOCASE", Nothing, 0).Rows.Count > 0
    End Function

    Public Function TableNames() As List(Of String) Implements ICatalogInfo.TableNames
        Return RunSql("SELECT name FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite%' ORDER BY name", Nothing, 0).Rows.Select(Function(r) CStr(r(0))).ToList()
    End Function

    Public Function Columns(table As String) As List(Of ColumnInfo) Implements ICatalogInfo.Columns
        Dim schema = If(IsTemp(table), "temp", "main")
        Dim sqlRows = RunSql("SELECT sql FROM " & schema & ".sqlite_master WHERE type = 'table' AND name = " & QuoteText(table) & " COLLATE NOCASE", Nothing, 0).Rows
        Dim auto = sqlRows.Count > 0 AndAlso CStr(sqlRows(0)(0)).IndexOf("AUTOINCREMENT", StringComparison.OrdinalIgnoreCase) >= 0
        Return RunSql("PRAGMA " & schema & ".table_info(" & QuoteName(table) & ")", Nothing, 0).Rows.Select(Function(r) New ColumnInfo With {
            .Name = CStr(r(1)), .Type = CStr(r(2)), .NotNull = CLng(r(3)) <> 0, .DefaultSql = If(TypeOf r(4) Is String, CStr(r(4)), Nothing),
            .PrimaryKey = CLng(r(5)) > 0, .Identity = auto AndAlso CLng(r(5)) > 0 AndAlso CStr(r(2)).Equals("INTEGER", StringComparison.OrdinalIgnoreCase)}).ToList()
    End Function

    ' ---------------------------------------------------------------- running SQLite statements
    Private Function Prepare(sql As String) As sqlite3_stmt
        Dim st As sqlite3_stmt = Nothing, tail As String = Nothing
        If raw.sqlite3_prepare_v2(conn.Handle, sql, st, tail) <> raw.SQLITE_OK Then Throw EngineError()
        Return st
    End Function

    Private Function EngineError() As SqlError
        Dim msg = raw.sqlite3_errmsg(conn.Handle).utf8_to_string()
        ' The message stays SQLite's own text (for example "no such table: x", where SQL Server
        ' says "Invalid object name"). Every error outside these three cases gets number 50000
        ' rather than SQL Server's own number for it.
        Dim number = If(msg.StartsWith("no such table"), 208, If(msg.StartsWith("no such column"), 207, If(msg.Contains("syntax error"), 102, 50000)))
        Return New SqlError(number, msg)
    End Function

    ''' <summary>Runs one SQLite statement. cmd is the TDS statement code that DONE reports (0: no row count).</summary>
    Private Function RunSql(sql As String, p As Dictionary(Of String, Object), cmd As UShort) As StmtResult
        Dim st = Prepare(sql)
        Try
            For i = 1 To raw.sqlite3_bind_parameter_count(st)
                Dim name = raw.sqlite3_bind_parameter_name(st, i).utf8_to_string()
                Dim v As Object = Nothing
                If p Is Nothing OrElse Not p.TryGetValue(name.ToLowerInvariant(), v) Then Throw New SqlError(137, "Must declare the scalar variable """ & name & """.")
                Bind(st, i, v)
            Next
            Dim n = raw.sqlite3_column_count(st)
            Dim rows As New List(Of Object())
            Do
                Dim rc = raw.sqlite3_step(st)
                If rc = raw.SQLITE_DONE Then Exit Do
                If rc <> raw.SQLITE_ROW Then Throw EngineError()
                Dim row(n - 1) As Object
                For i = 0 To n - 1
                    Select Case raw.sqlite3_column_type(st, i)
                        Case raw.SQLITE_INTEGER : row(i) = raw.sqlite3_column_int64(st, i)
                        Case raw.SQLITE_FLOAT : row(i) = raw.sqlite3_column_double(st, i)
                        Case raw.SQLITE_TEXT : row(i) = raw.sqlite3_column_text(st, i).utf8_to_string()
                        Case raw.SQLITE_BLOB : row(i) = raw.sqlite3_column_blob(st, i).ToArray()
                        Case Else : row(i) = DBNull.Value
                    End Select
                Next
                rows.Add(row)
            Loop
            Dim r As New StmtResult With {.CurCmd = cmd, .Rows = rows}
            If n > 0 Then
                r.Columns = New List(Of ColDesc)
                For i = 0 To n - 1
                    r.Columns.Add(TypeColumn(raw.sqlite3_column_name(st, i).utf8_to_string(), raw.sqlite3_column_decltype(st, i).utf8_to_string(), rows, i))
                Next
                r.Count = rows.Count
            ElseIf cmd <> 0 Then
                r.Count = raw.sqlite3_changes(conn.Handle)
            End If
            Return r
        Finally
            raw.sqlite3_finalize(st)
        End Try
    End Function

    Private Shared Sub Bind(st As sqlite3_stmt, i As Integer, v As Object)
        Select Case True
            Case v Is Nothing OrElse TypeOf v Is DBNull : raw.sqlite3_bind_null(st, i)
            Case TypeOf v Is String : raw.sqlite3_bind_text(st, i, CStr(v))
            Case TypeOf v Is Boolean : raw.sqlite3_bind_int64(st, i, If(CBool(v), 1, 0))
            Case TypeOf v Is Long OrElse TypeOf v Is Integer : raw.sqlite3_bind_int64(st, i, CLng(v))
            ' Decimal parameters are bound as doubles, so a value with more significant digits
            ' than a double holds is rounded. SQL Server keeps a decimal parameter exact.
            Case TypeOf v Is Double OrElse TypeOf v Is Decimal : raw.sqlite3_bind_double(st, i, CDbl(v))
            Case TypeOf v Is Date : raw.sqlite3_bind_text(st, i, SqlFunctions.Iso(CDate(v)))
            Case TypeOf v Is Byte() : raw.sqlite3_bind_blob(st, i, CType(v, Byte()))
            Case Else : raw.sqlite3_bind_text(st, i, v.ToString())
        End Select
    End Sub

    ' ---------------------------------------------------------------- result column types
    ''' <summary>The TDS type of a result column: from its declared type, else from its values. Converts the values to match.</summary>
    Private Shared Function TypeColumn(name As String, decl As String, rows As List(Of Object()), i As Integer) As ColDesc
        Dim c As New ColDesc With {.Name = name}
        Dim b = BaseType(decl)
        Dim known = True
        Select Case b
            ' smallint and tinyint columns are reported as int. SQL Server reports each with its
            ' own type.
            Case "int", "integer", "smallint", "tinyint" : c.Kind = ColKind.Int
            Case "bigint" : c.Kind = ColKind.BigInt
            Case "bit", "bittext" : c.Kind = ColKind.Bit
            ' money and smallmoney are reported as decimal(19,4). SQL Server reports them as money
            ' and smallmoney.
            Case "money", "smallmoney" : c.Kind = ColKind.Dec : c.Precision = 19 : c.Scale = 4
            Case "decimal", "numeric"
                c.Kind = ColKind.Dec
                Dim args = decl.Substring(b.Length).Trim(" "c, "("c, ")"c).Split(","c)
                If args(0).Trim() <> "" Then c.Precision = CByte(Math.Min(38, CInt(args(0))))
                If args.Length > 1 Then c.Scale = CByte(Math.Min(c.Precision, CInt(args(1))))
            ' real is reported as float here. SQL Server returns a real column as a 4-byte real.
            Case "float", "real", "double", "double precision" : c.Kind = ColKind.Float
            ' date, smalldatetime and datetime2 all come back as datetime here. SQL Server returns
            ' each as its own type, so a date column carries no time part there.
            Case "datetime", "date", "smalldatetime", "datetime2" : c.Kind = ColKind.DateTime
            Case "image", "varbinary", "binary", "blob" : c.Kind = ColKind.VarBinary
            Case Else
                ' uniqueidentifier columns come back as text here. SQL Server returns them as
                ' GUIDs.
                known = b.Contains("char") OrElse b.Contains("text") OrElse b = "uniqueidentifier"
                c.Kind = ColKind.NVarChar
        End Select
        If known AndAlso rows.All(Function(r) CanConvert(r(i), c)) Then
            For Each r In rows
                Convert(r(i), c)
            Next
            Return c
        End If
        ' no declared type (COUNT(*), SUM, expressions), or values the type can't hold
        Dim vals = rows.Select(Function(r) r(i)).Where(Function(v) Not TypeOf v Is DBNull).ToList()
        If vals.Count = 0 Then
            c.Kind = ColKind.Int
        ElseIf vals.All(Function(v) TypeOf v Is Long) Then
            c.Kind = If(vals.All(Function(v) CLng(v) >= Integer.MinValue AndAlso CLng(v) <= Integer.MaxValue), ColKind.Int, ColKind.BigInt)
        ElseIf vals.All(Function(v) TypeOf v Is Long OrElse TypeOf v Is Double) Then
            c.Kind = ColKind.Float
        ElseIf vals.All(Function(v) TypeOf v Is String AndAlso SqlFunctions.IsIsoDate(CStr(v))) Then
            c.Kind = ColKind.DateTime
        ElseIf vals.All(Function(v) TypeOf v Is Byte()) Then
            c.Kind = ColKind.VarBinary
        Else
            c.Kind = ColKind.NVarChar
        End If
        For Each r In rows
            Convert(r(i), c)
        Next
        Return c
    End Function

    Private Shared Function CanConvert(v As Object, c As ColDesc) As Boolean
        Return Convert(v, c)
    End Function

    ''' <summary>Converts a SQLite value in place to the .NET value of the column's kind; False when it can't.</summary>
    Private Shared Function Convert(ByRef v As Object, c As ColDesc) As Boolean
        If TypeOf v Is DBNull Then Return True
        Dim inv = CultureInfo.InvariantCulture
        Dim d As Double, l As Long
        Select Case c.Kind
            Case ColKind.Int, ColKind.BigInt
                If TypeOf v Is Long Then
                    l = CLng(v)
                ElseIf TypeOf v Is Double AndAlso Math.Floor(CDbl(v)) = CDbl(v) AndAlso Math.Abs(CDbl(v)) < 9.2E+18 Then
                    l = CLng(v)
                ElseIf Not (TypeOf v Is String AndAlso Long.TryParse(CStr(v), NumberStyles.Integer, inv, l)) Then
                    Return False
                End If
                If c.Kind = ColKind.Int AndAlso (l < Integer.MinValue OrElse l > Integer.MaxValue) Then Return False
                v = If(c.Kind = ColKind.Int, CObj(CInt(l)), CObj(l))
            Case ColKind.Bit
                If TypeOf v Is Long OrElse TypeOf v Is Double Then
                    v = CDbl(v) <> 0
                ElseIf TypeOf v Is String AndAlso SqlFunctions.BitOf(CStr(v)) >= 0 Then
                    v = SqlFunctions.BitOf(CStr(v)) = 1
                Else
                    Return False
                End If
            Case ColKind.Dec, ColKind.Float
                If TypeOf v Is Long OrElse TypeOf v Is Double Then
                    d = CDbl(v)
                ElseIf Not (TypeOf v Is String AndAlso Double.TryParse(CStr(v), NumberStyles.Float, inv, d)) Then
                    Return False
                End If
                If c.Kind = ColKind.Float Then
                    v = d
                Else
                    If Math.Abs(d) >= 7.9E+28 / Math.Pow(10, c.Scale) Then Return False
                    v = Math.Round(CDec(d), c.Scale, MidpointRounding.AwayFromZero)
                End If
            Case ColKind.DateTime
                Dim dt = If(TypeOf v Is String, SqlFunctions.ParseDate(CStr(v)), Nothing)
                If Not dt.HasValue Then Return False
                v = dt.Value
            Case ColKind.NVarChar
                If TypeOf v Is Byte() Then Return False
                v = If(TypeOf v Is Double, CDbl(v).ToString("R", inv), v.ToString())
            Case ColKind.VarBinary
                If Not TypeOf v Is Byte() Then Return False
        End Select
        Return True
    End Function
End Class
