' Order-processing jobs through the program's own code against the SQL Server stand-in: opening the
' order-processing panel, whose defaults (date ranges, article groups of the quote positions) LoadFormDefaults sets, and
' a new quote (A6).
Imports Xunit

<Collection("SqlServer")>
Public Class OrderTests
    Private ReadOnly db As SqlServerFixture

    Public Sub New(fixture As SqlServerFixture)
        db = fixture
        If db.UseProgramDatabase("auftrag") Then
            Using c = db.Open("auftrag"), cmd As New System.Data.SqlClient.SqlCommand("insert into Kunden (nr, name) values (1, 'A'), (2, 'B'), (3, 'C'); insert into artikelgruppe (name) values ('Bücher'), ('Zeitschriften')", c)
                cmd.ExecuteNonQuery()
            End Using
        End If
    End Sub

    <Fact>
    Public Sub The_order_panel_opens_with_its_defaults()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        GetType(ContractForm).GetMethod("ShowOrderPanel", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(main, New Object() {Nothing, EventArgs.Empty})
        Assert.Equal(New Date(Now.Year, 1, 1), main.agkvonpicker.Value.Date)
        Assert.Contains("Bücher", main.agkposartikelgruppecombo.Items.Cast(Of String))
        Assert.Contains("Zeitschriften", main.agkposartikelgruppecombo.Items.Cast(Of String))
    End Sub

    ' A6: "Neu" on the quote page writes a new quote header.
    <Fact>
    Public Sub A_new_quote_gets_a_header_row()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        GetType(ContractForm).GetMethod("InsertAndSelectRow", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(main, New Object() {Nothing, EventArgs.Empty})
        GetType(ContractForm).GetMethod("InsertAndSelectRow", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(main, New Object() {Nothing, EventArgs.Empty})
        Using c = db.Open("auftrag"), cmd As New System.Data.SqlClient.SqlCommand("select count(*) from AgghRgKopf where RgkID in (1, 2)", c)
            Assert.Equal(2, CInt(cmd.ExecuteScalar()))
        End Using
    End Sub
End Class
