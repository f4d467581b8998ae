' Jobs whose every path opens a message box, run through the program's own handlers while a timer answers each
' box with Yes (or OK): the address label (K7), queueing quotes, orders and delivery
' notes (A8, A13, A16), a delivery note and an order from a quote (A10) and deleting an order (A12).
Imports System.Windows.Forms
Imports Xunit

<Collection("SqlServer")>
Public Class AnsweredJobTests
    Private ReadOnly db As SqlServerFixture
    Private ReadOnly main As ContractForm = Global.Invoicing.My.MyProject.Forms.ContractForm

    Public Sub New(fixture As SqlServerFixture)
        db = fixture
        If db.UseProgramDatabase("antworten") Then
            db.Execute("antworten", "INSERT INTO Kunden (nr, name, NAME2, strasse, plz, ort, lkz) VALUES (1, 'Meyer', 'Anna', 'Hauptstr. 1', '10115', 'Berlin', 'D'), (2, 'Schulz', 'Bernd', 'Ring 2', '20095', 'Hamburg', 'D')")
            db.Execute("antworten", "INSERT INTO artikel (artikelnummer, name, beschreibung, einzelpreis, nettobrutto) VALUES ('A-1', 'Heft', 'Heft A5', 10, '0')")
        End If
    End Sub

    Private Function Value(sql As String) As Object
        Return db.Query("antworten", sql)
    End Function

    Private Shared Sub SelectOnly(grid As DataGridView, id As Long)
        For Each r As DataGridViewRow In grid.Rows
            r.Selected = CLng(r.Cells(0).Value) = id
        Next
    End Sub

    ' A quote of customer 2 with one position, made as A6 makes it, selected in the quote list.
    Private Function SelectedNewQuote(Optional name As String = Nothing) As Long
        FormDataLoader.LoadFormDefaults()
        Click("InsertAndSelectRow")
        Dim quote = CLng(main.agkgrid.SelectedRows(0).Cells(0).Value)
        FormDataLoader.FillCustomerDetails("2")
        Click("AddPositionRow")
        If name IsNot Nothing Then main.PositionGrid.Rows(0).Cells(3).Value = name ' typed into the grid's name cell
        Click("SaveInvoice")
        SelectOnly(main.agkgrid, quote)
        Return quote
    End Function

    ' An order (AB) with one position, selected in the order list.
    Private Function SelectedOrder(anr As Long) As Long
        db.Execute("antworten", "INSERT INTO zefa_anfragekopf (anr, id, ebene0, abtim, nr, name, name2, ort, plz, lkz, lnummer) VALUES (" & anr & ", " & anr & ", 'Pű', '10.12.2026', 1, 'Meyer', '', 'Berlin', '10115', 'D', 'AB-" & anr & "')")
        db.Execute("antworten", "INSERT INTO zefa_anfragetext (anr, menge, artikelnummer, name, beschreibung, preis, mwst) VALUES (" & anr & ", 1, 'A-1', 'Heft', 'Heft A5', 10, 19)")
        main.abvonpicker.Value = New Date(2026, 12, 1)
        main.abegalradio.Checked = True
        FormDataLoader.LoadOrderGrid()
        SelectOnly(main.auftragsgrid, anr)
        Return anr
    End Function

    ' K7: "Einzel-Etikett" on the customer panel (customer 7007 loaded) queues a label with the delivery address.
    Private Sub QueueLabel()
        ' A loaded customer: the loader fills number, salutation and delivery address with AutoRefresh off.
        Dim refresh = main.AutoRefresh
        main.AutoRefresh = False
        If main.laanredeBox.Items.Count = 0 Then main.laanredeBox.Items.Add(StringDecoder.Decode("CŭɱͯѠ"))
        main.laanredeBox.SelectedIndex = 0
        main.KryptonLabel34.Text = "7007"
        main.lbox1.Text = "Baeckerei Korn"
        main.lbox2.Text = "Anna"
        main.lbox3.Text = "Muehlweg 3"
        main.lbox4.Text = ""
        main.lbox5.Text = "12345"
        main.lbox6.Text = "Kornstadt"
        main.AutoRefresh = refresh
        AnsweringYes(Sub() Click("SaveNewCustomer"))
    End Sub

    <Fact>
    Public Sub K7_a_single_label_is_queued_with_the_address()
        QueueLabel()
        Assert.Equal("Muehlweg 3", CStr(Value("SELECT strasse FROM rechnung WHERE geschaeft = 'Etiketten' AND Kunde = 7007")))
    End Sub

    ' D13: the label queued by K7 prints its address from the Druckstapel's "Etiketten" tab.
    <Fact>
    Public Sub D13_a_label_queued_by_K7_prints_its_address()
        QueueLabel()
        FormDataLoader.LoadDocumentGrids()
        SelectOnly(main.etikettengrid, 7007)
        Assert.DoesNotContain("!", CStr(main.etikettengrid.SelectedRows(0).Cells(1).Value))
        Dim f As New PrintableInvoiceForm()
        AnsweringYes(Sub() f.PrintAndClose(1))
        Dim items = CType(PrintQueueTests.Field(f, "_lineItems"), String(,))
        Assert.Equal("Muehlweg 3", items(1, 3))
        Assert.EndsWith("Kornstadt", items(1, 4))
    End Sub

    ' A8: "Drucken" on the quote page queues the quote on the tab Preislisten.
    <Fact>
    Public Sub A8_a_quote_is_queued()
        Dim quote = SelectedNewQuote()
        AnsweringYes(Sub() Click("InsertSelectedRows"))
        Assert.Equal(1, CInt(Value("SELECT COUNT(*) FROM rechnung WHERE geschaeft = 'Preislisten' AND versandfertig = 'false' AND Kunde = " & quote)))
    End Sub

    ' A10: "Lieferschein erzeugen" and "Auftrag erzeugen", answered Yes, make a delivery note and an order with the quote's
    ' position, whose name has an apostrophe.
    <Fact>
    Public Sub A10_a_delivery_note_and_an_order_are_made_from_a_quote()
        main.ResetSettingsPage()
        main.ChoiceRadio2.Checked = True ' Extras, Einstellungen: "Auswahl 2" queues new delivery notes
        Click("SaveOptionsAndHideButton")
        Dim quote = SelectedNewQuote("Heft 'Sommer'")
        AnsweringYes(Sub() Click("OnCreateContractsWithTotalClick"))
        Dim note = CLng(Value("SELECT MAX(idlieferschein) FROM lieferschein"))
        Assert.Equal(1, CInt(Value("SELECT COUNT(*) FROM rechnung WHERE geschaeft = 'Klarsichthüllen' AND Kunde = " & note)))
        Assert.Equal(2, CInt(Value("SELECT idkunde FROM lieferschein WHERE idlieferschein = " & note)))
        Assert.Equal("A-1", CStr(Value("SELECT artikelnummer FROM zefa_anfragetext WHERE idlieferschein = " & note)))
        Assert.Equal("Heft 'Sommer'", CStr(Value("SELECT name FROM zefa_anfragetext WHERE idlieferschein = " & note)))
        SelectOnly(main.agkgrid, quote)
        AnsweringYes(Sub() Click("OnCreateContractsClick"))
        Dim order = CLng(Value("SELECT anr FROM zefa_anfragekopf WHERE agknr = " & quote))
        Assert.Equal("A-1", CStr(Value("SELECT artikelnummer FROM zefa_anfragetext WHERE anr = " & order)))
        Assert.Equal("Heft 'Sommer'", CStr(Value("SELECT name FROM zefa_anfragetext WHERE anr = " & order)))
    End Sub

    ' A13: "Drucken" on the order page queues the order on the tab Laufzettel.
    <Fact>
    Public Sub A13_an_order_is_queued()
        Dim order = SelectedOrder(1301)
        AnsweringYes(Sub() Click("SendOrderMessages"))
        Assert.Equal(1, CInt(Value("SELECT COUNT(*) FROM rechnung WHERE geschaeft = 'Laufzettel' AND Kunde = " & order)))
    End Sub

    ' A12: "Löschen" on the order page, answered Yes, removes the order, its positions and its queue row.
    <Fact>
    Public Sub A12_an_order_is_deleted_with_its_positions_and_queue_row()
        Dim order = SelectedOrder(1201)
        db.Execute("antworten", "INSERT INTO rechnung (geschaeft, versandfertig, bezahlt, bezahltebox, rechnungsnummer, rechnungsjahr, ps, Datum, Kunde) VALUES ('Laufzettel', 'false', 0, 'Ne', '', '', '', '15.12.2026', " & order & ")")
        AnsweringYes(Sub() Click("DeleteOrders"))
        Assert.Equal(0, CInt(Value("SELECT COUNT(*) FROM zefa_anfragekopf WHERE anr = " & order)))
        Assert.Equal(0, CInt(Value("SELECT COUNT(*) FROM zefa_anfragetext WHERE anr = " & order)))
        Assert.Equal(0, CInt(Value("SELECT COUNT(*) FROM rechnung WHERE Kunde = " & order)))
        Assert.DoesNotContain(main.auftragsgrid.Rows.Cast(Of DataGridViewRow), Function(r) CLng(r.Cells(0).Value) = order)
    End Sub

    ' A16: "Drucken" on the delivery-note page queues the note on the tab Klarsichthüllen and marks it printed.
    <Fact>
    Public Sub A16_a_delivery_note_is_queued()
        db.Execute("antworten", "INSERT INTO lieferschein (abgelegt, idkunde) VALUES ('12.12.2026', 1)")
        Dim note = CLng(Value("SELECT MAX(idlieferschein) FROM lieferschein"))
        main.lsvonpicker.Value = New Date(2026, 12, 1)
        main.lsegalradio.Checked = True
        FormDataLoader.LoadDeliveryNotes()
        SelectOnly(main.lieferscheingrid, note)
        AnsweringYes(Sub() Click("SaveNewDeliveryNotes"))
        Assert.Equal(1, CInt(Value("SELECT COUNT(*) FROM rechnung WHERE geschaeft = 'Klarsichthüllen' AND Kunde = " & note)))
        Assert.Equal("True", CStr(Value("SELECT gedruckt FROM lieferschein WHERE idlieferschein = " & note)))
    End Sub
End Class
