' Import jobs through the program's own code against the SQL Server stand-in: the built-in bank-code
' list (I2) as the new-database path loads it without asking, and the coloured lines of the import
' log that every import writes, and the file imports of I1 (bank-code file) and I3 (list) through their file dialog and boxes.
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

    ' I1 "BLZ importieren": each fixed-width line of a bank-code file becomes a row of blz, a bank name with an apostrophe as it stands.
    <Fact>
    Public Sub I1_a_bank_code_file_is_imported_line_by_line()
        Dim file = IO.Path.GetTempFileName()
        Dim line = "99990001" & "1" & "Bank O'Brien".PadRight(58) & "10115" & "Berlin".PadRight(35) & "O'Brien Berlin".PadRight(27) & "12345" & "BSPLDEX1OBR" & "09" & "000001" & "A" & "0" & "00000000"
        IO.File.WriteAllText(file, line & vbLf)
        AnsweringYes(Sub() Click("RunMaintenanceStepOne"), file)
        Assert.Equal("Bank O'Brien", CStr(Import("select bezeichnung from blz where blz = '99990001'")).Trim())
        Assert.Equal("BSPLDEX1OBR", CStr(Import("select bic from blz where blz = '99990001'")))
    End Sub

    ' I3 "Liste importieren": each tab-separated field of a line lands in its column, from the first on.
    <Fact>
    Public Sub I3_a_tab_separated_list_is_imported_from_its_first_field()
        Dim file = IO.Path.GetTempFileName()
        IO.File.WriteAllText(file, "a" & vbTab & "b" & vbTab & "c" & vbTab & "d" & vbLf & "O'Neill" & vbTab & "b" & vbTab & "c" & vbTab & "d" & vbLf)
        AnsweringYes(Sub() Click("RunMaintenanceStepTwo"), file)
        Assert.Equal("a", CStr(Import("select spalte1 from importliste")))
        Assert.Equal("d", CStr(Import("select spalte4 from importliste")))
        ' A name with an apostrophe is imported as it stands in the file.
        Assert.Equal(1L, CLng(Import("select count(*) from importliste where spalte1 = 'O''Neill'")))
    End Sub
End Class
