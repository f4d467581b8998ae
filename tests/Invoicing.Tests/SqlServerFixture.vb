' Starts the SQL Server stand-in (stubs/SqlServer; not the real SQL Server) on a free loopback
' port with a fresh data folder, and connects to it the way the program does.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports Xunit

Public Class SqlServerFixture
    Implements IDisposable

    Public ReadOnly Port As Integer
    Public ReadOnly DataFolder As String = Path.Combine(Path.GetTempPath(), "sqlserver-standin-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly server As Process

    Public Sub New()
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Port = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Dim psi As New ProcessStartInfo("dotnet", """" & ServerDll() & """ """ & DataFolder & """ " & Port) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        server = Process.Start(psi)
        Dim line = server.StandardOutput.ReadLine()
        If line Is Nothing OrElse Not line.Contains("listening") Then Throw New InvalidOperationException("SQL Server stand-in did not start: " & line)
        Execute("master", "CREATE DATABASE [Rechnung]")
    End Sub

    Private Shared Function ServerDll() As String
        Dim dir = New DirectoryInfo(Path.GetDirectoryName(GetType(SqlServerFixture).Assembly.Location))
        While dir IsNot Nothing
            Dim found = {"Release", "Debug"}.Select(Function(c) Path.Combine(dir.FullName, "stubs", "SqlServer", "bin", c, "net10.0", "SqlServer.dll")).Where(AddressOf File.Exists).OrderByDescending(AddressOf File.GetLastWriteTimeUtc).FirstOrDefault()
            If found IsNot Nothing Then Return found
            dir = dir.Parent
        End While
        Throw New FileNotFoundException("stubs/SqlServer is not built")
    End Function

    ''' <summary>A connection built as the program builds its own (SqlConnectionStringBuilder, SQL login).</summary>
    Public Function Open(Optional database As String = "Rechnung", Optional retry As Boolean = True) As SqlConnection
        Dim b As New SqlConnectionStringBuilder()
        b.DataSource = "127.0.0.1," & Port
        b.InitialCatalog = database
        b.IntegratedSecurity = False
        b.UserID = "sa"
        b.Password = "geheim"
        If Not retry Then b.ConnectRetryCount = 0 ' SqlClient would retry a missing catalog after 10 s
        Dim c As New SqlConnection(b.ConnectionString)
        c.Open()
        Return c
    End Function

    Private ReadOnly made As New HashSet(Of String)

    ' Points the main form at a database made the way the program's "new database" button makes it
    ' (ContractForm.TestConnection2: ExecuteScript, PrepareDatabase, Initialize), once per name; True when made now.
    Public Function UseProgramDatabase(name As String) As Boolean
        Dim isNew = made.Add(name)
        If isNew Then
            ' The new-database path counts the bank list on this bar (its maximum 100); a user makes one database, the tests many.
            Global.Invoicing.My.MyProject.Forms.ContractForm.dbkprogressbar.Value = 0
            InvoiceDatabase.ExecuteScript("127.0.0.1," & Port, name, "sa", "geheim")
            InvoiceDatabase.PrepareDatabase()
            InvoiceDatabase.Initialize()
        End If
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        main.ServerName = "127.0.0.1," & Port
        main.DatabaseName = name
        Return isNew
    End Function

    Public Function Execute(database As String, sql As String) As Integer
        Using c = Open(database), cmd As New SqlCommand(sql, c)
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    Public Function Scalar(sql As String, ParamArray p As Object()) As Object
        Return Query("Rechnung", sql, p)
    End Function

    ' One value from a database of the stand-in; the values p as @p0, @p1, ...
    Public Function Query(database As String, sql As String, ParamArray p As Object()) As Object
        Using c = Open(database), cmd As New SqlCommand(sql, c)
            For i = 0 To p.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, p(i))
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        SqlConnection.ClearAllPools()
        If Not server.HasExited Then server.Kill()
        server.WaitForExit()
        Directory.Delete(DataFolder, True)
    End Sub
End Class

<CollectionDefinition("SqlServer")>
Public Class SqlServerCollection
    Implements ICollectionFixture(Of SqlServerFixture)
End Class
