' Order-processing jobs through the program's own code against the SQL Server stand-in:
' quotes (AGK), order confirmations (AB), delivery notes (LS) and contract offers (AGV).
Imports System.Windows.Forms
Imports Xunit

<Collection("SqlServer")>
Public Class OrderJobTests
    Private ReadOnly db As SqlServerFixture

    Public Sub New(fixture As SqlServerFixture)
        db = fixture
        If db.UseProgramDatabase("auftragjobs") Then
            db.Execute("auftragjobs", "INSERT INTO Kunden (nr, name, NAME2, strasse, plz, ort, lkz) VALUES (1, 'Meyer', 'Anna', 'Hauptstr. 1', '10115', 'Berlin', 'D'), (2, 'Schulz', 'Bernd', 'Ring 2', '20095', 'Hamburg', 'D')")
            db.Execute("auftragjobs", "INSERT INTO artikel (artikelnummer, name, beschreibung, einzelpreis, nettobrutto) VALUES ('A-1', 'Heft', 'Heft A5', 10, '0')")
        End If
    End Sub

    Private Function Value(sql As String) As Object
        Return db.Query("auftragjobs", sql)
    End Function

    Private Shared Sub Invoke(name As String)
        GetType(ContractForm).GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Global.Invoicing.My.MyProject.Forms.ContractForm, New Object() {Nothing, EventArgs.Empty})
    End Sub

    ' A6: a new quote gets a customer from the search (suche8) and a position, and is saved.
    <Fact>
    Public Sub A6_a_quote_gets_a_customer_and_a_position_and_is_saved()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        FormDataLoader.LoadFormDefaults()
        Invoke("InsertAndSelectRow")
        Dim quote = CLng(main.agkgrid.SelectedRows(0).Cells(0).Value)
        FormDataLoader.FillCustomerDetails("2")
        Invoke("AddPositionRow")
        Invoke("AddPositionRow")
        main.PositionQuantityTextBox.Text = "3"
        Invoke("HandleQuantityChanged") ' "Menge" of the new, second position
        Assert.StartsWith("3", CStr(main.PositionGrid.Rows(1).Cells(1).Value))
        Assert.False(CStr(main.PositionGrid.Rows(0).Cells(1).Value).StartsWith("3"))
        main.PositionGrid.Rows(0).Cells(3).Value = "Heft 'Sommer'" ' the name typed into the grid's cell
        Invoke("SaveInvoice")
        Using c = db.Open("auftragjobs"), cmd As New System.Data.SqlClient.SqlCommand("SELECT COUNT(*) FROM AgghRgPos WHERE AhPostRgkID = @q", c)
            cmd.Parameters.AddWithValue("@q", quote)
            Assert.Equal(2, CInt(cmd.ExecuteScalar()))
        End Using
        Assert.Equal(1, CInt(Value("SELECT COUNT(*) FROM AgghRgPos WHERE KunNachname = 'Heft ''Sommer''' AND AhPostRgkID = " & quote)))
        Dim row = main.agkgrid.Rows.Cast(Of DataGridViewRow).First(Function(r) CLng(r.Cells(0).Value) = quote)
        Assert.StartsWith("Schulz", row.Cells(4).Value.ToString)
        Assert.True(CDbl(row.Cells(5).Value) > 0)
        Assert.Equal(2, main.PositionGrid.RowCount)
    End Sub

    ' A6: a total typed for a position of quantity 0 is not applied; the position boxes keep working after it.
    <Fact>
    Public Sub A6_a_total_typed_on_quantity_zero_leaves_the_position_editable()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        FormDataLoader.LoadFormDefaults()
        Invoke("InsertAndSelectRow")
        FormDataLoader.FillCustomerDetails("2")
        Invoke("AddPositionRow")
        main.PositionQuantityTextBox.Text = "0"
        Invoke("HandleQuantityChanged")
        main.GrossTotalTextBox.Text = "10"
        Invoke("HandleGrossTotalChanged")
        main.PositionQuantityTextBox.Text = "3"
        Invoke("HandleQuantityChanged")
        Assert.StartsWith("3", CStr(main.PositionGrid.SelectedCells(1).Value))
    End Sub

    ' A11: the order list shows an order confirmation with its customer and total; its positions load.
    <Fact>
    Public Sub A11_an_order_is_listed_with_its_positions()
        db.Execute("auftragjobs", "INSERT INTO zefa_anfragekopf (anr, id, ebene0, abtim, nr, name, name2, ort, plz, lkz, lnummer) VALUES (501, 501, 'Pű', '10.12.2026', 1, 'Meyer', '', 'Berlin', '10115', 'D', 'AB-501')")
        db.Execute("auftragjobs", "INSERT INTO zefa_anfragetext (anr, menge, artikelnummer, name, beschreibung, preis, mwst) VALUES (501, 1, 'A-1', 'Heft', 'Heft A5', 10, 19)")
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        main.abvonpicker.Value = New Date(2026, 12, 1)
        main.abegalradio.Checked = True
        FormDataLoader.LoadOrderGrid()
        Dim row = main.auftragsgrid.Rows.Cast(Of DataGridViewRow).First(Function(r) CLng(r.Cells(0).Value) = 501)
        Assert.StartsWith("Meyer", row.Cells(5).Value.ToString)
        FormDataLoader.LoadCustomerDetails(501)
        Assert.Equal("Meyer", main.abnamelab.Text)
        Assert.Equal(11.9, CDbl(row.Cells(6).Value))
    End Sub

    ' A11: a position added to an order confirmation is saved with it, with a name typed into the grid's cell.
    <Fact>
    Public Sub A11_an_order_gets_a_position_and_is_saved()
        SelectNewOrder(601)
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        main.abbemerkungentb.Text = "eilt"
        Invoke("AddPosition")
        main.abposgrid.Rows(0).Cells(3).Value = "Heft 'Sommer'"
        Invoke("SaveOrder")
        Using c = db.Open("auftragjobs"), cmd As New System.Data.SqlClient.SqlCommand("SELECT COUNT(*) FROM zefa_anfragetext WHERE anr = 601 AND name = 'Heft ''Sommer'''", c)
            Assert.Equal(1, CInt(cmd.ExecuteScalar()))
        End Using
        Assert.Equal(1, main.abposgrid.RowCount)
        Assert.Equal("eilt", main.abbemerkungentb.Text)
    End Sub

    ' A11: a total typed for a position with a discount of 100 is not applied; the position boxes keep working after it.
    <Fact>
    Public Sub A11_a_total_typed_on_a_full_discount_leaves_the_position_editable()
        SelectNewOrder(602)
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        Invoke("AddPosition")
        main.abpostb3.Text = "100"
        Invoke("RecalculateFromDiscount1")
        main.abpostb7.Text = "10"
        Invoke("RecalculateFromTotal")
        main.abpostb1.Text = "2"
        Invoke("RecalculatePositionOnQuantityLeave")
        Assert.StartsWith("2", CStr(main.abposgrid.SelectedCells(1).Value))
    End Sub

    ' An order confirmation of customer 2 (Schulz) with the given number, listed and selected on the orders page.
    Private Sub SelectNewOrder(number As Integer)
        db.Execute("auftragjobs", "INSERT INTO zefa_anfragekopf (anr, id, ebene0, abtim, nr, name, name2, ort, plz, lkz, lnummer) VALUES (" & number & ", " & number & ", 'Pű', '11.12.2026', 2, 'Schulz', '', 'Hamburg', '20095', 'D', 'AB-" & number & "')")
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        main.abvonpicker.Value = New Date(2026, 12, 1)
        main.abegalradio.Checked = True
        FormDataLoader.LoadOrderGrid()
        For Each r As DataGridViewRow In main.auftragsgrid.Rows
            r.Selected = CLng(r.Cells(0).Value) = number
        Next
    End Sub

    ' A15/A16: a delivery note (table lieferschein) is listed with its customer and positions, and "Sperren" locks it.
    <Fact>
    Public Sub A15_A16_a_delivery_note_is_listed_and_locked()
        db.Execute("auftragjobs", "INSERT INTO KUNDEN (nr, name, NAME2, strasse, plz, ort, lkz) VALUES (701, 'Meyer', 'Anna', 'Hauptstr. 1', '10115', 'Berlin', 'D')")
        db.Execute("auftragjobs", "INSERT INTO lieferschein (abgelegt, idkunde) VALUES ('12.12.2026', 701)")
        Dim note = CLng(Value("SELECT MAX(idlieferschein) FROM lieferschein"))
        db.Execute("auftragjobs", "INSERT INTO zefa_anfragetext (idlieferschein, menge, artikelnummer, name, beschreibung, amenge03) VALUES (" & note & ", 2, 'A-1', 'Heft', 'Heft A5', 1)")
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        main.lsvonpicker.Value = New Date(2026, 12, 1)
        main.lsegalradio.Checked = True
        FormDataLoader.LoadDeliveryNotes()
        For Each r As DataGridViewRow In main.lieferscheingrid.Rows
            r.Selected = CLng(r.Cells(0).Value) = note
        Next
        Assert.Equal("Meyer", main.lsnamelab.Text)
        Assert.Equal("A-1", main.lsposgrid.Rows(0).Cells(2).Value.ToString)
        Invoke("UpdateSelectedDeliveryNotes")
        Assert.Equal("True", CStr(Value("SELECT gesperrt FROM lieferschein WHERE idlieferschein = " & note)))
        Assert.DoesNotContain(main.lieferscheingrid.Rows.Cast(Of DataGridViewRow), Function(r) CLng(r.Cells(0).Value) = note)
        main.lsgesperrtcb.CheckState = CheckState.Checked
        FormDataLoader.LoadDeliveryNotes()
        Assert.Contains(main.lieferscheingrid.Rows.Cast(Of DataGridViewRow), Function(r) CLng(r.Cells(0).Value) = note)
    End Sub

    ' A15: a position added to a delivery note is saved under the note's idlieferschein.
    <Fact>
    Public Sub A15_a_delivery_note_gets_a_position_and_is_saved()
        db.Execute("auftragjobs", "INSERT INTO KUNDEN (nr, name, NAME2, strasse, plz, ort, lkz) VALUES (801, 'Schulz', 'Bernd', 'Ring 2', '20095', 'Hamburg', 'D')")
        db.Execute("auftragjobs", "INSERT INTO lieferschein (abgelegt, idkunde) VALUES ('13.12.2026', 801)")
        Dim note = CLng(Value("SELECT MAX(idlieferschein) FROM lieferschein"))
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        SelectDeliveryNote(note, New Date(2026, 12, 1))
        main.lsbemerkungentb.Text = "Rampe 3"
        Invoke("LoadDeliveryItems")
        Invoke("SaveDeliveryNote")
        Assert.Equal(1, CInt(Value("SELECT COUNT(*) FROM zefa_anfragetext WHERE idlieferschein = " & note)))
        Assert.Equal("Rampe 3", CStr(Value("SELECT bemerkung FROM lieferschein WHERE idlieferschein = " & note)))
        Assert.Equal(1, main.lsposgrid.RowCount)
    End Sub
    ' The delivery-note list (locked or not) from the given day on, with only the given note selected.
    Private Shared Sub SelectDeliveryNote(note As Long, from As Date)
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        main.lsvonpicker.Value = from
        main.lsegalradio.Checked = True
        main.lsgesperrtcb.CheckState = CheckState.Indeterminate
        FormDataLoader.LoadDeliveryNotes()
        PrintQueueTests.SelectOnly(main.lieferscheingrid, CStr(note))
    End Sub

    ' A quote made in the panel for a customer of the customer panel, with two positions of the last article (the
    ' article editor's 7 % net "Saatgut" at 4,50), the second of quantity 3; saved and selected.
    Private Function QuoteOfTwoPositions() As Long
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        If CInt(Value("SELECT COUNT(*) FROM artikel WHERE artikelnummer = 'B-7'")) = 0 Then NewContractArticle("B-7", "Saatgut", "4,50", "7 %")
        If CInt(Value("SELECT COUNT(*) FROM KUNDEN WHERE name = 'Blatt'")) = 0 Then CustomerTests.NewCustomer("Blatt", "Gärtnerei", "Lindenweg 4")
        FormDataLoader.LoadFormDefaults()
        Invoke("InsertAndSelectRow")
        Dim quote = CLng(main.agkgrid.SelectedRows(0).Cells(0).Value)
        FormDataLoader.FillCustomerDetails(CStr(Value("SELECT nr FROM KUNDEN WHERE name = 'Blatt'")))
        Invoke("AddPositionRow")
        Invoke("AddPositionRow")
        main.PositionQuantityTextBox.Text = "3"
        Invoke("HandleQuantityChanged")
        Invoke("SaveInvoice")
        PrintQueueTests.SelectOnly(main.agkgrid, CStr(quote))
        Return quote
    End Function

    ' R2 -> A6: the article editor stores the rate and net/gross as the quote reads them: a 7 % net article at 4,50
    ' enters the quote at 4,50 and 7 %, as its new position and when picked from the article list.
    <Fact>
    Public Sub R2_A6_a_net_article_enters_a_quote_at_its_net_price_and_rate()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        Dim quote = QuoteOfTwoPositions()
        Assert.Equal(4.5D, CDec(Value("SELECT MAX(AhPostFaktor) FROM AgghRgPos WHERE AhPostRgkID = " & quote)))
        Assert.Equal(7D, CDec(Value("SELECT MIN(AhPostSteuerSatz) FROM AgghRgPos WHERE AhPostRgkID = " & quote)))
        OnScreen(main.agkposuntengroup, Sub()
                                             main.PositionGrid.Rows(0).Selected = True
                                             main.agkposartikelnummercombo.SelectedIndex = -1
                                             main.agkposartikelnummercombo.SelectedItem = "B-7"
                                         End Sub)
        Assert.Equal(4.5D, CDec(main.PositionGrid.Rows(0).Cells(12).Value))
        Assert.Equal("7", CStr(main.PositionGrid.Rows(0).Cells(8).Value).Split(","c)(0))
    End Sub

    ' A8 -> D9: "Drucken" queues the quote (the Druckstapel lists it with today's date); printed, it shows the
    ' customer's address, both positions and their sum.
    <Fact>
    Public Sub A8_D9_a_queued_quote_prints_its_customer_positions_and_sum()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        Dim quote = QuoteOfTwoPositions()
        AnsweringYes(Sub() Invoke("InsertSelectedRows"))
        FormDataLoader.LoadDocumentGrids()
        Dim sep = StringDecoder.Decode(".ġ")
        PrintQueueTests.SelectOnly(main.agkdruckgrid, CStr(quote))
        Assert.StartsWith(Today.Day & sep & Today.Month & sep & Today.Year, CStr(main.agkdruckgrid.SelectedRows(0).Cells(3).Value))
        Dim f As New InvoicePrintForm9()
        AnsweringYes(Sub() f.PrintInvoice(1))
        Dim desc = CType(PrintQueueTests.Field(f, "desc"), String(,))
        Assert.Contains("Blatt", String.Join(" ", Enumerable.Range(1, 6).Select(Function(k) desc(1, k))))
        Assert.Equal("Lindenweg 4", desc(1, 4))
        Assert.Equal(2L, f._lineCounts(1))
        Dim sum = CDec(Value("SELECT SUM(AhPostPreisProZaehler * AhPostFaktor) FROM AgghRgPos WHERE AhPostRgkID = " & quote)) * 1.07D
        Assert.Equal(Math.Round(sum, 2), CType(PrintQueueTests.Field(f, "sumgesamt"), Decimal())(1))
    End Sub

    ' A10 -> A16 -> D5: a delivery note made from the quote and queued with "Drucken" in the delivery-note panel
    ' prints with the customer's address, the note's number and the quote's positions.
    <Fact>
    Public Sub A10_D5_a_delivery_note_of_a_quote_prints_its_address_number_and_positions()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        QuoteOfTwoPositions()
        AnsweringYes(Sub() Invoke("OnCreateContractsWithTotalClick"))
        Dim note = CLng(Value("SELECT MAX(idlieferschein) FROM lieferschein"))
        SelectDeliveryNote(note, Today.AddDays(-1))
        AnsweringYes(Sub() Invoke("SaveNewDeliveryNotes"))
        FormDataLoader.LoadDocumentGrids()
        PrintQueueTests.SelectOnly(main.lieferscheindruckgrid, CStr(note))
        Dim f As New PrintReportForm()
        AnsweringYes(Sub() f.PrintAndClose(1))
        Dim address = CType(PrintQueueTests.Field(f, "adressfeld"), String(,))
        Assert.Contains("Blatt", String.Join(" ", Enumerable.Range(1, 6).Select(Function(k) address(1, k))))
        Assert.Equal("Lindenweg 4", address(1, 4))
        Assert.EndsWith(note.ToString, CType(PrintQueueTests.Field(f, "kundennummer"), String())(1))
        Assert.Equal(2L, f._itemCounts(1))
    End Sub

    ' A11 "Anschrift ändern": the order customer search (suche7) lists a customer made in the customer panel.
    <Fact>
    Public Sub A11_the_customer_search_finds_a_customer_of_the_panel()
        CustomerTests.NewCustomer("Krause", "Karl")
        Using f As New CustomerSearchForm4
            f.Show()
            Search(f.KryptonTextBox1, f.kdgv1, "Krause")
            Assert.Equal("Krause", f.kdgv1.Rows(0).Cells(1).Value.ToString)
        End Using
    End Sub

    ' A6 "Anschrift ändern" on a quote: the customer search finds a customer of the panel; a "!" in the search
    ' text (which the search turns into a quote character) finds none and raises no error.
    <Fact>
    Public Sub A6_the_quote_customer_search_finds_a_customer_and_takes_an_exclamation_mark()
        CustomerTests.NewCustomer("Krause", "Karl")
        Using f As New CustomerSearchForm5
            f.Show()
            Search(f.KryptonTextBox1, f.ResultsGrid, "Krause")
            Assert.Equal("Krause", f.ResultsGrid.Rows(0).Cells(1).Value.ToString)
            f.KryptonTextBox1.Text = "Krause!"
            Dim t = Now.AddSeconds(5)
            Do While (f._searchPending OrElse f.ResultsGrid.RowCount > 0) AndAlso Now < t
                System.Windows.Forms.Application.DoEvents()
            Loop
            Assert.StartsWith("0 ", f.KryptonLabel1.Values.Text)
        End Using
    End Sub
End Class
