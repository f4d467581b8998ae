' Customer jobs through the program's own code against the SQL Server stand-in: opening the customer
' panel on a new database, creating (K2), finding and sorting (K1) and editing customers (K3).
Imports Xunit

''' <summary>
''' The tests of this collection share one form and one server, so xUnit runs them one after
''' another.
''' </summary>
<Collection("SqlServer")>
Public Class CustomerTests
    Private ReadOnly db As SqlServerFixture

    ''' <summary>
    ''' Before each test, the "kunden" database is prepared and the shared form is pointed at it.
    ''' </summary>
    Public Sub New(fixture As SqlServerFixture)
        db = fixture
        db.UseProgramDatabase("kunden")
        Use("kunden")
    End Sub

    Private Sub Use(database As String)
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        ' The "host,port" form is how SQL Server takes a port in a server name, here the fixture's
        ' port on the local host.
        main.ServerName = "127.0.0.1," & db.Port
        main.DatabaseName = database
        ' Clears the pending-changes flag, so state left on the shared form by an earlier test
        ' does not carry over.
        main.HasPendingChanges = False
    End Sub

    ''' <summary>
    ''' Returns one value from the "kunden" database; callers convert it with CStr or CLng.
    ''' </summary>
    Private Function Kunden(sql As String) As Object
        Return db.Query("kunden", sql)
    End Function

    ' Ribbon "Kunden", then "new" (empty form) unless the panel opened on one, fields, then "save".
    Friend Shared Sub NewCustomer(name1 As String, name2 As String, Optional street As String = "")
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        ' The salutation the form's Load (ContractForm.StartupSplashAndTitleBar) puts first; the form is not loaded here.
        If main.raanredebox.Items.Count = 0 Then main.raanredebox.Items.Add(StringDecoder.Decode("LŦɰͳ"))
        Click("ShowCustomerPanel")
        ' The same handler both starts a new record and saves it, so it is called again after the
        ' fields are filled.
        If Not main.IsRecording Then Click("OnSaveClick")
        main.rbox1.Text = name1
        main.rbox2.Text = name2
        ' Street defaults to an empty string, so text left from an earlier customer is always
        ' overwritten.
        main.rbox3.Text = street
        Click("OnSaveClick")
    End Sub

    <Fact>
    Public Sub The_customer_panel_opens_on_a_new_database_with_an_empty_form()
        ' Switches both the fixture and the form to a database with no customers.
        db.UseProgramDatabase("kundenleer")
        Use("kundenleer")
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        Click("ShowCustomerPanel")
        ' With no customer to show, the panel must start in recording mode on the first
        ' zuordnungsBox item.
        Assert.True(main.IsRecording)
        Assert.Equal(0, main.zuordnungsBox.SelectedIndex)
        Assert.Equal("11111111", main.KryptonLabel34.Text)
    End Sub

    ' K7: "Bundzettel-Etikett" for a new customer whose delivery address has "D" in the country line.
    <Fact>
    Public Sub A_bundle_label_is_queued_for_a_new_inland_customer()
        NewCustomer("Gärtnerei Blum", "Rosa Blum")
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        ' The delivery salutation box gets the same first item that NewCustomer adds to the
        ' billing box.
        If main.laanredeBox.Items.Count = 0 Then main.laanredeBox.Items.Add(StringDecoder.Decode("LŦɰͳ"))
        main.laanredeBox.SelectedIndex = 0
        ' "D" in the country line marks the delivery address as inland, which this label job
        ' requires.
        main.lbox4.Text = "D"
        ' UpdateCustomer asks a Yes/No question first, so it runs inside AnsweringYes.
        AnsweringYes(Sub() Click("UpdateCustomer"))
        ' The label row is looked up by the customer number the label shows; its vorname must be
        ' the second name line.
        Assert.Equal("Rosa Blum", CStr(Kunden("SELECT vorname FROM rechnung WHERE geschaeft = 'Bundzettel' AND Kunde = " & main.KryptonLabel34.Text)))
    End Sub

    ' The customer page's tabs keep a row as tall as their text above the page, also when their texts are empty.
    <Fact>
    Public Sub The_page_tabs_are_not_covered_by_the_page()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        ' The panel must really be shown and laid out, or the navigator's display rectangle is not
        ' computed.
        OnScreen(main.kundenpanel, Sub() Click("ShowCustomerPanel"))
        ' The page area must begin at least one line of text below the top, leaving room for the
        ' tab row.
        Assert.True(main.KryptonNavigator1.DisplayRectangle.Top >= main.KryptonNavigator1.Font.Height)
    End Sub

    <Fact>
    Public Sub A_new_customer_is_saved_and_shown()
        NewCustomer("Bäckerei Korn", "Anna Korn")
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        ' A successful save ends recording mode.
        Assert.False(main.IsRecording)
        Assert.Equal("Anna Korn", CStr(Kunden("SELECT NAME2 FROM KUNDEN WHERE name = 'Bäckerei Korn'")))
        Assert.Equal("Bäckerei Korn", main.rbox1.Text)
        ' The number label must show the nr the database gave the new row.
        Assert.Equal(main.KryptonLabel34.Text, CStr(Kunden("SELECT nr FROM KUNDEN WHERE name = 'Bäckerei Korn'")))
    End Sub

    <Fact>
    Public Sub Customers_are_browsed_in_the_chosen_order()
        ' Two more customers give the list at least two rows, so first and last differ.
        NewCustomer("Zimmerei Holz", "")
        NewCustomer("Autohaus Blech", "")
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        ' The count is read after the inserts and compared with the position shown after browsing.
        Dim count = CLng(Kunden("SELECT COUNT(*) FROM KUNDEN"))
        Click("OnSortNameClick")
        Click("OnFirstClick")
        Assert.Equal(CStr(Kunden("SELECT TOP 1 name FROM KUNDEN ORDER BY name")), main.rbox1.Text)
        Click("OnLastClick")
        Assert.Equal(CStr(Kunden("SELECT TOP 1 name FROM KUNDEN ORDER BY name DESC")), main.rbox1.Text)
        ' On the last record, the button text must begin and end with the count, e.g. 5 customers
        ' give text that starts and ends with "5".
        Assert.StartsWith(count.ToString, main.KryptonButton16.Text)
        Assert.EndsWith(count.ToString, main.KryptonButton16.Text)
        Click("OnSortNumberClick")
        Click("OnLastClick")
        Assert.Equal(CStr(Kunden("SELECT TOP 1 name FROM KUNDEN ORDER BY nr DESC")), main.rbox1.Text)
        Click("OnPreviousClick")
        ' One step back from the last record of 5 gives position 4, so the last record sits at the
        ' count.
        Assert.Equal(count - 1, CLng(main.PositionId))
    End Sub

    <Fact>
    Public Sub The_search_dialog_finds_a_customer_by_part_of_his_name()
        NewCustomer("Schreinerei Span", "Paul Span")
        Dim search As New CustomerSearchForm
        ' A lower-case fragment that spans two words must still find the customer.
        search.KryptonTextBox1.Text = "einerei sp"
        search._searchPending = True
        ' The tick handler is non-public, so reflection calls it directly instead of waiting for
        ' the timer.
        GetType(CustomerSearchForm).GetMethod("Timer1_Tick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(search, New Object() {Nothing, EventArgs.Empty})
        ' The grid's empty new-entry row is not counted.
        Assert.Equal(1, search.ResultsGrid.Rows.Cast(Of System.Windows.Forms.DataGridViewRow).Count(Function(r) Not r.IsNewRow))
        Dim number = search.ResultsGrid.Rows(0).Cells(0).Value.ToString
        Assert.Equal(CStr(Kunden("SELECT nr FROM KUNDEN WHERE name = 'Schreinerei Span'")), number)
        ' The number from the grid is turned into the key ShowCustomerInvoices takes; the main
        ' form must then show that customer.
        FormDataLoader.ShowCustomerInvoices(FormDataLoader.FindNumberByKey(number))
        Assert.Equal("Schreinerei Span", Global.Invoicing.My.MyProject.Forms.ContractForm.rbox1.Text)
        search.Dispose()
    End Sub

    ' A customer made in the panel has no delivery address yet: his page steps through his own address (and goes on to his contracts).
    <Fact>
    Public Sub A_customer_without_delivery_address_opens_on_his_own_address()
        NewCustomer("Imkerei Wabe", "Eva Wabe")
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        main.rbox3.Text = "Bienenweg 2"
        ' Confirming saves the street before the customer is loaded again.
        Click("OnConfirmClick")
        FormDataLoader.ShowCustomerInvoices(FormDataLoader.FindNumberByKey(CStr(Kunden("SELECT nr FROM KUNDEN WHERE name = 'Imkerei Wabe'"))))
        ' Without a delivery address, the current record must carry the customer's own street and
        ' name.
        Assert.Equal("Bienenweg 2", main.CurrentRecord.Street)
        Assert.Equal("Imkerei Wabe", main.CurrentRecord.CustomerName)
    End Sub

    <Fact>
    Public Sub Edited_master_data_are_saved()
        NewCustomer("Gärtnerei Grün", "")
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        main.rbox3.Text = "Gartenweg 7"
        main.bbox3.Text = "Sparkasse"
        ' Confirming must save edits to the address and to the bank details.
        Click("OnConfirmClick")
        Assert.Equal("Gartenweg 7", CStr(Kunden("SELECT strasse FROM KUNDEN WHERE name = 'Gärtnerei Grün'")))
        Assert.Equal("Sparkasse", CStr(Kunden("SELECT bank FROM KUNDEN WHERE name = 'Gärtnerei Grün'")))
    End Sub
End Class
