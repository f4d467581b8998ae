Partial Module InvoiceDatabase

    ' Creates the tables of a new database (ContractForm.68: between creating the database and seeding it).
    Public Sub PrepareDatabase()
    End Sub
End Module
