' Creates a SQL Server database over a SQL-login connection and then stores the server, database
' name and credentials on the contract form. Initialize runs seeding, an invoice batch and a text
' import in that fixed order.
Imports System.Data.SqlClient

Partial Module InvoiceDatabase
    Sub ExecuteScript(server As String, database As String, user As String, password As String)
        Dim connection As New SqlConnection
        Dim command As SqlCommand
        Dim builder As SqlConnectionStringBuilder
        builder = New SqlConnectionStringBuilder
        builder.DataSource = server
        builder.InitialCatalog = StringDecoder.Decode("")
        builder.IntegratedSecurity = False
        builder.UserID = user
        builder.Password = password
        connection.ConnectionString = builder.ConnectionString
        connection.Open()
        Dim quoter As New SqlCommandBuilder
        ' QuoteIdentifier brackets the name and doubles any closing bracket, so "a]b" becomes
        ' "[a]]b]".
        command = New SqlCommand("CREATE DATABASE " & quoter.QuoteIdentifier(database), connection)
        Dim result As String = CStr(command.ExecuteNonQuery)
        connection.Close()
        ' These values are only stored after the CREATE succeeds, because an exception from Open
        ' or ExecuteNonQuery leaves this method first.
        My.Forms.ContractForm.DatabaseName = database
        My.Forms.ContractForm.ServerName = server
        My.Forms.ContractForm.UserName = user
        My.Forms.ContractForm.Password = password
    End Sub
    Sub Initialize()
        SeedDatabase()
        RunInvoiceBatch(2)
        FormDataLoader.ImportFromText(2)
    End Sub
End Module
