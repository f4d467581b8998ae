' Contract jobs through the program's own code against the SQL Server stand-in: a customer's contracts
' on the customer panel (K13-K15), the contract check that makes proposed invoices and check messages
' (V1-V4) and the proposals on the invoicing panel (F1-F5).
Imports Xunit

<Collection("SqlServer")>
Public Class ContractJobTests
    Private ReadOnly db As SqlServerFixture

    Public Sub New(fixture As SqlServerFixture)
        db = fixture
        If db.UseProgramDatabase("vertraege") Then
            NewContractArticle("A0001", "Rasenpflege", "25")
        End If
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        main.HasPendingChanges = False
        If main.raanredebox.Items.Count = 0 Then main.raanredebox.Items.Add(StringDecoder.Decode("LŦɰͳ"))
    End Sub

    Private Function Vertraege(sql As String) As Object
        Return db.Query("vertraege", sql)
    End Function

    ' Ribbon "Kunden", "new" unless the panel opened on an empty form, the name, then "save" - until there
    ' are three customers, as the contracts page shows only then; the panel stays on the last one.
    Private Sub ThreeCustomers()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        For Each name In {"Gärtnerei Blatt", "Baumschule Ast", "Floristik Blüte"}
            If CInt(Vertraege("SELECT COUNT(*) FROM KUNDEN")) >= 3 Then Exit For
            Click("ShowCustomerPanel")
            If Not main.IsRecording Then Click("OnSaveClick")
            main.rbox1.Text = name
            main.rbox2.Text = ""
            Click("OnSaveClick")
        Next
        Click("ShowCustomerPanel")
    End Sub

    ' A contract of the current customer made on the contract page (K14): article A0001 twice.
    Private Function ContractOfCurrentCustomer() As Long
        NewContract("A0001", "2")
        Return CLng(Vertraege("SELECT MAX(vertrag_id) FROM vertrag"))
    End Function

    <Fact>
    Public Sub K13_The_contracts_of_a_customer_are_listed_and_a_selected_one_is_shown()
        ThreeCustomers()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        NewContract("A0001", "3")
        Dim id = CLng(Vertraege("SELECT MAX(vertrag_id) FROM vertrag"))
        ContractOfCurrentCustomer()
        FormDataLoader.LoadContractRows()
        Assert.Equal(2, main.vertragsgrid.RowCount)
        Assert.Equal(CStr(id), CStr(main.vertragsgrid.Rows(0).Cells(0).Value))
        Assert.Equal("12 x A0001 A0001", CStr(main.vertragsgrid.Rows(0).Cells(3).Value))
        main.vertragsgrid.Rows(0).Selected = True
        Click("LoadContractDetails2")
        Assert.Equal("3,00", main.vertragartikelanzahlbox.Text)
        Assert.Equal("Ändern", main.vaendernbutton.Text)
        ' A remark with an apostrophe is saved with a new contract.
        NewContract("A0001", "1", "Kunde's Wunsch")
        Assert.Equal("Kunde's Wunsch", CStr(Vertraege("SELECT bemerkung FROM vertrag WHERE vertrag_id = (SELECT MAX(vertrag_id) FROM vertrag)")))
    End Sub

    <Fact>
    Public Sub K14_New_opens_an_empty_contract_and_cancel_returns()
        ThreeCustomers()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        Click("SaveContract")
        Assert.Equal("Speichern", main.vneubutton.Text)
        Assert.Equal("Abbrechen", main.vaendernbutton.Text)
        Assert.Equal(0, main.vertragsrggrid.RowCount)
        Assert.Equal(Date.Now.Year.ToString, CStr(main.vertragbeginnjahrcombo.SelectedItem))
        Click("SaveButtonClick")
        Assert.Equal("Ändern", main.vaendernbutton.Text)
        Assert.NotEqual("Speichern", main.vneubutton.Text)
    End Sub

    ' K15: "Löschen" on the contracts page, answered Yes, marks the contract deleted and drops it from the list.
    <Fact>
    Public Sub K15_a_contract_is_deleted_after_yes()
        ThreeCustomers()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        Dim id = ContractOfCurrentCustomer()
        FormDataLoader.LoadContractRows()
        For Each r As System.Windows.Forms.DataGridViewRow In main.vertragsgrid.Rows
            r.Selected = CStr(r.Cells(0).Value) = CStr(id)
        Next
        Dim listed = main.vertragsgrid.RowCount
        AnsweringYes(Sub() Click("DeleteContract"))
        Assert.Equal("Ja", CStr(Vertraege("SELECT geloescht FROM vertrag WHERE vertrag_id = " & id)))
        Assert.Equal(listed - 1, main.vertragsgrid.RowCount)
        ' A listed contract that was deleted meanwhile (at another workstation) is refused as deleted, with no error.
        Dim other = ContractOfCurrentCustomer()
        FormDataLoader.LoadContractRows()
        For Each r As System.Windows.Forms.DataGridViewRow In main.vertragsgrid.Rows
            r.Selected = CStr(r.Cells(0).Value) = CStr(other)
        Next
        db.Execute("vertraege", "UPDATE vertrag SET geloescht = 'Ja' WHERE vertrag_id = " & other)
        For Each f In System.Windows.Forms.Application.OpenForms.OfType(Of ErrorReportForm)().ToList()
            f.Hide()
        Next
        AnsweringYes(Sub() Click("DeleteContract"))
        Assert.False(System.Windows.Forms.Application.OpenForms.OfType(Of ErrorReportForm)().Any(Function(f) f.Visible))
    End Sub

    ' The contract check (ribbon "Vertragsprüfung", button "Prüflauf").
    Private Sub ContractCheck()
        Click("ShowContractCheckPanel")
        Click("ReloadContracts")
    End Sub

    <Fact>
    Public Sub V1_The_contract_check_proposes_the_months_invoice_once_and_reports_it()
        ThreeCustomers()
        Dim id = ContractOfCurrentCustomer()
        Dim messages = CInt(Vertraege("SELECT COUNT(*) FROM vertrag_pruefung WHERE level = 2"))
        ContractCheck()
        ContractCheck()
        Assert.Equal(1, CInt(Vertraege("SELECT COUNT(*) FROM rechab WHERE vertrag_id = " & id)))
        Dim rechid = CLng(Vertraege("SELECT rechid FROM rechab WHERE vertrag_id = " & id))
        Assert.Equal(25D, CDec(Vertraege("SELECT rgpr FROM rechab WHERE vertrag_id = " & id)))
        Assert.Equal(2D, CDec(Vertraege("SELECT Units FROM rechab WHERE vertrag_id = " & id)))
        Assert.Equal(Global.Invoicing.My.MyProject.Forms.ContractForm.ContractNumber, CStr(Vertraege("SELECT kundennr FROM rechn WHERE id = " & rechid)))
        Assert.Equal(messages + 1, CInt(Vertraege("SELECT COUNT(*) FROM vertrag_pruefung WHERE level = 2")))
    End Sub

    <Fact>
    Public Sub V2_V3_Check_messages_are_marked_read_and_deleted()
        ThreeCustomers()
        ContractOfCurrentCustomer()
        ContractCheck()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        Assert.True(main.vertragspruefungsgrid.RowCount > 0)
        Dim row = main.vertragspruefungsgrid.Rows(main.vertragspruefungsgrid.RowCount - 1)
        row.Selected = True
        Click("MarkCheckedAsRead")
        Assert.Equal("Ja", CStr(Vertraege("SELECT gelesen FROM vertrag_pruefung WHERE vertrag_pruefung_id = " & CStr(row.Cells(0).Value))))
        ' "Alle gelesen" marks every message read and keeps it; "Alle löschen" (Yes) deletes them.
        Dim count = main.vertragspruefungsgrid.RowCount
        Click("ResetCheckFlags")
        Assert.Equal(0, CInt(Vertraege("SELECT COUNT(*) FROM vertrag_pruefung WHERE gelesen <> 'Ja'")))
        Assert.Equal(count, main.vertragspruefungsgrid.RowCount)
        AnsweringYes(Sub() Click("DeleteContractReviews"))
        Assert.Equal(0, CInt(Vertraege("SELECT COUNT(*) FROM vertrag_pruefung")))
        Assert.Equal(0, main.vertragspruefungsgrid.RowCount)
    End Sub

    <Fact>
    Public Sub V4_All_check_messages_are_queued_and_printed()
        ThreeCustomers()
        ContractOfCurrentCustomer()
        ContractCheck()
        For Each f In System.Windows.Forms.Application.OpenForms.OfType(Of ErrorReportForm)().ToList()
            f.Hide()
        Next
        ' "Alle drucken": the messages are queued, the print form reads them and the print dialog is answered OK.
        AnsweringYes(Sub() Click("PrintContractReview"))
        Assert.False(System.Windows.Forms.Application.OpenForms.OfType(Of ErrorReportForm)().Any(Function(f) f.Visible))
        Assert.Equal(0, CInt(Vertraege("SELECT COUNT(*) FROM temptable")))
    End Sub

    ' Ribbon "Fakturierung": the proposals of the contract check, the newest selected.
    Private Function SelectNewestProposal() As Long
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        Click("ShowInvoicePanel")
        Dim id = CLng(Vertraege("SELECT MAX(id) FROM rechn"))
        For Each r As System.Windows.Forms.DataGridViewRow In main.fakrgautogrid.Rows
            r.Selected = CStr(r.Cells(0).Value) = CStr(id)
        Next
        Click("OnInvoiceSelectionChanged")
        Return id
    End Function

    <Fact>
    Public Sub F1_A_selected_proposal_shows_its_customer_and_positions()
        ThreeCustomers()
        ContractOfCurrentCustomer()
        ContractCheck()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        Dim number = main.ContractNumber
        SelectNewestProposal()
        Assert.Equal(number, main.AutoInvoicingCustomerNumberLabel.Text)
        Assert.Equal(1, main.fakrgautoposgrid.RowCount)
        Assert.Equal("A0001", CStr(main.fakrgautoposgrid.Rows(0).Cells(0).Value))
    End Sub

    <Fact>
    Public Sub F5_A_double_click_on_a_proposal_opens_its_customer()
        ThreeCustomers()
        ContractOfCurrentCustomer()
        ContractCheck()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        Dim number = main.ContractNumber
        main.BatchId = 1
        SelectNewestProposal()
        FormDataLoader.ShowCustomerInvoices(1)
        Assert.NotEqual(number, main.ContractNumber)
        GetType(ContractForm).GetMethod("HandleGridMouseDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(main, New Object() {Nothing, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 2, 10, 200, 0)})
        Assert.Equal(number, main.ContractNumber)
    End Sub
End Class
