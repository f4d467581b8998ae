' Evaluation jobs through the program's own code against the SQL Server stand-in: the invoice-sum
' diagram of the evaluation panel (E1), its colours (E2) and its printout (E3).
' The booked invoices the diagrams count are inserted by SQL into the receivables table, as no job of
' the program writes them there yet.
Imports System.Drawing
Imports Xunit

<Collection("SqlServer")>
Public Class EvaluationTests
    Private ReadOnly db As SqlServerFixture

    Public Sub New(fixture As SqlServerFixture)
        db = fixture
        db.UseProgramDatabase("auswertung")
    End Sub

    Private Sub AddInvoice(nr As Integer, datum As String, betrag As Decimal)
        Using c = db.Open("auswertung"), cmd As New System.Data.SqlClient.SqlCommand("INSERT INTO Ausgangsrechnungen (nr, Kundennummer, datum, jahr, jahres, betrag) VALUES (@nr, '10001', @d, '12', '2026', @b)", c)
            cmd.Parameters.AddWithValue("@nr", nr)
            cmd.Parameters.AddWithValue("@d", datum)
            cmd.Parameters.AddWithValue("@b", betrag)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Function Scalar(sql As String) As Object
        Return db.Query("auswertung", sql)
    End Function

    ' Ribbon "Auswertungen", then a row of the diagram list.
    Private Shared Sub OpenDiagram(row As Integer)
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        GetType(ContractForm).GetMethod("ShowEvaluationPanel", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(main, New Object() {Nothing, EventArgs.Empty})
        main.auswertungendiagrammgrid.ClearSelection()
        main.auswertungendiagrammgrid.Rows(row).Selected = True
        GetType(ContractForm).GetMethod("OnDiagramGridSelectionChanged", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(main, New Object() {Nothing, EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub The_invoice_sum_diagram_adds_the_invoices_of_the_period()
        AddInvoice(901, "01.02.2026", 100D) ' the first day of the month counts
        AddInvoice(902, "20.02.2026", 50D)
        AddInvoice(903, "10.03.2026", 25D)
        OpenDiagram(0)
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        Assert.True(main.SummaryPage.Visible)
        Assert.NotNull(main.diagsrdiagbox.Image)
        Assert.Equal(150D, FormDataLoader.GetSumBetweenDates(New Date(2026, 2, 1), New Date(2026, 2, 28)))
        ' The background of the chart is the saved background colour.
        Assert.Equal(Color.White.ToArgb(), CType(main.diagsrdiagbox.Image, Bitmap).GetPixel(2, 2).ToArgb())
        ' "Monat" is saved and read back when the diagram is shown again.
        main.diagsrmonatradio.Checked = True
        OpenDiagram(0)
        Assert.True(main.diagsrmonatradio.Checked)
        main.DiagramYearRadio.Checked = True
    End Sub

    ' E1 in months: the diagram box shows the whole period, up to the bar of its last month (the only invoice, December).
    <Fact>
    Public Sub The_month_diagram_shows_the_last_month_of_the_period()
        AddInvoice(921, "15.12.2027", 300D)
        OpenDiagram(0)
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        main.diagsrmonatradio.Checked = True
        main.diagsrvonpicker.Value = New Date(2027, 1, 1)
        main.diagsrbispicker.Value = New Date(2027, 12, 31)
        FormDataLoader.DrawChart()
        Dim shown As New Bitmap(main.diagsrdiagbox.Width, main.diagsrdiagbox.Height)
        main.diagsrdiagbox.DrawToBitmap(shown, New Rectangle(0, 0, shown.Width, shown.Height))
        Dim bar = main.diagsrbalken1lab.BackColor.ToArgb()
        Assert.Contains(bar, From x In Enumerable.Range(0, shown.Width) From y In Enumerable.Range(0, shown.Height) Select shown.GetPixel(x, y).ToArgb())
        main.DiagramYearRadio.Checked = True
    End Sub

    ' E1: a from date typed twenty years before the to date brings the period back to ten years, which the month view can draw.
    <Fact>
    Public Sub A_period_of_more_than_ten_years_is_cut_to_ten()
        OpenDiagram(0)
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        main.diagsrbispicker.Value = New Date(2026, 12, 31)
        main.diagsrvonpicker.Value = New Date(2006, 1, 1)
        Assert.Equal(10, main.diagsrbispicker.Value.Year - main.diagsrvonpicker.Value.Year)
        main.diagsrbispicker.Value = New Date(2036, 12, 31)
        Assert.Equal(10, main.diagsrbispicker.Value.Year - main.diagsrvonpicker.Value.Year)
        main.diagsrvonpicker.Value = New Date(2026, 1, 1)
        main.diagsrbispicker.Value = New Date(2026, 12, 31)
        main.DiagramYearRadio.Checked = True
    End Sub

    ' "Drucken" of the invoice-sum diagram: the print form draws the diagram onto the default printer
    ' (cups-pdf); the print dialog in front of it is left out here.
    <Fact>
    Public Sub The_invoice_sum_diagram_is_printed_on_the_default_printer()
        AddInvoice(911, "05.04.2026", 80D)
        OpenDiagram(0)
        Dim form = Global.Invoicing.My.MyProject.Forms.PrintForm
        Dim pages As Integer = 0
        AddHandler form.PrintDocument1.EndPrint, Sub(s, e) pages += 1
        form.PrintDocument1.PrinterSettings = New System.Drawing.Printing.PrinterSettings()
        form.PrintDocument1.DefaultPageSettings.Landscape = True
        form.PrintDocument1.Print()
        form.Close()
        Assert.Equal(1, pages)
    End Sub

    ' A colour picked for the diagram background is saved where the diagram reads it from (the colour
    ' dialog of the label is left out: the test runs the statement the label's handler runs after it).
    <Fact>
    Public Sub A_changed_diagram_colour_is_read_back_when_the_diagram_is_shown()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        OpenDiagram(0)
        main.diagsrhintergrundlab.BackColor = Color.LightYellow
        Using c = db.Open("auswertung"), cmd As New System.Data.SqlClient.SqlCommand("UPDATE rechnungsprogramm.dbo.diagstatistik SET hintergrundfarbe = " + main.diagsrhintergrundlab.BackColor.ToArgb().ToString + "", c)
            cmd.ExecuteNonQuery()
        End Using
        main.diagsrhintergrundlab.BackColor = Color.White
        OpenDiagram(0)
        Assert.Equal(Color.LightYellow.ToArgb(), main.diagsrhintergrundlab.BackColor.ToArgb())
        Assert.Equal(Color.LightYellow.ToArgb(), CType(main.diagsrdiagbox.Image, Bitmap).GetPixel(2, 2).ToArgb())
        Using c = db.Open("auswertung"), cmd As New System.Data.SqlClient.SqlCommand("UPDATE diagstatistik SET hintergrundfarbe = " & Color.White.ToArgb(), c)
            cmd.ExecuteNonQuery()
        End Using
    End Sub
End Class
