' Customer panel jobs through the program's own code against the SQL Server stand-in: the Word letter (K8),
' website and e-mail (K9), a delivery note for the customer (K10), a direct debit for the customer (K12) and the jump from a customer invoice to
' accounts receivable (K16).
Imports Xunit

<Collection("SqlServer")>
Public Class CustomerJobTests
    ''' <summary>
    ''' Fixture shared by every test in the "SqlServer" collection; xUnit passes it to the
    ''' constructor.
    ''' </summary>
    Private ReadOnly db As SqlServerFixture

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this runs before every test here; unlike some
    ''' other test classes, the Boolean that UseProgramDatabase returns is ignored and nothing is
    ''' seeded.
    ''' </summary>
    Public Sub New(fixture As SqlServerFixture)
        db = fixture
        db.UseProgramDatabase("kundenjobs")
    End Sub

    ''' <summary>
    ''' Serves both for inserts and for single-value reads, whose Object result the callers convert
    ''' with CInt or CStr.
    ''' </summary>
    Private Function Run(sql As String, ParamArray p As Object()) As Object
        Return db.Query("kundenjobs", sql, p)
    End Function

    <Fact>
    Public Sub The_Word_letter_is_filled_with_the_customer_address()
        ' A Guid in "N" format keeps the template name unique, so repeated runs never read an
        ' older letter.
        Dim template = IO.Path.Combine(IO.Path.GetTempPath(), "brief-" & Guid.NewGuid().ToString("N") & ".txt")
        ' The lines are joined by a bare line feed, because the assertion below compares the first
        ' three letter lines with line feeds in between.
        IO.File.WriteAllText(template, "%adresse" & vbLf & "%vorname" & vbLf & "%strasse" & vbLf & vbLf & "%anrede")
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        main.ResetSettingsPage() ' Extras -> Einstellungen: the Word template, "Speichern"
        ' The path must be in place before the save click, which stores it where the letter job
        ' reads it.
        main.cwordvorlagetb.Text = template
        Click("SaveOptionsAndHideButton")
        main.rbox1.Text = "Bäckerei Korn"
        main.rbox2.Text = "Anna Korn"
        main.rbox3.Text = "Mehlweg 3"
        Click("SyncOrderRecordClick")
        ' The letter is expected next to the template, with ".txt" replaced by ".brief.txt":
        ' brief-abc.txt gives brief-abc.brief.txt.
        Dim letter = IO.File.ReadAllText(IO.Path.ChangeExtension(template, ".brief.txt"))
        Assert.StartsWith("Bäckerei Korn" & vbLf & "Anna Korn" & vbLf & "Mehlweg 3", letter)
        Assert.Contains("Sehr geehrte", letter)
        ' No "%" may remain, so every placeholder, including %anrede, must have been replaced.
        Assert.DoesNotContain("%", letter)
    End Sub

    <Fact>
    Public Sub Website_and_e_mail_are_opened_by_the_desktop()
        Dim opened = IO.Path.Combine(IO.Path.GetTempPath(), "geoeffnet-" & Guid.NewGuid().ToString("N") & ".txt")
        Dim browser = opened & ".sh"
        ' The stub script appends its first argument as one line to the file, so each opened
        ' target can be read back.
        IO.File.WriteAllText(browser, "#!/bin/sh" & vbLf & "echo ""$1"" >> '" & opened & "'" & vbLf)
        ' The script must be executable before the program starts it, so the test waits for chmod
        ' to finish.
        Process.Start("chmod", "+x " & browser).WaitForExit()
        Environment.SetEnvironmentVariable("BROWSER", browser)
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        main.KeyValueBox6.Text = "www.example.org"
        main.KeyValueBox5.Text = "anna@example.org"
        Click("OpenEmail")
        Click("OpenWebsite")
        Dim waited = 0
        ' Opening is asynchronous, so the test polls in 200 ms steps for at most 10000 ms,
        ' stopping once both lines exist.
        While waited < 10000 AndAlso (Not IO.File.Exists(opened) OrElse IO.File.ReadAllLines(opened).Length < 2)
            Threading.Thread.Sleep(200)
            waited += 200
        End While
        Dim lines = IO.File.ReadAllLines(opened)
        Assert.Contains("http://www.example.org", lines)
        Assert.Contains("mailto:anna@example.org", lines)
    End Sub

    <Fact>
    Public Sub A_delivery_note_is_started_for_the_customer_and_shown_in_order_processing()
        Run("INSERT INTO KUNDEN (nr, name, NAME2, strasse, plz, ort, lkz) VALUES (20001, 'Zimmerei Holz', 'Paul Holz', 'Balkenstr. 9', '54321', 'Waldheim', 'D')")
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        ' The delivery note is made for the customer whose number this label shows.
        main.KryptonLabel34.Text = "20001"
        Click("SaveDeliveryNoteClick")
        ' The highest note id of customer 20001 is the note just made.
        Dim id = CInt(Run("SELECT MAX(idlieferschein) FROM lieferschein WHERE idkunde = 20001"))
        ' Single fails unless exactly one grid row is selected.
        Dim row = main.lieferscheingrid.Rows.Cast(Of System.Windows.Forms.DataGridViewRow).Single(Function(r) r.Selected)
        Assert.Equal(id.ToString, CStr(row.Cells(0).Value))
        Assert.StartsWith("Zimmerei Holz", CStr(row.Cells(6).Value))
    End Sub

    <Fact>
    Public Sub A_direct_debit_is_made_from_the_customers_bank_details()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        main.AutoRefresh = False
        main.rbox1.Text = "Bäckerei Korn"
        main.rbox2.Text = "Anna Korn"
        main.bbox1.Text = "123456"
        main.bbox2.Text = "99910001"
        main.bbox4.Text = ""
        Click("CreateDirectDebit")
        ' The new row is found by the account number from bbox1, and its bank code must equal
        ' bbox2.
        Assert.Equal("99910001", CStr(Run("SELECT blz FROM lastschriften WHERE kto = '123456'")))
        ' After the job, the navigator must have switched to the direct-debit page.
        Assert.Same(main.rglastschriftpage, main.KryptonNavigator20.SelectedPage)
        Dim row = main.lastschriftgrid.Rows.Cast(Of System.Windows.Forms.DataGridViewRow).Single(Function(r) r.Selected)
        Assert.StartsWith("Bäckerei Korn", CStr(row.Cells(2).Value))
        ' The form is shared by all tests, so the panel is hidden again for the ones that follow.
        main.rwpanel.Visible = False
    End Sub

    <Fact>
    Public Sub A_customer_invoice_is_shown_in_accounts_receivable()
        ' The receivables list keys its rows on its first column (Kundennummer), as the jump compares it.
        Run("INSERT INTO Ausgangsrechnungen (nr, Kundennummer, datum, jahr, jahres, betrag, mahnstufe, mahnen1) VALUES (1, '7001', '02.12.2026', '12', '2026', 50, 0, '02.12.2026')")
        ' A second receivable makes sure the jump selects the right row, not the only one.
        Run("INSERT INTO Ausgangsrechnungen (nr, Kundennummer, datum, jahr, jahres, betrag, mahnstufe, mahnen1) VALUES (2, '7002', '04.12.2026', '12', '2026', 80, 0, '04.12.2026')")
        ' The invoice number 7002 matches the Kundennummer of the second receivable, the value the
        ' jump looks up.
        Run("INSERT INTO Rechnungen (Rechnungsnummer, Ausbuchungsdatum_tstamp) VALUES (7002, '04.12.2026')")
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        Dim user = main.BatchId
        main.BatchId = 1 ' the administrator, who may open accounts receivable
        FormDataLoader.LoadInvoiceView(7002)
        ' Restores the earlier user so later tests on the shared form run as before.
        main.BatchId = user
        ' Only one row may be selected, and it must be the one keyed 7002.
        Dim selected = main.rwngrid.Rows.Cast(Of System.Windows.Forms.DataGridViewRow).Where(Function(r) r.Selected).ToList()
        Assert.Single(selected)
        Assert.Equal("7002", CStr(selected(0).Cells(0).Value))
        main.rwpanel.Visible = False
    End Sub
End Class
