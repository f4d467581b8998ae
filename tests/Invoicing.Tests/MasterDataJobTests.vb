' Master-data jobs through the program's own code against the SQL Server stand-in: contract run-time
' groups (R8), discount settings (S3), standard texts (S4) and customer groups (S5).
Imports Xunit

<Collection("SqlServer")>
Public Class MasterDataJobTests
    Private ReadOnly db As SqlServerFixture

    Public Sub New(fixture As SqlServerFixture)
        db = fixture
        db.UseProgramDatabase("stammdaten")
    End Sub

    Private Function Stammdaten(sql As String) As Object
        Return db.Query("stammdaten", sql)
    End Function

    ' Artikel -> "Steuer und Laufzeit": "Neu", name, 3 months, renewed automatically after 2 months' pause, "Speichern"; then "Löschen".
    <Fact>
    Public Sub R8_a_new_run_time_group_is_saved_with_its_months_renewal_and_pause_listed_and_deleted()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        FormDataLoader.LoadArticleLists()
        main.artikelaltlaufzeitgrid.Rows(0).Selected = True ' as on the screen, where the first row is selected
        Click("PrepareNewRuntime")
        main.artikelaltlaufzeitnametb.Text = "Quartalsabo"
        main.artikelaltlaufzeitdauerbox.SelectedIndex = 2
        main.artikelaltlaufzeitautocb.Checked = True
        main.artikelaltlaufzeitpausetb.Text = "2"
        Click("SaveRuntime")
        Assert.Equal("3", CStr(Stammdaten("SELECT dauer FROM altlaufzeitartikel WHERE name = 'Quartalsabo'")))
        Assert.Equal(2, CInt(Stammdaten("SELECT pause FROM altlaufzeitartikel WHERE name = 'Quartalsabo'")))
        Dim row = main.artikelaltlaufzeitgrid.Rows.Cast(Of System.Windows.Forms.DataGridViewRow)().Single(Function(r) CStr(r.Cells(0).Value) = "Quartalsabo")
        Assert.Contains("3", CStr(row.Cells(1).Value))
        Assert.NotEqual("", CStr(row.Cells(2).Value))
        Assert.Equal(2, CInt(row.Cells(3).Value))
        row.Selected = True
        Assert.Equal("Löschen", main.artikelaltlaufzeitloeschenbutton.Text)
        AnsweringYes(Sub() Click("DeleteRuntime"))
        Assert.Equal(0, CInt(Stammdaten("SELECT COUNT(*) FROM altlaufzeitartikel WHERE name = 'Quartalsabo'")))
    End Sub

    ' Stammdaten -> "Bank und Skonto": discounts and cash discount, "Speichern", read back when the panel opens again.
    <Fact>
    Public Sub S3_the_discount_settings_are_saved_and_read_back()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        FormDataLoader.LoadInvoiceForm()
        main.KryptonTextBox44.Text = "5"
        main.KryptonTextBox67.Text = "7,5"
        main.stammskontoprozenttb.Text = "2,5"
        main.stammskontotagetb.Text = "14"
        Click("SaveDiscountData")
        Assert.Equal(7.5D, CDec(Stammdaten("SELECT iban1 FROM konten")))
        main.KryptonTextBox44.Text = ""
        main.stammskontotagetb.Text = ""
        FormDataLoader.LoadInvoiceForm()
        Assert.Equal(5D, CDec(main.KryptonTextBox44.Text))
        Assert.Equal(2.5D, CDec(main.stammskontoprozenttb.Text))
        Assert.Equal("14", main.stammskontotagetb.Text)
    End Sub

    ' Stammdaten -> "Texte": invoice texts above and below, "Speichern", read back when the panel opens again.
    <Fact>
    Public Sub S4_the_standard_texts_are_saved_and_read_back()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        FormDataLoader.LoadInvoiceForm()
        main.rgneutextobenrtb.Text = "Vielen Dank für Ihren Auftrag."
        main.rgneutextuntenrtb.Text = "Zahlbar in 14 Tagen."
        main.sdabtextobentb.Text = "Wir bestätigen Ihren Auftrag."
        Click("SaveTextData")
        main.rgneutextobenrtb.Text = ""
        main.sdabtextobentb.Text = ""
        FormDataLoader.LoadInvoiceForm()
        Assert.Equal("Vielen Dank für Ihren Auftrag.", main.rgneutextobenrtb.Text)
        Assert.Equal("Zahlbar in 14 Tagen.", main.rgneutextuntenrtb.Text)
        Assert.Equal("Wir bestätigen Ihren Auftrag.", main.sdabtextobentb.Text)
    End Sub

    ' Stammdaten -> "Kundengruppen": "Neu", name, "Speichern" twice, then the second one renamed.
    <Fact>
    Public Sub S5_customer_groups_are_created_listed_and_renamed()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        FormDataLoader.LoadCustomerGrid()
        For Each name In {"Vereine", "Schulen"}
            Click("BeginNewEntry")
            main.CustomerNameTextBox.Text = name
            Click("SaveEntry")
        Next
        Assert.Equal({"Schulen", "Vereine"}, main.kggrid.Rows.Cast(Of System.Windows.Forms.DataGridViewRow)().Select(Function(r) CStr(r.Cells(1).Value)).ToArray())
        Dim id = CLng(Stammdaten("SELECT id FROM kundengruppe WHERE name = 'Schulen'"))
        For Each row As System.Windows.Forms.DataGridViewRow In main.kggrid.Rows
            row.Selected = CLng(row.Cells(0).Value) = id
        Next
        main.CustomerNameTextBox.Text = "Schulen und Kitas"
        Click("SaveAndReselectRow")
        Assert.Equal("Schulen und Kitas", CStr(Stammdaten("SELECT name FROM kundengruppe WHERE id = " & id)))
        Assert.Equal(2, CInt(Stammdaten("SELECT COUNT(*) FROM kundengruppe")))
    End Sub
End Class
