' Jobs whose every path asks first in a message box or a dialog, run through the program's own handlers
' with the boxes answered as a user answers them: surcharges (W5) and invoice copies (W6) of the receivables
' panel, deleting manual invoices (F7) and users (U4), the error list cleared (G3) and exported (G2), and the
' database backups (O3, B1).
Imports System.Windows.Forms
Imports Xunit

<Collection("SqlServer")>
Public Class AnsweredAdminTests
    Private ReadOnly db As SqlServerFixture

    Public Sub New(fixture As SqlServerFixture)
        db = fixture
        If db.UseProgramDatabase("antworten2") Then
            Sql("INSERT INTO Kunden (nr, name, NAME2, strasse, plz, ort, lkz) VALUES (30001, 'Kraus OHG', 'Ida', 'Ring 1', '20095', 'Hamburg', ''), (30002, 'Lenz KG', 'Udo', 'Weg 2', '50667', 'Köln', '')")
            Sql("INSERT INTO Ausgangsrechnungen (nr, Kundennummer, datum, jahr, jahres, betrag, mahnstufe, mahnen1) VALUES (9, '30001', '05.12.2026', '12', '2026', 238, 0, '19.12.2026'), (10, '30002', '06.12.2026', '12', '2026', 119, 0, '20.12.2026')")
        End If
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        main.BatchId = 1
        main.HasPendingChanges = False
    End Sub

    Private Function Sql(text As String) As Object
        Return db.Query("antworten2", text)
    End Function

    ' Ribbon "Rechnungswesen", then the rows of the given invoices selected.
    Private Shared Sub SelectInvoice(ParamArray nrs As Integer())
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        Click("ShowReconciliationPanel")
        For Each row As DataGridViewRow In main.rwngrid.Rows
            row.Selected = nrs.Contains(CInt(row.Cells(8).Value))
        Next
        Assert.Equal(nrs.Length, main.rwngrid.SelectedRows.Count)
    End Sub

    ' W5: "Mahnen" on the selected invoice, Yes to each question: its surcharge row is booked out.
    <Fact>
    Public Sub W5_the_surcharge_of_the_selected_invoice_is_booked_out()
        Sql("INSERT INTO Nachberechnung (Rechnungsnummer, Betrag_verlag) VALUES (30001, 5), (30002, 7)")
        SelectInvoice(9)
        AnsweringYes(Sub() Click("ReloadOverview"))
        Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM Nachberechnung WHERE Rechnungsnummer = 30001")))
        Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM Nachberechnung WHERE Rechnungsnummer = 30002")))
    End Sub

    ' W6: "Rechnung drucken" on two selected invoices, Yes: a copy of each is queued; D1 "Alle drucken" prints both with their numbers and dates.
    <Fact>
    Public Sub W6_copies_of_the_selected_invoices_are_queued_and_printed()
        SelectInvoice(9, 10)
        Dim before = CInt(Sql("SELECT COUNT(*) FROM rechnung WHERE geschaeft = 'GS3-P und 5-L' AND Kunde = 30001"))
        AnsweringYes(Sub() Click("BookSelectedRows"))
        Assert.Equal(before + 1, CInt(Sql("SELECT COUNT(*) FROM rechnung WHERE geschaeft = 'GS3-P und 5-L' AND Kunde = 30001")))
        FormDataLoader.LoadDocumentGrids()
        Dim f As New InvoicePrintForm7()
        AnsweringYes(Sub() f.PrintAndClose(2))
        Dim numbers = CType(PrintQueueTests.Field(f, "invoiceNumbers"), String())
        Assert.Equal({"00009", "00010"}, {numbers(1), numbers(2)}.Select(Function(n) Right(n, 5)).OrderBy(Function(n) n))
        Assert.Equal(10, CType(PrintQueueTests.Field(f, "invoiceDates"), String())(2).Length)
    End Sub

    ' F7: page of manual invoices, one selected, "Markierte löschen", Yes: head and positions are gone, the other stays.
    <Fact>
    Public Sub F7_a_selected_manual_invoice_is_deleted_with_its_positions()
        Dim gone = CLng(Sql("INSERT INTO rgmankopf (Name, Vorname, Adresse, Anrede, Einzugsstart) VALUES ('Roth', 'Udo', 'Weg 2', 'Herr', ''); SELECT SCOPE_IDENTITY()"))
        Dim kept = CLng(Sql("INSERT INTO rgmankopf (Name, Vorname, Adresse, Anrede, Einzugsstart) VALUES ('Lang', 'Uta', 'Weg 3', 'Frau', ''); SELECT SCOPE_IDENTITY()"))
        Sql("INSERT INTO rgmanpos (rgmankopf_id, Menge, Preis, USt) VALUES (" & gone & ", 1, 10, 19), (" & gone & ", 2, 5, 19), (" & kept & ", 1, 3, 19)")
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        FormDataLoader.LoadInvoiceGrid2()
        For Each row As DataGridViewRow In main.fakrgmangrid.Rows
            row.Selected = CStr(row.Cells(0).Value) = CStr(gone)
        Next
        AnsweringYes(Sub() Click("DeleteSelectedPositions"))
        Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM rgmankopf WHERE ID = " & gone)))
        Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM rgmanpos WHERE rgmankopf_id = " & gone)))
        Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM rgmanpos WHERE rgmankopf_id = " & kept)))
    End Sub

    ' U4: user list, a user selected, "Löschen", Yes: his row is gone.
    <Fact>
    Public Sub U4_a_selected_user_is_deleted()
        Sql("INSERT INTO tblbediener (login, passwort, rechte, ntlogin, name, vorname, aktiv) VALUES ('emma', '', 1, '', 'Berg', 'Emma', '')")
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        FormDataLoader.LoadGridRows()
        For Each row As DataGridViewRow In main.nvgrid.Rows
            row.Selected = row.Cells(1).Value.ToString = "emma"
        Next
        AnsweringYes(Sub() Click("DeleteSelectedUser"))
        Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM tblbediener WHERE login = 'emma'")))
        Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM tblbediener WHERE id = 1")))
    End Sub

    ' G3: Log, "Fehlerliste löschen", Yes: the error entries are gone, a paid entry stays.
    <Fact>
    Public Sub G3_the_error_list_is_cleared()
        Sql("INSERT INTO payment (datum, Paynr, RservationNr, Paystatus, rechnung_email, reservationrsv_email, shorttext) VALUES ('01.12.2026', 31, 'R-31', 2, 'a@b.de', 'c@d.de', 'Zahlung offen'), ('02.12.2026', 32, 'R-32', 1, '', '', 'bezahlt')")
        AnsweringYes(Sub() Click("ClearAllRecordsAfterConfirm"))
        Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM payment WHERE Paynr = 31")))
        Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM payment WHERE Paynr = 32")))
    End Sub

    ' G2: Log, "Fehlerliste exportieren", saved under a name: the file lists the error entries.
    <Fact>
    Public Sub G2_the_error_list_is_exported_to_a_file()
        Sql("INSERT INTO payment (datum, Paynr, RservationNr, Paystatus, rechnung_email, reservationrsv_email, shorttext) VALUES ('03.12.2026', 41, 'R-41', 5, 'e@f.de', 'g@h.de', 'Karte abgelehnt'), ('04.12.2026', 42, 'R-42', 2, '', '', 'storno 42')")
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "fehlerliste-" & Guid.NewGuid().ToString("N") & ".txt")
        AnsweringYes(Sub() Click("ExportRecordsToFile"), file)
        Dim text = IO.File.ReadAllText(file)
        Assert.Contains("Paynr: 41", text)
        Assert.Contains("RservationNr: R-41", text)
        Assert.DoesNotContain("R-42", text)
        IO.File.Delete(file)
    End Sub

    ' O3: settings with a backup folder, "Sichern", OK: the backup file is written there.
    <Fact>
    Public Sub O3_the_database_is_backed_up_into_the_backup_folder()
        Dim folder = IO.Path.Combine(db.DataFolder, "sicherung-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        main.BackupPathTextBox.Text = folder
        main.PathTextBox.Text = IO.Path.Combine(db.DataFolder, "kopien")
        AnsweringYes(Sub() Click("BackupDatabase"))
        Assert.Single(IO.Directory.GetFiles(folder, "antworten2_*"))
    End Sub

    ' B1: the backup folder saved under Extras -> Einstellungen, ribbon "Sicherung", OK: the backup file is written there.
    <Fact>
    Public Sub B1_the_database_is_backed_up_into_the_saved_backup_folder()
        Dim folder = IO.Path.Combine(db.DataFolder, "sicherung-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        main.ResetSettingsPage()
        main.BackupPathTextBox.Text = folder
        Click("SaveOptionsAndHideButton")
        AnsweringYes(Sub() Click("WriteDailyLog"))
        Assert.Single(IO.Directory.GetFiles(folder, "* antworten2^*.bak"))
    End Sub
End Class
