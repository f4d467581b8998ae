' Accounts receivable jobs W3-W13 through the program's own code against the SQL Server stand-in.
' The invoices are put into the database by SQL: booking manual invoices (F8) works on tables of
' another schema and writes none.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports Xunit

<Collection("SqlServer")>
Public Class ReceivablesJobTests
    Private ReadOnly db As SqlServerFixture

    Public Sub New(fixture As SqlServerFixture)
        db = fixture
        ' The seed rows are written only when UseProgramDatabase returns True: two customers,
        ' invoices 7 and 8 with their first dunning dates, and one direct debit for each invoice,
        ' which W7 and W13 count as two rows.
        If db.UseProgramDatabase("rwjobs") Then
            Run("INSERT INTO Kunden (nr, name, NAME2, kdinhaber, kto, blz, bank) VALUES (20001, 'Meier GmbH', 'Hans', 'Hans Meier', '555666777', '99910003', 'Probe-Volksbank Suedtal')")
            Run("INSERT INTO Kunden (nr, name, NAME2) VALUES (20002, 'Albrecht KG', 'Eva')")
            Run("INSERT INTO Ausgangsrechnungen (nr, Kundennummer, datum, jahr, jahres, betrag, mahnstufe, mahnen1) VALUES (7, '20001', '03.12.2026', '12', '2026', 119, 0, '17.12.2026')")
            Run("INSERT INTO Ausgangsrechnungen (nr, Kundennummer, datum, jahr, jahres, betrag, mahnstufe, mahnen1) VALUES (8, '20002', '04.12.2026', '12', '2026', 59.5, 0, '18.12.2026')")
            Run("INSERT INTO lastschriften (name, zweck, datum, betrag, kto, blz) VALUES ('Meier GmbH', 'RG 7', '10.12.2026', 119, '1234567890', '99910001')")
            Run("INSERT INTO lastschriften (name, zweck, datum, betrag, kto, blz) VALUES ('Albrecht KG', 'RG 8', '11.12.2026', 59.5, '1234567891', '99910001')")
        End If
        ' The default ContractForm instance is shared by every test, so the batch and the
        ' pending-changes flag are set again before each test.
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        main.BatchId = 1
        main.HasPendingChanges = False
    End Sub

    Private Sub Run(sql As String)
        db.Execute("rwjobs", sql)
    End Sub

    Private Function Scalar(sql As String) As Object
        Return db.Query("rwjobs", sql)
    End Function

    ' Ribbon "Rechnungswesen", then the row of the given invoice selected.
    Private Shared Function OpenInvoice(nr As Integer) As ContractForm
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        ' Every row's Selected is set from the comparison, so only the row whose cell 8 holds the
        ' invoice number stays selected and any earlier selection is cleared.
        Click("ShowReconciliationPanel")
        For Each row As DataGridViewRow In main.rwngrid.Rows
            row.Selected = CInt(row.Cells(8).Value) = nr
        Next
        Return main
    End Function

    <Fact>
    Public Sub W2_the_bank_data_come_from_the_customer_and_a_bank_code_shows_its_bank()
        Dim main = OpenInvoice(7)
        Click("LoadBankDetails")
        Assert.Equal("Hans Meier", main.rwninhaberbox.Text)
        Assert.Equal("555666777", main.AccountNoBox.Text)
        Assert.Equal("99910003", main.BankCodeBox3.Text)
        ' A bank code with no matching bank leaves the bank label empty; a known code fills it,
        ' padded, hence the Trim.
        main.BankCodeBox3.Text = "12345678"
        main.IsPinned = True
        Click("LookupBankName")
        Assert.Equal("", main.rwnbanklab.Text)
        main.BankCodeBox3.Text = "99910002"
        Click("LookupBankName")
        Assert.Equal("Musterkasse Ostfeld", main.rwnbanklab.Text.Trim())
    End Sub

    <Fact>
    Public Sub W3_the_document_number_of_the_log_is_built_from_the_invoice_date_and_number()
        OpenInvoice(7)
        ' The expected value joins year and month of invoice 7's date (03.12.2026 gives 202612)
        ' with its number padded to five digits (7 gives 00007).
        Assert.Equal("202612" & "00007", FormDataLoader.GenerateDocumentNumber(20001))
    End Sub

    <Fact>
    Public Sub W7_the_invoice_list_takes_the_rows_of_the_grid_with_their_dunning_dates()
        Dim main = OpenInvoice(7)
        Dim list As New InvoicePrintForm5()
        ' The private grid field is set to the reconciliation grid, so LoadRows reads both invoice
        ' rows shown there; row 1 carries invoice 7 and its mahnen1 date, and column 9 of row 2 is
        ' expected to be empty.
        GetType(InvoicePrintForm5).GetField("_dataGridView", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(list, main.rwngrid)
        list.LoadRows()
        Assert.Equal(2, list._totalRows)
        Assert.Equal("7", list._reportRows(1, 3))
        Assert.Equal("17.12.2026", list._reportRows(1, 7))
        Assert.Equal("", list._reportRows(2, 9))
        list.Dispose()
    End Sub

    <Fact>
    Public Sub W9_a_click_on_the_name_opens_the_customer_of_the_invoice()
        Dim main = OpenInvoice(8)
        FormDataLoader.LoadFormLists()
        FormDataLoader.SaveInvoiceRecord()
        Click("OpenCustomerRecord", New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
        ' The customer list is read from a table named kundensort plus the record number, at the
        ' row the form now points to, and must hold invoice 8's customer.
        Assert.Equal(20002L, CLng(Scalar("SELECT nr FROM kundensort" & main.RecordNumber & " WHERE id = " & main.PositionId)))
        main.kundenpanel.Visible = False
    End Sub

    <Fact>
    Public Sub W10_a_changed_direct_debit_is_saved_with_the_bank_name_and_its_purpose_cut_to_27_characters()
        Dim main = OpenInvoice(7)
        main.lastschriftgrid.ClearSelection()
        ' Rows(1) is the second direct debit, so the changes are saved onto that debit's row.
        main.lastschriftgrid.Rows(1).Selected = True
        main.IsSelected = True
        main.lsinhaberbox.Text = "Albrecht KG"
        main.AccountNumberBox2.Text = "987654321"
        main.BankCodeBox2.Text = "99910002"
        main.PurposeBox.Text = "Rechnung 8 vom 04.12.2026 Dezember"
        main.lsbetragbox.Text = "60"
        main.lspicker.Value = New Date(2026, 12, 20)
        FormDataLoader.FillBankDetails()
        Dim id = main.lastschriftgrid.Rows(1).Cells(0).Value
        ' The 34-character purpose is stored as its first 27 characters, ending at the D of
        ' Dezember.
        Assert.Equal("Rechnung 8 vom 04.12.2026 D", Scalar("SELECT zweck FROM lastschriften WHERE id = " & id))
        Assert.Equal("99910002", Scalar("SELECT blz FROM lastschriften WHERE id = " & id))
        Assert.Equal(60D, CDec(Scalar("SELECT betrag FROM lastschriften WHERE id = " & id)))
        Assert.Equal(New Date(2026, 12, 20), CDate(Scalar("SELECT datum FROM lastschriften WHERE id = " & id)))
        Assert.Equal("Musterkasse Ostfeld", main.lsbanklab.Text.Trim())
        ' The sum covers both debits after the change: 119 + 60 = 179.
        Assert.Contains("179", main.lssumlab.Text)
        ' IsSelected is reset because later tests use the same shared form.
        main.IsSelected = False
    End Sub

    <Fact>
    Public Sub W13_the_accompanying_slip_lists_the_direct_debits()
        OpenInvoice(7)
        Dim slip As New InvoicePrintForm3()
        slip.LoadRowsFromDatabase()
        Assert.Equal(2, slip._rowCount)
        Assert.Equal("Meier GmbH", slip._rows(1, 2))
        Assert.Equal("99910001", slip._rows(1, 4))
        ' Only the start is checked, so any decimal places after 119 are accepted.
        Assert.StartsWith("119", slip._rows(1, 6).Trim())
        slip.Dispose()
    End Sub
End Class
