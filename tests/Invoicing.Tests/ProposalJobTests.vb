' Proposed contract invoices on the invoicing panel, through the program's own handlers: a position added
' while correcting a proposal (F1) and two proposals of one customer merged into one (F4).
Imports Xunit

<Collection("SqlServer")>
Public Class ProposalJobTests
    Private ReadOnly db As SqlServerFixture
    Private ReadOnly main As ContractForm = Global.Invoicing.My.MyProject.Forms.ContractForm

    Public Sub New(fixture As SqlServerFixture)
        db = fixture
        If db.UseProgramDatabase("vorschlaege") Then
            NewContractArticle("A0001", "Rasenpflege", "25")
        End If
    End Sub

    Private Function Value(sql As String) As Object
        Return db.Query("vorschlaege", sql)
    End Function

    ' A proposal of customer 11111111 as the contract check makes it: header, head data and one position.
    Private Function Proposal(price As Decimal) As Long
        Dim id = CLng(Value("INSERT INTO rechn (datum, brkb, kundennr, name) VALUES ('15.12.2026', '', '11111111', 'Blatt'); SELECT MAX(id) FROM rechn"))
        db.Execute("vorschlaege", "INSERT INTO Rechnungsköpfe (ID, Kundennummer, name, Vorname, ZuHdHf, Bemerkung, Datum, Lieferdatum, Zahlungsziel, Skonto_Zeitraum, Lieferzeit, BTyp, Handelsgeschäft, Kontoauszug, KtoInhaber, Skonto, Fusszeile) VALUES (" & id & ", '11111111', 'Blatt', '', 'Weg 1', '', '15.12.2026', '15.12.2026', '15.12.2026', '15.12.2026', '15.12.2026', 'Nein', 'Nein', '', '', 0, '')")
        db.Execute("vorschlaege", "INSERT INTO rechab (vertrag_id, artikelnummer, artikelname, rechid, rgpr, mwst, Units) VALUES (1, 'A0001', 'Rasenpflege', " & id & ", " & CInt(price) & ", 19, 2)")
        Return id
    End Function

    ' F1: "Position hinzufügen" on a proposal adds a position of the first article to the positions grid.
    <Fact>
    Public Sub F1_a_position_is_added_to_a_proposal()
        Dim id = Proposal(25)
        FormDataLoader.LoadInvoiceGrid()
        main.RecordId = id
        FormDataLoader.LoadAutoPositions()
        Dim count = main.fakrgautoposgrid.RowCount
        Click("AddArticlePositions")
        Assert.Equal(count + 1, main.fakrgautoposgrid.RowCount)
        Assert.Equal("Rasenpflege", CStr(main.fakrgautoposgrid.Rows(count).Cells(2).Value))
    End Sub

    ' F4: "Zusammenfassen" with two proposals of one customer selected keeps one with both positions.
    <Fact>
    Public Sub F4_two_proposals_of_one_customer_are_merged()
        Dim first = Proposal(25)
        Dim second = Proposal(30)
        FormDataLoader.LoadInvoiceGrid()
        For Each r As System.Windows.Forms.DataGridViewRow In main.fakrgautogrid.Rows
            r.Selected = CLng(r.Cells(0).Value) = first OrElse CLng(r.Cells(0).Value) = second
        Next
        Click("SaveAutoRows")
        Dim kept = CLng(Value("SELECT id FROM rechn WHERE id IN (" & first & ", " & second & ")"))
        Assert.Equal(1, CInt(Value("SELECT COUNT(*) FROM rechn WHERE id IN (" & first & ", " & second & ")")))
        Assert.Equal(2, CInt(Value("SELECT COUNT(*) FROM rechab WHERE rechid = " & kept)))
        Assert.Equal(110D, CDec(Value("SELECT netto FROM rechn_summen WHERE rechid = " & kept)))
    End Sub
End Class
