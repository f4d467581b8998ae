' Import jobs through the program's own code against the SQL Server stand-in: the built-in bank-code
' list (I2) as the new-database path loads it without asking, and the coloured lines of the import
' log that every import writes. I1 and I3 open a file dialog and message boxes first and have no
' path without them.
Imports Xunit

<Collection("SqlServer")>
Public Class ImportTests
    Private ReadOnly db As SqlServerFixture

    Public Sub New(fixture As SqlServerFixture)
        db = fixture
        db.UseProgramDatabase("import")
    End Sub

    Private Function Import(sql As String) As Object
        Return db.Query("import", sql)
    End Function

    <Fact>
    Public Sub The_built_in_bank_code_list_replaces_the_table_blz()
        Dim rows As Long = FormDataLoader.ImportFromText(0)
        Assert.True(rows > 1)
        FormDataLoader.ImportFromText(2)
        FormDataLoader.ImportFromText(2)
        Assert.Equal(rows - 1, CLng(Import("select count(*) from blz")))
        Assert.Equal("90001", CStr(Import("select pan from blz where blz = '99910001'")))
        Assert.Equal("BSPLDEX1NOR", CStr(Import("select bic from blz where blz = '99910001'")))
    End Sub

    <Fact>
    Public Sub The_import_log_takes_lines_in_an_empty_box()
        Dim box = Global.Invoicing.My.MyProject.Forms.ContractForm.importrtb
        box.Clear()
        FormDataLoader.AppendColoredLine("", Drawing.Color.Lime, box)
        FormDataLoader.AppendColoredLine("5", Drawing.Color.Lime, box)
        Assert.Contains("5", box.Text)
    End Sub
End Class
