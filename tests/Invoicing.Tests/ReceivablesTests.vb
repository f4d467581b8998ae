' Accounts receivable jobs through the program's own code against the SQL Server stand-in: the
' receivables panel lists the invoices of the chosen view (W1).
Imports Xunit

<Collection("SqlServer")>
Public Class ReceivablesTests
    Private ReadOnly db As SqlServerFixture

    Public Sub New(fixture As SqlServerFixture)
        db = fixture
        ' No rows are written here; the single test adds its invoices itself.
        db.UseProgramDatabase("rewe")
    End Sub

    Private Sub AddInvoice(nr As Integer, datum As String, betrag As Decimal, erledigt As Object)
        Using c = db.Open("rewe"), cmd As New System.Data.SqlClient.SqlCommand("INSERT INTO Ausgangsrechnungen (nr, Kundennummer, datum, jahr, jahres, betrag, mahnstufe, mahnen1, erledigt) VALUES (@nr, '10001', @d, '12', '2026', @b, 0, @d, @e)", c)
            cmd.Parameters.AddWithValue("@nr", nr)
            cmd.Parameters.AddWithValue("@d", datum)
            cmd.Parameters.AddWithValue("@b", betrag)
            cmd.Parameters.AddWithValue("@e", erledigt)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    <Fact>
    Public Sub The_receivables_panel_lists_open_invoices_and_the_settled_ones_on_their_view()
        AddInvoice(1, "01.12.2026", 119D, DBNull.Value)
        AddInvoice(2, "05.12.2026", 59.5D, DBNull.Value)
        AddInvoice(3, "07.12.2026", 10D, "10.12.2026")
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        ' Ribbon Start -> "Rechnungswesen": the view "normal" (open invoices).
        GetType(ContractForm).GetMethod("ShowReconciliationPanel", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(main, New Object() {Nothing, EventArgs.Empty})
        ' The default view lists the two open invoices, whose column 13 values add up to 119 +
        ' 59.5 = 178.5.
        Assert.Equal(2, main.rwngrid.RowCount)
        Assert.Equal(178.5, CDbl(main.rwngrid.Rows(0).Cells(13).Value) + CDbl(main.rwngrid.Rows(1).Cells(13).Value))
        ' The view "erledigt".
        main.rweradio.Checked = True
        ' After the radio is set, ApplyReminderViewMode fills the grid again; the settled view
        ' holds only invoice 3.
        FormDataLoader.ApplyReminderViewMode()
        Assert.Equal(1, main.rwngrid.RowCount)
        Assert.Equal(3, CInt(main.rwngrid.Rows(0).Cells(8).Value))
        ' Open invoices from 03.12.2026 on.
        main.rwnradio.Checked = True
        main.rwnvonpicker.Value = New Date(2026, 12, 3)
        main.FromCheckBox2.Checked = True
        ' With the from date switched on, invoice 1 drops out and only invoice 2 stays; the check
        ' box is cleared afterwards for the shared form.
        FormDataLoader.ApplyReminderViewMode()
        Assert.Equal(1, main.rwngrid.RowCount)
        Assert.Equal(2, CInt(main.rwngrid.Rows(0).Cells(8).Value))
        main.FromCheckBox2.Checked = False
    End Sub
End Class
