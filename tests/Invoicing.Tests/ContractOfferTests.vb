' Contract-offer (AGV) jobs of the order-processing panel through the program's own code against the SQL Server
' stand-in: the offer list (FillContractGrid, which A1-A5 start from) and the customer picked in the search form
' suche9 (A1). The delete, print-queue and contract buttons ask or report in a message box, so they are not run here.
Imports Xunit

<Collection("SqlServer")>
Public Class ContractOfferTests
    Private ReadOnly db As SqlServerFixture

    Public Sub New(fixture As SqlServerFixture)
        db = fixture
        If db.UseProgramDatabase("angebot") Then
            db.Execute("angebot", "insert into Artikelliste (Bezeichnung, Kundennummer, Nachname, Vorname, Anschrift, Postleitzahl, Ort) values ('K1', '1', 'Meier', 'Anna', 'Hauptstr. 1', '10115', 'Berlin'), ('K2', '2', 'Schulz', 'Bernd', 'Ring 2', '20095', 'Hamburg')")
            db.Execute("angebot", "insert into Kunde (Kundennummer, firma) values (1, 'Meier GmbH'); insert into Abuarten (AbuID, Abuart) values (1, 'Monat'); insert into Rechnungen (Rechnungnummer, KID, AbuID, date, Summe, Menge, Wiederholung) values (7, 1, 1, '01.02.2020', 10, 1, 0)")
        End If
    End Sub

    ' A1-A5: the offer list runs its statement for the chosen period without an error (none of the offers lies in it).
    <Fact>
    Public Sub The_offer_list_runs_for_a_period()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        For Each f In System.Windows.Forms.Application.OpenForms.OfType(Of ErrorReportForm)().ToList()
            f.Hide()
        Next
        main.agvvonpicker.Value = New Date(Now.Year, 1, 1)
        main.agvbispicker.Value = Now.Date
        FormDataLoader.FillContractGrid()
        Assert.Equal(0, main.ContractGrid.Rows.Count)
        Assert.False(System.Windows.Forms.Application.OpenForms.OfType(Of ErrorReportForm)().Any(Function(f) f.Visible))
    End Sub

    ' A1: the customer picked in the search form (suche9) is shown on the offer.
    <Fact>
    Public Sub The_picked_customer_is_shown_on_the_offer()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        FormDataLoader.LoadCustomerDetails2("K2")
        Assert.Equal("2", main.agvnamelab.Text)
        Assert.Equal("Schulz", main.FirstNameLabel.Text)
        Assert.Equal("Ring 2,20095!Hamburg", main.agvortlab.Text)
    End Sub
End Class
