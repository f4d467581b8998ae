Imports System.Data.SqlClient

Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs only when FormDataLoader.IsFeatureBitSet(BatchId, 2) is true and the double-click lands
    ''' below the column headers of a non-empty grid. Cell 6 of the current row holds an AutoNr.
    ''' When that AutoNr is above zero, the handler looks up the entry's rnummer and may save the
    ''' invoice record first. It then switches from the invoicing panel to the customer panel, shows
    ''' that customer's invoices and selects the matching contract rows.
    ''' </summary>
    Private Sub SelectOrderRowOnGridClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles fakrgautoposgrid.MouseDoubleClick
        If FormDataLoader.IsFeatureBitSet(BatchId, 2) Then
            Dim SqlCon3 As SqlConnection
            Dim bname As SqlConnectionStringBuilder
            ' Comparing e.Y with ColumnHeadersHeight ignores double-clicks on the header row.
            If e.Y > fakrgautoposgrid.ColumnHeadersHeight And fakrgautoposgrid.RowCount > 0 Then
                ' Set before any query runs, so from now on the remark, footer, bank and discount
                ' boxes reveal the save button when their text changes, even if a lookup below
                ' fails.
                AutoRefresh = True
                Try
                    Dim autonr As Long
                    SqlCon3 = New SqlConnection
                    bname = New SqlConnectionStringBuilder
                    bname.DataSource = ServerName
                    bname.InitialCatalog = DatabaseName
                    bname.IntegratedSecurity = False
                    bname.UserID = UserName
                    bname.Password = Password
                    SqlCon3.ConnectionString = bname.ConnectionString
                    SqlCon3.Open()
                    ' A blank cell gives 0, which skips every lookup, so only the connection is
                    ' opened and closed. Text that is not numeric makes CLng throw, and the
                    ' exception goes to ReportError.
                    If fakrgautoposgrid.Rows(fakrgautoposgrid.CurrentRow.Index).Cells(6).Value.ToString = "" Then
                        autonr = 0
                    Else
                        autonr = CLng(fakrgautoposgrid.Rows(fakrgautoposgrid.CurrentRow.Index).Cells(6).Value.ToString)
                    End If
                    If autonr > 0 Then
                        Dim cmid3 As New SqlCommand("SELECT rnummer FROM ZRAEntry WHERE AutoNr=" & autonr, SqlCon3)
                        ' tmid receives the entry's rnummer, or Nothing when no ZRAEntry row has
                        ' this AutoNr. It is then reused as the key for the kdNr lookup and for
                        ' FindNumberByKey.
                        Dim tmid As String = cmid3.ExecuteScalar
                        Dim cmid4 As New SqlCommand("SELECT kdNr FROM ZRAEntry WHERE rnummer='" & BatchId & "' AND AutoNr=@AutoNr", SqlCon3)
                        ' If substitutes an empty string for Nothing, so the parameter is always
                        ' given a value.
                        cmid4.Parameters.AddWithValue("@AutoNr", If(tmid, ""))
                        ' When kdNr is 0 for this batch and key, HasPendingChanges is cleared
                        ' before SaveInvoiceRecord is called.
                        If cmid4.ExecuteScalar = 0 Then
                            HasPendingChanges = False
                            FormDataLoader.SaveInvoiceRecord()
                        End If
                        verlagspanel.ValuesSecondary.Heading = ""
                        kundenpanel.ValuesPrimary.Heading = ""
                        FormDataLoader.LoadFormLists()
                        fakturierpanel.Visible = False
                        ' The customer is found by FindNumberByKey from the rnummer held in tmid.
                        FormDataLoader.ShowCustomerInvoices(FormDataLoader.FindNumberByKey(tmid))
                        kundenpanel.Visible = True
                        If kdvertraegepage.Visible Then KryptonNavigator1.SelectedPage = kdvertraegepage
                        ' Every contract row whose cell 2 equals the clicked AutoNr is selected;
                        ' rows that do not match are not deselected here.
                        For Each drowr As DataGridViewRow In vertragsgrid.Rows
                            If CLng(drowr.Cells(2).Value) = autonr Then drowr.Selected = True
                        Next
                        ' DoEvents lets the queued paint and selection messages run, so the
                        ' switched panels appear before the handler returns.
                        Application.DoEvents()
                    End If
                    SqlCon3.Close()
                Catch ex As Exception
                    FormDataLoader.ReportError(ex)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' The nine position boxes autofakpostb1 to autofakpostb9 reveal the save button only while
    ''' IsReady is True. Text written into them while IsReady is False does not count as an edit.
    ''' </summary>
    Private Sub ShowAutoSaveButtonFkgA(sender As Object, e As EventArgs) Handles autofakpostb8.TextChanged
        If IsReady Then autofakspeichernbutton.Visible = True
    End Sub

    Private Sub ShowAutoSaveButtonFkgB(sender As Object, e As EventArgs) Handles autofakpostb9.TextChanged
        If IsReady Then autofakspeichernbutton.Visible = True
    End Sub

    Private Sub ShowAutoSaveButtonFkgC(sender As Object, e As EventArgs) Handles autofakpostb1.TextChanged
        If IsReady Then autofakspeichernbutton.Visible = True
    End Sub

    Private Sub ShowAutoSaveButtonFkgD(sender As Object, e As EventArgs) Handles autofakpostb2.TextChanged
        If IsReady Then autofakspeichernbutton.Visible = True
    End Sub

    Private Sub ShowAutoSaveButtonFkgE(sender As Object, e As EventArgs) Handles autofakpostb3.TextChanged
        If IsReady Then autofakspeichernbutton.Visible = True
    End Sub

    Private Sub ShowAutoSaveButtonFkgF(sender As Object, e As EventArgs) Handles autofakpostb4.TextChanged
        If IsReady Then autofakspeichernbutton.Visible = True
    End Sub

    Private Sub ShowAutoSaveButtonFkgG(sender As Object, e As EventArgs) Handles autofakpostb5.TextChanged
        If IsReady Then autofakspeichernbutton.Visible = True
    End Sub

    Private Sub ShowAutoSaveButtonFkgH(sender As Object, e As EventArgs) Handles autofakpostb6.TextChanged
        If IsReady Then autofakspeichernbutton.Visible = True
    End Sub

    Private Sub ShowAutoSaveButtonFkgI(sender As Object, e As EventArgs) Handles autofakpostb7.TextChanged
        If IsReady Then autofakspeichernbutton.Visible = True
    End Sub

    ''' <summary>
    ''' The remark, footer, bank and discount boxes are gated by AutoRefresh instead of IsReady.
    ''' AutoRefresh becomes True once SelectOrderRowOnGridClick passes its checks.
    ''' </summary>
    Private Sub ShowAutoSaveButtonFkfA(sender As Object, e As EventArgs) Handles autofakbembox.TextChanged
        If AutoRefresh Then autofakspeichernbutton.Visible = True
    End Sub

    Private Sub ShowAutoSaveButtonFkfB(sender As Object, e As EventArgs) Handles autofakfussbox.TextChanged
        If AutoRefresh Then autofakspeichernbutton.Visible = True
    End Sub

    Private Sub ShowAutoSaveButtonFkfC(sender As Object, e As EventArgs) Handles AccountNumberBox.TextChanged
        If AutoRefresh Then autofakspeichernbutton.Visible = True
    End Sub

    Private Sub ShowAutoSaveButtonFkfD(sender As Object, e As EventArgs) Handles BankCodeBox.TextChanged
        If AutoRefresh Then autofakspeichernbutton.Visible = True
    End Sub

    Private Sub ShowAutoSaveButtonFkfE(sender As Object, e As EventArgs) Handles autofakbanktb.TextChanged
        If AutoRefresh Then autofakspeichernbutton.Visible = True
    End Sub

    Private Sub ShowAutoSaveButtonFkfF(sender As Object, e As EventArgs) Handles autofakinhabertb.TextChanged
        If AutoRefresh Then autofakspeichernbutton.Visible = True
    End Sub

    Private Sub ShowAutoSaveButtonFkfG(sender As Object, e As EventArgs) Handles autofakskontoprozenttb.TextChanged
        If AutoRefresh Then autofakspeichernbutton.Visible = True
    End Sub

    Private Sub ShowAutoSaveButtonFkfH(sender As Object, e As EventArgs) Handles autofakskontotagetb.TextChanged
        If AutoRefresh Then autofakspeichernbutton.Visible = True
    End Sub

    ''' <summary>
    ''' Refills the article combo with the Artikel values of the chosen group's Positionen rows, in
    ''' PosNr order, and preselects the first.
    ''' </summary>
    Private Sub LoadPositionArticles(sender As Object, e As EventArgs) Handles autofakposgruppecombo.SelectedIndexChanged
        Try
            Dim SqlCon3 As New SqlConnection
            Dim bname As New SqlConnectionStringBuilder
            bname.DataSource = ServerName
            bname.InitialCatalog = DatabaseName
            bname.IntegratedSecurity = False
            bname.UserID = UserName
            bname.Password = Password
            SqlCon3.ConnectionString = bname.ConnectionString
            SqlCon3.Open()
            Dim cmid4 As New SqlCommand("SELECT * FROM Positionen WHERE Gruppe=@Gruppe ORDER BY PosNr", SqlCon3)
            ' CStr of a missing selection is Nothing, which If turns into an empty string.
            cmid4.Parameters.AddWithValue("@Gruppe", If(CStr(autofakposgruppecombo.SelectedItem), ""))
            Dim reder2 As SqlDataReader = cmid4.ExecuteReader
            ' Cleared first, so articles from the previously chosen group do not remain.
            autofakposartikelcombo.Items.Clear()
            While reder2.Read
                autofakposartikelcombo.Items.Add(reder2("Artikel"))
            End While
            reder2.Close()
            ' When the group has no articles, setting index 0 throws ArgumentOutOfRangeException,
            ' which goes to ReportError.
            autofakposartikelcombo.SelectedIndex = 0
            SqlCon3.Close()
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the invoice selected in fakrgautogrid back in four stages: the ZRAEntry header, the
    ''' merge and delete of entries whose Zeitraum1 no longer appears among the position rows,
    ''' updates of existing ZRARecord positions, and inserts of new ones. A positive first cell is
    ''' an existing AutoNr, a negative one marks a new row, and 0 is written by neither pass.
    ''' </summary>
    Private Sub SaveInvoiceToDatabase(sender As Object, e As EventArgs) Handles autofakspeichernbutton.Click
        FormDataLoader.ResetSearchBox()
        Try
            Dim tmid, TueText As String
            ' Each name gets its own connection. SqlCon2 carries the statements issued while a
            ' reader is still open on SqlCon3, because a connection without multiple active result
            ' sets cannot run another command until its reader is closed.
            Dim SqlCon3, SqlCon2 As New SqlConnection
            Dim bname As New SqlConnectionStringBuilder
            Dim kdnr, ReNr As Long
            Dim blug As Boolean
            Dim zrastart As String
            TueText = ""
            zrastart = ""
            ' pcount is the RNummer used by every statement below and to reselect the row after
            ' the reload.
            Dim pcount As Long = CLng(fakrgautogrid.SelectedCells(0).Value)
            bname.DataSource = ServerName
            bname.InitialCatalog = DatabaseName
            bname.IntegratedSecurity = False
            bname.UserID = UserName
            bname.Password = Password
            SqlCon3.ConnectionString = bname.ConnectionString
            SqlCon3.Open()
            SqlCon2.ConnectionString = bname.ConnectionString
            SqlCon2.Open()
            Dim cmid As SqlCommand
            tmid = "UPDATE ZRAEntry SET"
            ' Substring(0, 10) keeps the first ten characters of the culture-formatted date and
            ' time. That is the date part for a format such as dd.MM.yyyy, and the Zeitraum
            ' pickers below are handled the same way.
            tmid = tmid & " Datum='" & autofakrgpicker1.Value.ToString.Substring(0, 10) & "'"
            cmid = New SqlCommand("SELECT kdNr FROM ZRAEntrybackup WHERE rnummer=@rnummer", SqlCon3)
            ' The rnummer is the eight characters starting at index 15 of the label, so the label
            ' needs at least 23 characters or Substring throws.
            cmid.Parameters.AddWithValue("@rnummer", AutoInvoicingCustomerNumberLabel.Text.Substring(15, 8))
            ' No matching backup row gives Nothing, which converts to 0, so kdNr is then written
            ' as 0.
            kdnr = cmid.ExecuteScalar
            tmid = tmid & ", kdNr=" & CStr(kdnr)
            tmid = tmid & ", Jahr=" & autofakrgpicker1.Value.Year.ToString
            tmid = tmid & ", Monat=" & autofakrgpicker1.Value.Month.ToString
            ' With direct debit chosen, Lastschriftname follows DirectDebitCheckBox and the four
            ' bank fields come from parameters. Otherwise both columns become 'Rechnung' and the
            ' bank fields are emptied.
            If autofaklsradio.Checked Then
                tmid &= ", Lastschrift='Lastschrift'"
                If DirectDebitCheckBox.Checked Then
                    tmid &= ", Lastschriftname='Lastschrift'"
                Else
                    tmid &= ", Lastschriftname='Rechnung'"
                End If
                tmid = tmid & ", Kontonummer=@Kontonummer"
                tmid = tmid & ", Blz=@Blz"
                tmid = tmid & ", Bankname=@Bankname"
                tmid = tmid & ", Inhabername=@Inhabername"
            Else
                tmid &= ", Lastschrift='Rechnung'"
                tmid &= ", Lastschriftname='Rechnung'"
                tmid &= ", Kontonummer=''"
                tmid &= ", Blz=''"
                tmid &= ", Bankname=''"
                tmid &= ", Inhabername=''"
            End If

            tmid = tmid & ", Zeitraum2='" & autofakrgpicker2.Value.ToString.Substring(0, 10) & "'"
            tmid = tmid & ", Zeitraum3='" & autofakrgpicker3.Value.ToString.Substring(0, 10) & "'"
            tmid = tmid & ", Zeitraum4='" & autofakrgpicker4.Value.ToString.Substring(0, 10) & "'"
            tmid = tmid & ", Zeitraum5='" & autofakrgpicker5.Value.ToString.Substring(0, 10) & "'"

            tmid = tmid & ", Bemerkung=@Bemerkung"

            If autofaknoskontoradio.Checked Then
                tmid &= ", skPerc='', skText=''"
            Else
                tmid = tmid & ", skPerc=@skPerc" & ", skText=@skText"
            End If
            tmid &= ", Ueberschrift="
            tmid = tmid & "@Ueberschrift"
            tmid = tmid & " WHERE RNummer=" & CStr(pcount)

            cmid = New SqlCommand(tmid, SqlCon3)
            cmid.Parameters.AddWithValue("@Kontonummer", AccountNumberBox.Text)
            cmid.Parameters.AddWithValue("@Blz", BankCodeBox.Text)
            cmid.Parameters.AddWithValue("@Bankname", autofakbanktb.Text)
            cmid.Parameters.AddWithValue("@Inhabername", autofakinhabertb.Text)
            cmid.Parameters.AddWithValue("@Bemerkung", autofakbembox.Text)
            ' This test must match the one that chose between literals and placeholders for skPerc
            ' and skText. If the two differed, the statement would reference a parameter that was
            ' never supplied.
            If Not autofaknoskontoradio.Checked Then
                cmid.Parameters.AddWithValue("@skPerc", FormDataLoader.ReplaceDashesWithSlash(autofakskontoprozenttb.Text))
                cmid.Parameters.AddWithValue("@skText", autofakskontotagetb.Text)
            End If
            cmid.Parameters.AddWithValue("@Ueberschrift", autofakfussbox.Text)
            tmid = cmid.ExecuteNonQuery

            cmid = New SqlCommand("SELECT Zeitraum1,Zeitraum2,zrastart FROM ZRAEntry WHERE RNummer=" & pcount, SqlCon3)
            Dim reder3 As SqlDataReader = cmid.ExecuteReader
            While reder3.Read
                blug = False
                ' blug becomes True when any position row's first cell equals this entry's
                ' Zeitraum1; only entries with no such row are merged and deleted.
                For Each dafff As DataGridViewRow In fakrgautoposgrid.Rows
                    If CLng(dafff.Cells(0).Value) = reder3("Zeitraum1") Then blug = True
                Next
                If blug = False Then
                    ' ct runs from 1 to 12 and is padded to two digits, so ct = 3 gives Monat
                    ' '03'. Each pass appends that month's Zeitraum Ueberschrift and Pos to every
                    ' ZRAEntry with Rnummer below Zeitraum1. After the loop, all twelve months'
                    ' texts have been appended in order and Monat is '12'.
                    Dim ct As Long = 1
                    Do
                        zrastart = CStr(ct)
                        If ct < 10 Then zrastart = "0" & zrastart
                        ' Runs on SqlCon2 because reder3 still holds SqlCon3.
                        cmid = New SqlCommand("UPDATE ZRAEntry SET Ueberschrift=Ueberschrift+(SELECT Ueberschrift FROM Zeitraum WHERE Monat ='" & zrastart _
                                            & "'), Pos=Pos+(SELECT Pos FROM Zeitraum WHERE Monat ='" & zrastart _
                                            & "'), Monat='" & zrastart _
                                            & "' WHERE Rnummer<" & reder3("Zeitraum1").ToString, SqlCon2)
                        tmid = cmid.ExecuteNonQuery
                        ct += 1
                    Loop While ct <= 12
                    ' The entry itself is removed only after all twelve merges.
                    cmid = New SqlCommand("DELETE FROM ZRAEntry WHERE Rnummer=" & reder3("Zeitraum1").ToString, SqlCon2)
                    tmid = cmid.ExecuteNonQuery
                End If
            End While

            reder3.Close()
            ' First pass: rows with a positive first cell already exist in ZRARecord under that
            ' AutoNr and are updated in place.
            For Each draw As DataGridViewRow In fakrgautoposgrid.Rows
                Dim zertest As Long
                zertest = draw.Cells(0).Value
                If zertest > 0 Then
                    ' Konto is the kdNummer of the KdZERecord whose ZeNummer equals the article in
                    ' cell 2; no match gives Nothing, which becomes 0.
                    cmid = New SqlCommand("SELECT kdNummer FROM KdZERecord WHERE ZeNummer=@ZeNummer", SqlCon3)
                    cmid.Parameters.AddWithValue("@ZeNummer", draw.Cells(2).Value)
                    ReNr = cmid.ExecuteScalar
                    tmid = "UPDATE ZRARecord SET"
                    tmid = tmid & " kdNr=" & kdnr.ToString
                    tmid = tmid & ", Konto=" & ReNr.ToString
                    tmid = tmid & ", Menge=@Menge"
                    tmid = tmid & ", Artikel=@Artikel"
                    tmid = tmid & ", Preis=@Preis"
                    tmid = tmid & ", Position=@Position"
                    tmid = tmid & ", Vapos=@Vapos"
                    tmid = tmid & ", Vape=@Vape"
                    tmid = tmid & ", Mwst=@Mwst"
                    tmid = tmid & ", Umat=@Umat"
                    tmid = tmid & ", ErledGr=@ErledGr"
                    tmid = tmid & " WHERE AutoNr=" & zertest.ToString
                    cmid = New SqlCommand(tmid, SqlCon3)
                    ' Grid columns map as follows: 1 Menge, 2 Artikel, 3 Preis, 7 Position, 8
                    ' Vape, 9 Mwst, 10 Umat, 11 ErledGr and 12 Vapos. A cell holding Nothing makes
                    ' ToString throw and stops the save at this row, after earlier rows have
                    ' already been written.
                    cmid.Parameters.AddWithValue("@Menge", FormDataLoader.ReplaceDashesWithSlash(draw.Cells(1).Value.ToString))
                    cmid.Parameters.AddWithValue("@Artikel", draw.Cells(2).Value.ToString)
                    cmid.Parameters.AddWithValue("@Preis", draw.Cells(3).Value.ToString)
                    cmid.Parameters.AddWithValue("@Position", draw.Cells(7).Value.ToString)
                    cmid.Parameters.AddWithValue("@Vapos", FormDataLoader.ReplaceDashesWithSlash(draw.Cells(12).Value.ToString))
                    cmid.Parameters.AddWithValue("@Vape", FormDataLoader.ReplaceDashesWithSlash(draw.Cells(8).Value.ToString))
                    cmid.Parameters.AddWithValue("@Mwst", FormDataLoader.ReplaceDashesWithSlash(draw.Cells(9).Value.ToString))
                    cmid.Parameters.AddWithValue("@Umat", FormDataLoader.ReplaceDashesWithSlash(draw.Cells(10).Value.ToString))
                    cmid.Parameters.AddWithValue("@ErledGr", FormDataLoader.ReplaceDashesWithSlash(draw.Cells(11).Value.ToString))
                    tmid = cmid.ExecuteNonQuery
                End If
            Next

            ' Second pass: rows with a negative first cell are inserted with Pos set to pcount,
            ' which ties them to this invoice. The column mapping is the same as in the update
            ' pass.
            For Each draw As DataGridViewRow In fakrgautoposgrid.Rows
                Dim zertest As Long
                zertest = draw.Cells(0).Value
                If zertest < 0 Then
                    cmid = New SqlCommand("SELECT kdNummer FROM KdZERecord WHERE ZeNummer=@ZeNummer", SqlCon3)
                    cmid.Parameters.AddWithValue("@ZeNummer", draw.Cells(2).Value)
                    ReNr = cmid.ExecuteScalar
                    tmid = "INSERT INTO ZRARecord ( kdNr, Konto, Menge, Artikel, Preis, Position, Vapos, Vape, Mwst, Umat, ErledGr, Pos) VALUES("
                    tmid &= kdnr.ToString
                    tmid = tmid & "," & ReNr.ToString
                    tmid = tmid & ",@Menge"
                    tmid = tmid & ",@Artikel"
                    tmid = tmid & ",@Preis"
                    tmid = tmid & ",@Position"
                    tmid = tmid & ",@Vapos"
                    tmid = tmid & ",@Vape"
                    tmid = tmid & ",@Mwst"
                    tmid = tmid & ",@Umat"
                    tmid = tmid & ",@ErledGr"
                    tmid = tmid & "," & pcount.ToString & ")"
                    cmid = New SqlCommand(tmid, SqlCon3)
                    cmid.Parameters.AddWithValue("@Menge", FormDataLoader.ReplaceDashesWithSlash(draw.Cells(1).Value.ToString))
                    cmid.Parameters.AddWithValue("@Artikel", draw.Cells(2).Value.ToString)
                    cmid.Parameters.AddWithValue("@Preis", draw.Cells(3).Value.ToString)
                    cmid.Parameters.AddWithValue("@Position", draw.Cells(7).Value.ToString)
                    cmid.Parameters.AddWithValue("@Vapos", FormDataLoader.ReplaceDashesWithSlash(draw.Cells(12).Value.ToString))
                    cmid.Parameters.AddWithValue("@Vape", FormDataLoader.ReplaceDashesWithSlash(draw.Cells(8).Value.ToString))
                    cmid.Parameters.AddWithValue("@Mwst", FormDataLoader.ReplaceDashesWithSlash(draw.Cells(9).Value.ToString))
                    cmid.Parameters.AddWithValue("@Umat", FormDataLoader.ReplaceDashesWithSlash(draw.Cells(10).Value.ToString))
                    cmid.Parameters.AddWithValue("@ErledGr", FormDataLoader.ReplaceDashesWithSlash(draw.Cells(11).Value.ToString))
                    tmid = cmid.ExecuteNonQuery
                End If
            Next
            SqlCon3.Close()
            FormDataLoader.LoadInvoiceGrid()
            ' The reload replaces the rows, so the saved invoice is found again by comparing the
            ' first cell with pcount, and every other row is deselected.
            For Each draw As DataGridViewRow In fakrgautogrid.Rows
                If CLng(draw.Cells(0).Value) = pcount Then
                    draw.Selected = True
                Else
                    draw.Selected = False
                End If
            Next
            ' Hidden once everything is written; a later text change in a watched box reveals it
            ' again.
            autofakspeichernbutton.Visible = False
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Show opens the lookup without blocking, so disabling this form keeps input on the lookup
    ''' form.
    ''' </summary>
    Private Sub OpenSearchForm2(sender As Object, e As EventArgs) Handles KryptonButton78.Click
        Me.Enabled = False
        CustomerLookupForm.Show()
        FormDataLoader.ResetSearchBox()
    End Sub

End Class
