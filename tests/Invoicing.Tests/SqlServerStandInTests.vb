' Tests of the SQL Server stand-in (stubs/SqlServer; not the real SQL Server) through
' System.Data.SqlClient under Mono: the statements and parameter types the program uses.
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports Xunit

''' <summary>
''' Uses the fixture's server and its "Rechnung" catalog; each test creates the tables it needs
''' under its own names, and Kunden is dropped again at its end.
''' </summary>
<Collection("SqlServer")>
Public Class SqlServerStandInTests
    Private ReadOnly db As SqlServerFixture

    Public Sub New(fixture As SqlServerFixture)
        db = fixture
    End Sub

    ''' <summary>
    ''' Reads every row into its own object array through GetValues, so NULL columns come back as
    ''' DBNull; only the reader is disposed, not the command.
    ''' </summary>
    Private Shared Function Rows(c As SqlConnection, sql As String) As List(Of Object())
        Dim res As New List(Of Object())
        Using r = New SqlCommand(sql, c).ExecuteReader()
            While r.Read()
                Dim v(r.FieldCount - 1) As Object
                r.GetValues(v)
                res.Add(v)
            End While
        End Using
        Return res
    End Function

    Private Shared Function Exec(c As SqlConnection, sql As String) As Integer
        Return New SqlCommand(sql, c).ExecuteNonQuery()
    End Function

    Private Shared Function Scalar(c As SqlConnection, sql As String) As Object
        Return New SqlCommand(sql, c).ExecuteScalar()
    End Function

    <Fact>
    Public Sub Login_selects_the_catalog_and_a_missing_one_fails()
        ' The catalog named "Rechnung" is the one the fixture's constructor creates in master.
        Using c = db.Open()
            Assert.Equal("Rechnung", c.Database)
            Assert.Contains("SQL Server", CStr(Scalar(c, "Select @@version")))
        End Using
        ' An empty catalog name connects to master.
        Using c = db.Open("")
            Assert.Equal("master", c.Database)
        End Using
        ' retry False sets ConnectRetryCount to 0, so the missing catalog fails at once with error
        ' number 4060.
        Dim ex = Assert.Throws(Of SqlException)(Sub() db.Open("gibtsnicht", retry:=False))
        Assert.Equal(4060, ex.Number)
    End Sub

    <Fact>
    Public Sub Identity_tables_take_inserts_with_and_without_column_list()
        ' An IDENTITY key declared NONCLUSTERED and an image column, in the DDL forms the program
        ' sends.
        db.Execute("Rechnung", "CREATE TABLE [System] (id int IDENTITY(1,1) PRIMARY KEY NONCLUSTERED, typ nvarchar (200), mnr int, bez nvarchar(1000), pro nvarchar(50), erz image); ")
        Using c = db.Open()
            Assert.Equal(1, Exec(c, "INSERT INTO System (bez) VALUES ('')"))
            ' Without a column list the five values fill the non-identity columns in order; the
            ' schema-qualified, bracketed name reaches the same table.
            Assert.Equal(1, Exec(c, "insert into [dbo].[System] values (N'Typ', 7, 'Bez', NULL, NULL)"))
            ' @@IDENTITY gives the id of the last insert, 2, and also works in mixed case and
            ' through a three-part table name.
            Assert.Equal(2, CInt(Scalar(c, "SELECT @@IDENTITY")))
            Assert.Equal("Bez", Scalar(c, "SELECT bez FROM Rechnung.dbo.System WHERE id = @@Identity"))
            Dim r = Rows(c, "select top 1 * from system order by id desc")
            ' The row comes back as identity first, then the inserted values, with NULL as DBNull.
            Assert.Equal(New Object() {2, "Typ", 7, "Bez", DBNull.Value, DBNull.Value}, r(0))
            ' Both rows count as updated, but mnr + 1 stays NULL on the first row, so the DELETE
            ' removes exactly that one.
            Assert.Equal(2, Exec(c, "UPDATE System SET mnr = mnr + 1"))
            Assert.Equal(1, Exec(c, "DELETE System WHERE mnr IS NULL"))
        End Using
    End Sub

    <Fact>
    Public Sub Parameters_of_each_type_round_trip()
        ' One column per type the program binds, each written below and read back through its
        ' typed getter.
        db.Execute("Rechnung", "CREATE TABLE Artikel (ID int IDENTITY(1,1) PRIMARY KEY, name nvarchar(max), menge int, nummer bigint, preis decimal(18,2), aktiv bit, datum datetime, bild image, faktor float, betrag money)")
        ' A 20000-byte image and a 5000-character string of ä test large values both ways.
        Dim bild = Enumerable.Range(0, 20000).Select(Function(i) CByte(i Mod 251)).ToArray()
        Dim text = New String("ä"c, 5000)
        Using c = db.Open()
            Dim cmd As New SqlCommand("INSERT INTO Artikel (name, menge, nummer, preis, aktiv, datum, bild, faktor, betrag) VALUES (@name, @menge, @nummer, @preis, @aktiv, @datum, @bildfeld, @faktor, @betrag)", c)
            cmd.Parameters.AddWithValue("@name", text)
            cmd.Parameters.AddWithValue("@menge", 42)
            cmd.Parameters.AddWithValue("@nummer", 9876543210L)
            cmd.Parameters.AddWithValue("@preis", 19.99D)
            cmd.Parameters.AddWithValue("@aktiv", True)
            cmd.Parameters.AddWithValue("@datum", New Date(2024, 3, 5, 14, 30, 0))
            ' Typed explicitly as Image with its length, since AddWithValue on a byte array would
            ' infer VarBinary.
            cmd.Parameters.Add("@bildfeld", SqlDbType.Image, bild.Length).Value = bild
            cmd.Parameters.AddWithValue("@faktor", 0.25)
            cmd.Parameters.AddWithValue("@betrag", 1234.5D)
            Assert.Equal(1, cmd.ExecuteNonQuery())
            Dim q As New SqlCommand("SELECT name, menge, nummer, preis, aktiv, datum, bild, faktor, betrag FROM Artikel WHERE menge = @menge AND aktiv = @aktiv AND datum = @datum AND name LIKE @name", c)
            q.Parameters.AddWithValue("@menge", 42)
            q.Parameters.AddWithValue("@aktiv", True)
            ' The datetime column is compared with a German date string, and LIKE "Ä%" matching
            ' the lowercase ä text shows case-insensitive comparison.
            q.Parameters.AddWithValue("@datum", "05.03.2024 14:30:00")
            q.Parameters.AddWithValue("@name", "Ä%")
            Using r = q.ExecuteReader()
                Assert.True(r.Read())
                Assert.Equal(text, r.GetString(0))
                Assert.Equal(42, r.GetInt32(1))
                Assert.Equal(9876543210L, r.GetInt64(2))
                Assert.Equal(19.99D, r.GetDecimal(3))
                Assert.True(r.GetBoolean(4))
                Assert.Equal(New Date(2024, 3, 5, 14, 30, 0), r.GetDateTime(5))
                Assert.Equal(bild, CType(r(6), Byte()))
                Assert.Equal(0.25, r.GetDouble(7))
                Assert.Equal(1234.5D, r.GetDecimal(8))
            End Using
            ' A bit compares against 'TRUE' and 0, and datum + 1 adds one day, putting the stored
            ' time half an hour past the compared value on the next day.
            Assert.Equal(1, Scalar(c, "SELECT COUNT(*) FROM Artikel WHERE aktiv = 'TRUE' AND aktiv <> 0 AND datum + 1 > '06.03.2024 14:00'"))
            Dim nul As New SqlCommand("UPDATE Artikel SET bild = @b, preis = @p WHERE ID = @id", c)
            ' DBNull parameters set both columns to NULL; the bigint @id still finds the int key.
            nul.Parameters.AddWithValue("@b", DBNull.Value)
            nul.Parameters.AddWithValue("@p", DBNull.Value)
            nul.Parameters.AddWithValue("@id", 1L)
            Assert.Equal(1, nul.ExecuteNonQuery())
            Assert.Equal(New Object() {DBNull.Value, DBNull.Value}, Rows(c, "SELECT bild, preis FROM Artikel")(0))
        End Using
    End Sub

    <Fact>
    Public Sub German_dates_are_stored_compared_and_ordered_as_dates()
        ' Datum is a datetime; text keeps the literal as written, so the row a date query finds
        ' can be identified by its original string.
        db.Execute("Rechnung", "CREATE TABLE rechnung (id int IDENTITY(1,1) PRIMARY KEY, kundenr int, Datum datetime, text nvarchar(20))")
        Using c = db.Open()
            ' German dates with and without leading zeros, one with a time of day.
            For Each d In {"05.03.2024", "10.12.2023 14:30:00", "5.1.2024", "28.02.2024"}
                Call Exec(c, "INSERT INTO rechnung (kundenr, Datum, text) VALUES (1, '" & d & "', '" & d & "')")
            Next
            ' Only the three rows of 2024 pass the filter, newest first, which shows ordering by
            ' date and not by the text.
            Dim after = Rows(c, "SELECT Datum FROM rechnung WHERE Datum >= '01.01.2024' ORDER BY Datum DESC").Select(Function(r) CDate(r(0))).ToList()
            Assert.Equal({New Date(2024, 3, 5), New Date(2024, 2, 28), New Date(2024, 1, 5)}, after)
            ' BETWEEN with an unpadded day still finds the row stored with a time.
            Assert.Equal("10.12.2023 14:30:00", Rows(c, "SELECT text FROM rechnung WHERE datum BETWEEN '1.12.2023' AND '31.12.2023'")(0)(0))
            ' Month(Datum) is compared with the string '3'; the day-5 filter keeps two of the
            ' three rows of 2024, whose maximum month is 3.
            Assert.Equal(New Object() {New Date(2024, 3, 5), 2024, 3, 2}, Rows(c, "SELECT MAX(Datum), YEAR(MAX(Datum)), MAX(MONTH(Datum)), COUNT(*) FROM rechnung WHERE Month(Datum) <= '3' AND YEAR(Datum) = 2024 AND datepart(day, Datum) = 5")(0))
            ' Datum - GetDate() below zero keeps past dates; the ISO literal matches one row and
            ' the earlier-than condition the other, giving 2.
            Assert.Equal(2, CInt(Scalar(c, "SELECT COUNT(*) FROM rechnung WHERE (Datum - GetDate()) < 0 AND (datum = '2024-03-05' OR datum < '1.1.2024')")))
            ' A day and month out of range fail the conversion instead of storing a value.
            Dim ex = Assert.Throws(Of SqlException)(Sub() Call Exec(c, "INSERT INTO rechnung (Datum) VALUES ('32.13.2024')"))
            Assert.Contains("Conversion failed", ex.Message)
        End Using
    End Sub

    <Fact>
    Public Sub Expressions_functions_joins_and_system_views()
        db.Execute("Rechnung", "CREATE TABLE kunde (id int IDENTITY(1,1) PRIMARY KEY, Vorname nvarchar(50), Nachname nvarchar(50), Ort nvarchar(50)); " &
                               "CREATE TABLE vertrag (id int IDENTITY(1,1) PRIMARY KEY, kundenr int, Datum datetime, Summe decimal(10,2))")
        ' Two INSERTs with no separator between them and two with a semicolon run in one batch.
        db.Execute("Rechnung", "INSERT INTO kunde VALUES ('Jürgen', 'Müller', 'Köln') INSERT INTO kunde VALUES ('Anna', 'Schmidt', NULL) " &
                               "INSERT INTO vertrag VALUES (1, '03.11.2024', 10.5); INSERT INTO vertrag VALUES (1, '04.02.2025', 2)")
        Using c = db.Open()
            ' 'MÜLLER' finds 'Müller', so comparison ignores case for umlauts too.
            Assert.Equal("Müller, Jürgen", Scalar(c, "SELECT TOP 1 Nachname + ', ' + Vorname FROM kunde WHERE Nachname = 'MÜLLER'"))
            ' The correlated subquery counts 0 contracts for customer 2, and ISNULL turns its
            ' missing Ort into '-'.
            Assert.Equal(New Object() {"Schmidt", "-", 0}, Rows(c, "select top(1) Nachname, ISNULL(Ort, '-'), (select count(*) from vertrag v2 where v2.kundenr = v1.id) as Anzahl from kunde v1 order by id desc")(0))
            ' The accent-insensitive collation lets '%jurgen%' match Jürgen, and [a-m] matches the
            ' 'c' of Schmidt, so both customers count.
            Assert.Equal(2, CInt(Scalar(c, "SELECT COUNT(*) FROM kunde WHERE CONCAT(kunde.id, Vorname, Nachname, Ort) Collate Latin1_general_CI_AI LIKE '%jurgen%' OR Nachname LIKE 'sch[a-m]%'")))
            ' A one-digit month gets '1' prefixed rather than '0': month 11 gives "202411", month
            ' 2 gives '1' + '2', so "202512".
            Dim months = Rows(c, "Select vertrag.id, cast(datepart(year,Datum) as varchar) + Iif(len(cast (datepart(month,Datum) as varchar))=1,'1' + cast (datepart(month,Datum) as varchar),cast (datepart(month,Datum) as varchar)) from vertrag right join kunde on vertrag.kundenr = kunde.id where kunde.id = 1 order by 1")
            Assert.Equal({"202411", "202512"}, months.Select(Function(r) CStr(r(1))))
            ' Customer 1's contracts sum to 10.5 + 2 = 12.5, and MAX(id) + 1 is 2 + 1 = 3.
            Dim sums = Rows(c, "SELECT k.Nachname, SUM(v.Summe), MAX(v.id) + 1 FROM kunde k INNER JOIN vertrag v ON v.kundenr = k.id GROUP BY k.Nachname")(0)
            Assert.Equal(New Object() {"Müller", 12.5, 3}, sums)
            ' The parameter "KUNDE" still finds the table kunde in sys.tables.
            Dim cmd As New SqlCommand("SELECT CASE WHEN EXISTS( SELECT name FROM sys.tables WHERE name = @tname ) THEN 1 ELSE 0 END", c)
            cmd.Parameters.AddWithValue("@tname", "KUNDE")
            Assert.Equal(1, cmd.ExecuteScalar())
            ' The two kunde rows are counted from partition stats; OBJECT_ID('') matches no
            ' object, so the SUM below is NULL and reads as DBNull.
            Assert.Equal(2, CInt(Scalar(c, "SELECT SUM(row_count) FROM sys.dm_db_partition_stats WHERE object_id = OBJECT_ID('kunde') AND(index_id = 0 OR index_id = 1)")))
            Assert.Equal(DBNull.Value, Scalar(c, "SELECT SUM(row_count) FROM sys.dm_db_partition_stats WHERE object_id = OBJECT_ID('') AND(index_id = 0 OR index_id = 1)"))
        End Using
    End Sub

    <Fact>
    Public Sub Batches_temp_tables_and_table_changes()
        Using c = db.Open()
            Call Exec(c, "CREATE TABLE Kunden (HAUPTNUMMER int, NAME2 nvarchar(30)); INSERT INTO Kunden VALUES (1, 'a'); INSERT INTO Kunden VALUES (2, 'b')")
            ' SET NOCOUNT ON may open the same command text; @n 'B' matches 'b'.
            Dim nocount As New SqlCommand("set nocount on select count(*) from Kunden v1 where v1.NAME2 = @n", c)
            nocount.Parameters.AddWithValue("@n", "B")
            Assert.Equal(1, nocount.ExecuteScalar())
            ' With NOCOUNT on, ExecuteNonQuery reports -1 instead of the rows changed.
            Assert.Equal(-1, Exec(c, "set nocount on update Kunden set NAME2 = 'c'"))
            ' SELECT INTO a temp table reports its 2 rows, and changing the column to
            ' smalldatetime converts the German date text to a date.
            Assert.Equal(2, Exec(c, "SET NOCOUNT OFF SELECT HAUPTNUMMER, '1.2.2024' AS direkt INTO #r4 FROM Kunden"))
            Call Exec(c, "ALTER TABLE #r4 ALTER COLUMN direkt smalldatetime")
            Assert.Equal(New Date(2024, 2, 1), Scalar(c, "SELECT direkt FROM #r4 WHERE HAUPTNUMMER IN (SELECT HAUPTNUMMER FROM Kunden)"))
            ' One ALTER TABLE adds two columns.
            Call Exec(c, "ALTER TABLE Kunden ADD Notiz nvarchar(max), Seit datetime")
            Assert.Equal(2, Exec(c, "UPDATE Kunden SET Seit = '24.12.2024', Notiz = 'x'"))
            Assert.Equal(New Date(2024, 12, 24), Scalar(c, "SELECT MIN(Seit) FROM Kunden"))
            ' TRUNCATE reports -1 while the table is still emptied.
            Assert.Equal(-1, Exec(c, "TRUNCATE TABLE Kunden"))
            Assert.Equal(0, Scalar(c, "SELECT COUNT(*) FROM Kunden"))
            ' Dropped so no Kunden table of this test stays in the shared catalog.
            Call Exec(c, "DROP TABLE Kunden")
        End Using
        Using c = db.Open()
            Assert.Throws(Of SqlException)(Sub() Call Scalar(c, "SELECT * FROM #r4")) ' a pooled connection starts afresh
        End Using
    End Sub

    <Fact>
    Public Sub Databases_are_created_used_backed_up_restored_and_dropped()
        ' The backup file name carries ^, ! and commas, placed in the fixture's data folder so it
        ' goes when the folder is deleted.
        Dim bak = Path.Combine(db.DataFolder, "Lager^05.03.2024!12,00,00.bak")
        db.Execute("", "CREATE DATABASE [Lager]")
        db.Execute("Lager", "CREATE TABLE t (x int); INSERT INTO t VALUES (1)")
        Using c = db.Open("")
            ' Database name and file path both travel as parameters.
            Dim backup As New SqlCommand("backup database @datenbank To disk=@datei", c)
            backup.Parameters.AddWithValue("@datenbank", "Lager")
            backup.Parameters.AddWithValue("@datei", bak)
            backup.ExecuteNonQuery()
            Assert.True(File.Exists(bak))
            ' USE in a batch changes the connection's catalog; the second row exists only after
            ' the backup.
            Call Exec(c, "USE Lager; INSERT INTO t VALUES (2)")
            Assert.Equal("Lager", c.Database)
            Call Exec(c, "USE master")
            ' Restoring from master with REPLACE puts back the backed-up state, so Lager again
            ' holds just one row.
            Call Exec(c, "RESTORE DATABASE Lager FROM DISK = '" & bak & "' WITH REPLACE")
        End Using
        ' Pooled connections are cleared so the next Open is not handed a connection from before
        ' the restore.
        SqlConnection.ClearAllPools()
        Using c = db.Open("Lager")
            Assert.Equal(1, Scalar(c, "SELECT COUNT(*) FROM t"))
        End Using
        ' Cleared again so no pooled connection to Lager remains before the drop.
        SqlConnection.ClearAllPools()
        db.Execute("", "drop database [Lager]")
        ' After the drop, opening the catalog fails at once because retry is off.
        Assert.Throws(Of SqlException)(Sub() db.Open("Lager", retry:=False))
    End Sub

    <Fact>
    Public Sub Failing_statements_carry_the_engine_message()
        db.Execute("Rechnung", "CREATE TABLE Fehler (id int)")
        Using c = db.Open()
            ' The engine's own message text reaches the SqlException, for a missing table as well
            ' as a missing column.
            Dim ex = Assert.Throws(Of SqlException)(Sub() Call Rows(c, "SELECT * FROM fehlt"))
            Assert.Contains("no such table: fehlt", ex.Message)
            Dim p As New SqlCommand("SELECT gibtsnicht FROM Fehler WHERE id = @id", c)
            p.Parameters.AddWithValue("@id", 1)
            ex = Assert.Throws(Of SqlException)(Sub() p.ExecuteScalar())
            Assert.Contains("no such column: gibtsnicht", ex.Message)
            ' A string literal left open is reported as an unclosed quotation mark.
            ex = Assert.Throws(Of SqlException)(Sub() Call Scalar(c, "SELECT id FROM art WHERE art LIKE 'x&"))
            Assert.Contains("Unclosed quotation mark", ex.Message)
            Assert.Equal(1, Scalar(c, "SELECT 1")) ' the connection still works
        End Using
    End Sub
End Class
