' Invoicing jobs through the program's own code against the SQL Server stand-in: the invoicing panel
' with its page of manual invoices (F6).
Imports Xunit

''' <summary>
''' The xUnit collection "SqlServer" gives every test here the shared SqlServerFixture, and keeps
''' them from running in parallel with other test classes of that collection.
''' </summary>
<Collection("SqlServer")>
Public Class InvoicingTests
    Private ReadOnly db As SqlServerFixture

    Public Sub New(fixture As SqlServerFixture)
        db = fixture
        db.UseProgramDatabase("faktur")
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        ' The form is one default instance shared by every test, and the constructor runs before
        ' each test, so this flag is set to False again each time.
        main.HasPendingChanges = False
        ' The salutation the form's Load (ContractForm.StartupSplashAndTitleBar) puts first; the form is not loaded here.
        If main.raanredebox.Items.Count = 0 Then main.raanredebox.Items.Add(StringDecoder.Decode("LŦɰͳ"))
    End Sub

    Private Function Faktur(sql As String) As Object
        Return db.Query("faktur", sql)
    End Function

    ' Ribbon "Kunden", "new" (empty form) unless the panel opened on one, the name, then "save" - three times,
    ' as the invoicing panel opens only with three customers.
    Private Shared Sub ThreeCustomers()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        For Each name In {"Gärtnerei Blatt", "Baumschule Ast", "Floristik Blüte"}
            Click("ShowCustomerPanel")
            If Not main.IsRecording Then Click("OnSaveClick")
            main.rbox1.Text = name
            main.rbox2.Text = ""
            Click("OnSaveClick")
        Next
    End Sub

    <Fact>
    Public Sub A_new_manual_invoice_is_created_for_the_current_customer_and_selected()
        ThreeCustomers()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        ' The current customer's number is read before the panel opens, so it can be compared with
        ' the Kundennummer of the header this click writes.
        Dim number = main.KryptonLabel34.Text
        Click("ShowInvoicePanel")
        Click("SaveAndSelectPosition")
        ' The newest header is taken as the one with the highest ID.
        Dim id = CLng(Faktur("SELECT MAX(ID) FROM rgmankopf"))
        Assert.Equal(number, CStr(Faktur("SELECT Kundennummer FROM rgmankopf WHERE ID = " & id)))
        ' Single fails both when the new header is missing from the grid and when it is listed
        ' twice.
        Dim row = main.fakrgmangrid.Rows.Cast(Of System.Windows.Forms.DataGridViewRow)().Single(Function(r) CStr(r.Cells(0).Value) = CStr(id))
        Assert.True(row.Selected)
    End Sub

    <Fact>
    Public Sub A_selected_manual_invoice_shows_its_customer_and_takes_a_new_article_position()
        ThreeCustomers()
        Faktur("INSERT INTO artikel (artikelnummer, name, beschreibung, einzelpreis, aktiv, mwst_id, nettobrutto) VALUES ('A0001', 'Gartenschere', 'Schere', 20, 1, 1, 'n')")
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        Click("ShowInvoicePanel")
        Click("SaveAndSelectPosition")
        Dim id = CLng(Faktur("SELECT MAX(ID) FROM rgmankopf"))
        Dim number = CStr(Faktur("SELECT Kundennummer FROM rgmankopf WHERE ID = " & id))
        Click("OnCustomerSelectionChanged")
        ' Takes the 8 characters from index 15 of the label; a label shorter than 23 characters
        ' throws here.
        Assert.Equal(number, main.CustomerNumberLabel2.Text.Substring(15, 8))
        Click("ReloadPositionGrid")
        Dim row = main.fakrgmanposgrid.Rows.Cast(Of System.Windows.Forms.DataGridViewRow)().Last()
        Assert.Equal("A0001", CStr(row.Cells(2).Value))
    End Sub

    <Fact>
    Public Sub The_panel_lists_a_manual_invoice_with_its_gross_sum()
        ThreeCustomers()
        ' SCOPE_IDENTITY in the same batch returns the ID of the header just inserted.
        Dim id = CLng(Faktur("INSERT INTO rgmankopf (Name, Vorname, Adresse, Anrede, Einzugsstart) VALUES ('Gärtner', 'Eva', 'Weg 1', 'Frau', ''); SELECT SCOPE_IDENTITY()"))
        Faktur("INSERT INTO rgmanpos (rgmankopf_id, Menge, Preis, USt) VALUES (" & id & ", 2, 10, 19)")
        Click("ShowInvoicePanel")
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        Dim row = main.fakrgmangrid.Rows.Cast(Of System.Windows.Forms.DataGridViewRow)().Single(Function(r) CStr(r.Cells(0).Value) = CStr(id))
        ' The gross sum is quantity times price plus VAT: 2 × 10 = 20 net, and 20 × 1.19 = 23.8.
        Assert.Equal(23.8, CDbl(row.Cells(7).Value))
        ' The page's caption must begin with the number of manual invoice headers in the table.
        Assert.StartsWith(CStr(Faktur("SELECT COUNT(*) FROM rgmankopf")), main.fakmanuellpage.Text)
    End Sub
End Class
