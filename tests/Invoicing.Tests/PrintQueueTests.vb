' The print queue (Druckstapel, D1-D13) through the program's own code against the SQL Server stand-in.
' The queue rows (rechnung, versandliste and the rows each print form reads) are written here by SQL; the jobs that
' fill the queue in the program have their own tests. Printing goes to the default CUPS printer (cups-pdf, started by
' .ci/run); the print dialog that each print form opens is answered with its OK button.
Imports System.Data.SqlClient
Imports System.Reflection
Imports Xunit

<Collection("SqlServer")>
Public Class PrintQueueTests
    Private ReadOnly db As SqlServerFixture
    Private ReadOnly main As ContractForm = Global.Invoicing.My.MyProject.Forms.ContractForm

    Public Sub New(fixture As SqlServerFixture)
        db = fixture
        If db.UseProgramDatabase("druckstapel") Then
            Dim rows = "INSERT INTO rechnung (id, Kunde, Datum, lieferdatum, faellig, rechnungsnummer, rechnungsjahr, artikelnummer, gesamtpreis, versandfertig, bezahlt, bezahltebox, geschaeft, strasse, plz, ort, telefon, ps, [oũɻ], mahnstufe, mahngebuehr) VALUES " &
                "(1, 1001, '15.12.2026', '15.12.2026', '29.12.2026', '42', '2026', '1234', 119.00, 0, 0, 'Ne', '{0}', 'Hauptstr. 1', '10115', 'Berlin', '030 123', '1', 'DE', 1, 5), " &
                "(2, 1002, '15.12.2026', '15.12.2026', '29.12.2026', '43', '2026', '2345', 59.50, 0, 0, 'Ne', '{1}', 'Nebenweg 2', '80331', 'München', '089 456', '1', 'DE', 2, 5), " &
                "(3, 1003, '15.12.2026', '15.12.2026', '29.12.2026', '44', '2026', '3456', 10.00, 0, 0, 'Ne', '{2}', 'Ring 3', '50667', 'Köln', '0221 789', '1', 'DE', 0, 0)"
            ' Each tab's rows for the three customers, then a label, a bundle and an order row as K7 and A13 queue them (a label has no invoice number).
            For Each kind In {"GS3-P und 5-L", "GS-Register", "Klarsichthüllen", "Laufzettel", "Preislisten", "Vario-Flex", "Büromaterial"}
                Sql(String.Format(rows, kind, kind, kind))
            Next
            Sql(String.Format(rows, "Etiketten", "Bundzettel", "Laufzettel").Replace("'42'", "''"))
            Sql("INSERT INTO versandliste (Rechnungsnummer, status, versandstatus) VALUES (1001, 'offline', ''), (1002, 'mahnung', ''), (1003, 'offline', '')")
            Sql("INSERT INTO Kunden (nr, name, anrede, plz, ort, lkz) VALUES (1001, 'Mustermann GmbH', 'Firma', '10115', 'Berlin', ''), (1002, 'Schulze', 'Frau', '80331', 'München', ''), (1003, 'Weber', 'Herr', '50667', 'Köln', '')")
            ' One position (100 at 19 %) for the first customer, billed in January and February (the month flags take the
            ' program's own "yes" value, as stored for the active first user).
            Sql("INSERT INTO Positionen (Gruppe, PosNr, Artikel, Kunde, Preis, MwSt, name, menge) VALUES ('', 1, '1234', 1001, 100, 19, 'Ordner A4', 1)")
            Sql("UPDATE Positionen SET m1 = (SELECT TOP 1 aktiv FROM tblbediener), m2 = (SELECT TOP 1 aktiv FROM tblbediener)")
            Sql("INSERT INTO [1] (aExemplarID, oSortiment, oBundwert, pBundwert) VALUES ('8000', 'Bund A', 10, 5)")
            Sql("INSERT INTO auftrag (auftragnummer, name, strasse, plz, ort, bestellnummer, id, datum, text) VALUES ('1001', 'Mustermann GmbH', 'Hauptstr. 1', '10115', 'Berlin', 'B-77', 1001, '15.12.2026', '')")
        End If
        FormDataLoader.LoadDocumentGrids()
    End Sub

    Private Sub Sql(text As String)
        db.Execute("druckstapel", text)
    End Sub

    Private Function Scalar(text As String) As Object
        Return db.Query("druckstapel", text)
    End Function

    Friend Shared Function Field(o As Object, name As String) As Object
        Return o.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(o)
    End Function

    Friend Shared Sub SelectOnly(grid As Windows.Forms.DataGridView, kunde As String)
        grid.ClearSelection()
        For Each r As Windows.Forms.DataGridViewRow In grid.Rows
            If r.Cells(0).Value.ToString() = kunde Then r.Selected = True
        Next
    End Sub

    ' D7: the order confirmations of the queue print with the address of each order.
    <Fact>
    Public Sub D7_the_order_confirmations_print()
        SelectOnly(main.auftragsdruckgrid, "1001")
        Dim f As New OrderPrintForm()
        AnsweringYes(Sub() f.PrintAndClose(1))
        Assert.Equal("Mustermann GmbH", CType(Field(f, "_addressLines"), String(,))(1, 3))
    End Sub
    ' D11: the single-shipment list prints the queued shipments with their addresses.
    <Fact>
    Public Sub D11_the_single_shipment_list_prints()
        Dim f As New InvoicePrintForm4()
        AnsweringYes(Sub() f.Show())
        Assert.Equal(3, f._rowCount)
        Assert.Contains("Mustermann GmbH", f._rowTexts(1, 1))
        Assert.Equal("Hauptstr. 1", f._rowTexts(1, 2))
        ' "Liste drucken", Yes: the listed shipments are closed, the other tabs' rows stay open.
        AnsweringYes(Sub() Click("PrintSingleShippingList"))
        Assert.Equal(0, CInt(Scalar("SELECT count(*) FROM rechnung WHERE versandfertig = 'false' AND geschaeft = 'Büromaterial'")))
        Assert.Equal(3, CInt(Scalar("SELECT count(*) FROM rechnung WHERE versandfertig = 'false' AND geschaeft = 'GS3-P und 5-L'")))
    End Sub

    ' D12: the bundle slips and the slip list print one slip per bundle of the queued bundle deliveries.
    <Fact>
    Public Sub D12_the_bundle_slips_print()
        ' Ribbon "Druckstapel": next month's issue number is offered, its month in two digits.
        Click("ShowDispatchStackPanel")
        Assert.StartsWith(Date.Now.AddMonths(1).ToString("MM") & ".", main.zeitungsnummerbox.Text)
        Assert.Equal("1", main.bundexemplarebox.Text)
        Dim slips As New InvoicePrintForm()
        AnsweringYes(Sub() slips.Show())
        Assert.Equal(1, slips._pageCount)
        Dim list As New InvoicePrintForm2()
        AnsweringYes(Sub() list.Show())
        Assert.Equal(1, list._totalRows)
    End Sub

    Private Shared Function Shows(lines As String(,), row As Integer, text As String) As Boolean
        Return Enumerable.Range(1, lines.GetLength(1) - 1).Any(Function(k) lines(row, k) = text)
    End Function

    ' D1: the invoices of the print run print with address, number and positions.
    <Fact>
    Public Sub D1_the_invoices_of_the_run_print()
        SelectOnly(main.rechnungsdruckgrid, "1001")
        Dim f As New InvoicePrintForm7()
        AnsweringYes(Sub() f.PrintAndClose(1))
        Assert.True(Shows(CType(Field(f, "addressLines"), String(,)), 1, "Mustermann GmbH"))
        Assert.Contains("42", CType(Field(f, "invoiceNumbers"), String())(1))
        Assert.Equal(1L, f._lineCounts(1))
    End Sub

    ' D2: marking invoices as sent needs a selection; without one the run stays as it is.
    <Fact>
    Public Sub D2_marking_invoices_sent_needs_a_selection()
        Assert.Equal(3, main.rechnungsdruckgrid.Rows.Count)
        main.rechnungsdruckgrid.ClearSelection()
        GetType(ContractForm).GetMethod("ProcessSelectedInvoices", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(main, New Object() {Nothing, EventArgs.Empty})
        Assert.Equal("offline", Scalar("SELECT status FROM versandliste WHERE Rechnungsnummer = 1001"))
    End Sub

    ' D3: the reminders print with the open amount (positions with tax, plus the fee).
    <Fact>
    Public Sub D3_the_reminders_print()
        SelectOnly(main.mahnungsdruckgrid, "1001")
        Dim f As New ReminderPrintForm()
        AnsweringYes(Sub() f.PrintReminders(1))
        Assert.True(Shows(CType(Field(f, "_addressLines"), String(,)), 1, "Mustermann GmbH"))
        Assert.Equal(124D, CType(Field(f, "_openAmounts"), Decimal())(1))
    End Sub

    ' D4: invoices without a reminder level leave the reminder list and count as sent.
    <Fact>
    Public Sub D4_invoices_without_reminder_level_are_marked_sent()
        Assert.DoesNotContain(main.mahnungsdruckgrid.Rows.Cast(Of Windows.Forms.DataGridViewRow), Function(r) r.Cells(0).Value.ToString() = "1003")
        Assert.Equal("fertig versandt", Scalar("SELECT versandstatus FROM versandliste WHERE Rechnungsnummer = 1003"))
    End Sub

    ' D6: marking delivery notes as done needs a selection; without one nothing changes.
    <Fact>
    Public Sub D6_marking_delivery_notes_done_needs_a_selection()
        main.lieferscheindruckgrid.ClearSelection()
        GetType(ContractForm).GetMethod("ExecuteDeliveryNoteForSelectedRows", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(main, New Object() {Nothing, EventArgs.Empty})
        Assert.Equal(0, CInt(Scalar("SELECT count(*) FROM versandliste WHERE status = 'lieferschein fertig'")))
    End Sub

    ' D8: "all done" on the order confirmations, answered Yes, marks every listed order done, with no row selected;
    ' the rows' statuses are put back for the other tests.
    <Fact>
    Public Sub D8_all_order_confirmations_are_marked_done_without_a_selection()
        main.auftragsdruckgrid.ClearSelection()
        AnsweringYes(Sub() GetType(ContractForm).GetMethod("ExecuteOrderPrintForAllRows", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(main, New Object() {Nothing, EventArgs.Empty}))
        Dim done = CInt(Scalar("SELECT count(*) FROM versandliste WHERE status = 'auftrag fertig'"))
        Sql("UPDATE versandliste SET status = CASE Rechnungsnummer WHEN 1002 THEN 'mahnung' ELSE 'offline' END")
        Assert.Equal(3, done)
    End Sub

    ' D10: the queued contract offers print with the billed months of each position.
    <Fact>
    Public Sub D10_the_queued_contract_offers_print()
        SelectOnly(main.agvdruckgrid, "1001")
        Dim f As New InvoicePrintForm10()
        AnsweringYes(Sub() f.PrintAndClose(1))
        Assert.True(Shows(CType(Field(f, "lmsgws"), String(,)), 1, "Mustermann GmbH"))
        Assert.Contains("26", CType(Field(f, "lb"), String(,,))(1, 6, 1))
    End Sub

    ' D10: removing a queued contract offer closes that offer only, not the customer's rows in the other tabs.
    <Fact>
    Public Sub D10_removing_a_contract_offer_leaves_the_other_rows()
        SelectOnly(main.agvdruckgrid, "1002")
        Dim open = CInt(Scalar("SELECT count(*) FROM rechnung WHERE versandfertig = 'false' AND Kunde = 1002"))
        AnsweringYes(Sub() Click("ProcessSelectedAgvRows"))
        Assert.Equal(open - 1, CInt(Scalar("SELECT count(*) FROM rechnung WHERE versandfertig = 'false' AND Kunde = 1002")))
    End Sub
End Class
