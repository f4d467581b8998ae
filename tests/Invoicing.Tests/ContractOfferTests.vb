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

    ' A1: "Kunde ändern" (suche9) finds a customer made in the customer panel; the picked one is shown on the offer.
    <Fact>
    Public Sub The_picked_customer_is_shown_on_the_offer()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        CustomerTests.NewCustomer("Schulz", "Bernd")
        Using f As New SearchForm
            f.Show()
            Search(f.KryptonTextBox1, f.ResultGrid, "Schulz")
            f.ResultGrid.CurrentCell = f.ResultGrid.Rows(0).Cells(0)
            GetType(SearchForm).GetMethod("ResultGrid_MouseDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, {Nothing, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 2, 5, f.ResultGrid.ColumnHeadersHeight + 5, 0)})
        End Using
        Assert.Equal("Schulz", main.FirstNameLabel.Text)
        Assert.Equal("Bernd", main.agvanschriftlab.Text)
    End Sub
End Class
