Imports ComponentFactory.Krypton.Toolkit
Imports Invoicing.FormDataLoader
Imports System.Data.SqlClient

Partial Public Class ContractForm
    Inherits Form

    ''' <summary>
    ''' Handles ListDeleteButton: clears the search box, asks for confirmation, deletes the stored
    ''' custom query whose name is the combo's selected item, then reloads the combo from
    ''' BDefAbfragen. Any exception from the connection, the delete or the reload goes to
    ''' ReportError, and the combo is left as it was at that point.
    ''' </summary>
    Private Sub ReloadComboFromDatabase(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListDeleteButton.Click
        Call ResetSearchBox()
        Dim löschnachfrage As Boolean
        ' Only an explicit Yes sets the flag; No or closing the box leaves it False, and nothing
        ' is deleted or reloaded.
        löschnachfrage = KryptonMessageBox.Show("ACHTUNG!" & vbNewLine & vbNewLine & "Möchten Sie die Benutzerdefinierte Abfrage wirklich löschen?" & vbNewLine & vbNewLine & "Daten können nicht wiederhergestellt werden!", "Benutzerdefinierte Abfrage löschen", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes
        If löschnachfrage = True Then
            Try
                Dim verbindung As New SqlConnection
                Dim verbsb As New SqlConnectionStringBuilder
                Dim ergebnis As String
                ergebnis = ""

                ' SQL authentication with the form-level ServerName, DatabaseName, UserName and
                ' Password, the same connection setup that BuildAndRunInvoiceQuery uses.
                verbsb.DataSource = ServerName
                verbsb.InitialCatalog = DatabaseName
                verbsb.IntegratedSecurity = False
                verbsb.UserID = UserName
                verbsb.Password = Password
                verbindung.ConnectionString = verbsb.ConnectionString
                verbindung.Open()
                Dim cmd As New SqlCommand("DELETE FROM BDefAbfragen WHERE BDefAbfNam = @name;", verbindung)
                ' With no selection SelectedItem is Nothing, so If() passes an empty string
                ' instead of a null parameter; the DELETE then only matches rows whose name is
                ' empty.
                cmd.Parameters.AddWithValue("@name", If(ListSelectionCombo.SelectedItem, ""))
                ergebnis = cmd.ExecuteNonQuery.ToString

                ' The list is rebuilt from scratch with a blank first entry, so index 0 always
                ' exists for the SelectedIndex assignment below and the combo ends with no query
                ' chosen.
                ListSelectionCombo.Items.Clear()
                ListSelectionCombo.Items.Add("")

                Dim defabfread As SqlDataReader
                cmd = New SqlCommand("SELECT BDefAbfNam FROM BDefAbfragen;", verbindung)
                defabfread = cmd.ExecuteReader
                ' Names are added in the order the server returns them, since the SELECT has no
                ' ORDER BY.
                While defabfread.Read
                    ListSelectionCombo.Items.Add(defabfread("BDefAbfNam"))
                End While
                ' The reader is closed before the connection; a second command on this connection
                ' could not run while it is open.
                defabfread.Close()
                ListSelectionCombo.SelectedIndex = 0
                verbindung.Close()

            Catch ex As Exception
                Call ReportError(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Fires when the article "does not exist" radio changes. "Does not exist" and "or" are not
    ''' kept together: if the user picks "does not exist" while "or" is set, the combination
    ''' switches to "and".
    ''' </summary>
    Private Sub OnExistsOrCheckedSetUndRadio(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bdrlaexistiertnichtradio.CheckedChanged
        If bdrlaexistiertnichtradio.Checked = True And bdrlaoderradio.Checked = True Then
            bdrlaundradio.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' The counterpart of the handler above: picking "or" while "does not exist" is set switches
    ''' the mode back to "exists". Whichever radio changed last wins.
    ''' </summary>
    Private Sub OnExistsOrCheckedSetExistsRadio(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bdrlaoderradio.CheckedChanged
        If bdrlaexistiertnichtradio.Checked = True And bdrlaoderradio.Checked = True Then
            bdrlaexistiertradio.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Same rule as the article radios, applied to the article-group filter: picking "does not
    ''' exist" while "or" is set forces "and".
    ''' </summary>
    Private Sub OnGroupExistsOrCheckedSetUndRadio(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bdrlgexistiertnichtradio.CheckedChanged
        If bdrlgexistiertnichtradio.Checked = True And bdrlgoderradio.Checked = True Then
            bdrlgundradio.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Picking "or" for the group filter while "does not exist" is set forces "exists". The group
    ''' "does not exist" branch below therefore never sees "or".
    ''' </summary>
    Private Sub OnGroupExistsOrCheckedSetExistsRadio(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bdrlgoderradio.CheckedChanged
        If bdrlgexistiertnichtradio.Checked = True And bdrlgoderradio.Checked = True Then
            bdrlgexistiertradio.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Builds a filter string from the tri-state checkboxes and reads invoices on verbindung1. Each
    ''' row is then screened by comparing its amount with CalculateBalance and by the article and
    ''' article-group existence checks. Invoice numbers that pass are inserted into Zwischeninfos
    ''' under BatchId. Finally the batch table decides between a "no data" message and the print
    ''' form.
    ''' </summary>
    Private Sub BuildAndRunInvoiceQuery(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton10.Click
        Call ResetSearchBox()
        Try
            ' Two connections are needed because the reader on verbindung1 stays open for the
            ' whole loop. SqlClient lets only one open reader per connection unless MARS is
            ' enabled, so per-row lookups and inserts go through verbindung2.
            Dim verbindung1 As New SqlConnection
            Dim verbindung2 As New SqlConnection
            Dim verbsb As New SqlConnectionStringBuilder
            Dim ergebnis As String
            ergebnis = ""

            verbsb.DataSource = ServerName
            verbsb.InitialCatalog = DatabaseName
            verbsb.IntegratedSecurity = False
            verbsb.UserID = UserName
            verbsb.Password = Password
            verbindung1.ConnectionString = verbsb.ConnectionString
            verbindung1.Open()
            verbindung2.ConnectionString = verbsb.ConnectionString
            verbindung2.Open()

            ' The per-batch table name is formed by appending BatchId. If the DROP fails, for
            ' example because the table is absent, the SqlException skips everything else and
            ' lands in ReportError.
            Dim cmd As New SqlCommand("DROP TABLE ZwischeninfosForm" & BatchId, verbindung1)
            ergebnis = cmd.ExecuteNonQuery.ToString
            ' ergebnis is reused from here on to accumulate the filter clauses.
            ergebnis = ""

            ' The date text is the first 10 characters of DateTime.ToString, so its form depends
            ' on the current culture's short date pattern.
            If FromCheckBox.Checked = True Then
                ergebnis = ergebnis & "AND RDatum >= '" & bdrlvonpicker.Value.Date.ToString.Substring(0, 10) & "' "
            End If

            If ToCheckBox.Checked = True Then
                ergebnis = ergebnis & "AND RDatum <= '" & bdrlbispicker.Value.Date.ToString.Substring(0, 10) & "' "
            End If
            ' Tri-state convention used for every flag column through RGebucht: Checked keeps rows
            ' where the flag is 1 or 0 (that is, not NULL). Unchecked keeps only NULL rows.
            ' Indeterminate adds no clause at all.
            If ReversalCheckBox.CheckState = CheckState.Checked Then
                ergebnis = ergebnis & "AND (RStorno = 1 OR RStorno = 0) "
            End If
            If ReversalCheckBox.CheckState = CheckState.Unchecked Then
                ergebnis = ergebnis & "AND (RStorno IS NULL) "
            End If
            If SettledCheckBox.CheckState = CheckState.Checked Then
                ergebnis = ergebnis & "AND (RErledigt = 1 OR RErledigt = 0) "
            End If
            If SettledCheckBox.CheckState = CheckState.Unchecked Then
                ergebnis = ergebnis & "AND (RErledigt IS NULL) "
            End If
            If bdrllastschriftcb.CheckState = CheckState.Checked Then
                ergebnis = ergebnis & "AND (RLastschrift = 1 OR RLastschrift = 0) "
            End If
            If bdrllastschriftcb.CheckState = CheckState.Unchecked Then
                ergebnis = ergebnis & "AND (RLastschrift IS NULL) "
            End If
            If bdrlruecklastschriftcb.CheckState = CheckState.Checked Then
                ergebnis = ergebnis & "AND (RRuecklastschrift = 1 OR RRuecklastschrift = 0) "
            End If
            If bdrlruecklastschriftcb.CheckState = CheckState.Unchecked Then
                ergebnis = ergebnis & "AND (RRuecklastschrift IS NULL) "
            End If
            If UnpaidCheckBox.CheckState = CheckState.Checked Then
                ergebnis = ergebnis & "AND (RNichtBezahlt = 1 OR RNichtBezahlt = 0) "
            End If
            If UnpaidCheckBox.CheckState = CheckState.Unchecked Then
                ergebnis = ergebnis & "AND (RNichtBezahlt IS NULL) "
            End If
            If bdrlforderungsausfallcb.CheckState = CheckState.Checked Then
                ergebnis = ergebnis & "AND (RForderungsausfall = 1 OR RForderungsausfall = 0) "
            End If
            If bdrlforderungsausfallcb.CheckState = CheckState.Unchecked Then
                ergebnis = ergebnis & "AND (RForderungsausfall IS NULL) "
            End If
            If ReminderFeesCheckBox.CheckState = CheckState.Checked Then
                ergebnis = ergebnis & "AND (RMahngebuehren = 1 OR RMahngebuehren = 0) "
            End If
            If ReminderFeesCheckBox.CheckState = CheckState.Unchecked Then
                ergebnis = ergebnis & "AND (RMahngebuehren IS NULL) "
            End If
            If CashDiscountCheckBox.CheckState = CheckState.Checked Then
                ergebnis = ergebnis & "AND (RSkonto = 1 OR RSkonto = 0) "
            End If
            If CashDiscountCheckBox.CheckState = CheckState.Unchecked Then
                ergebnis = ergebnis & "AND (RSkonto IS NULL) "
            End If
            If bdrlvertragsrechnungcb.CheckState = CheckState.Checked Then
                ergebnis = ergebnis & "AND (RVertragsrechnung = 1 OR RVertragsrechnung = 0) "
            End If
            If bdrlvertragsrechnungcb.CheckState = CheckState.Unchecked Then
                ergebnis = ergebnis & "AND (RVertragsrechnung IS NULL) "
            End If
            If BookedCheckBox.CheckState = CheckState.Checked Then
                ergebnis = ergebnis & "AND (RGebucht = 1 OR RGebucht = 0) "
            End If
            If BookedCheckBox.CheckState = CheckState.Unchecked Then
                ergebnis = ergebnis & "AND (RGebucht IS NULL) "
            End If
            ' Dunning level is filtered only while its checkbox is on. Each checked level radio
            ' contributes one equality clause, and if none is checked nothing is added.
            If DunningLevelCheckBox.Checked = True Then
                If DunningLevel0Radio.Checked = True Then
                    ergebnis = ergebnis & "AND (RMahnstufe = 0) "
                End If
                If DunningLevel1Radio.Checked = True Then
                    ergebnis = ergebnis & "AND (RMahnstufe = 1) "
                End If
                If DunningLevel2Radio.Checked = True Then
                    ergebnis = ergebnis & "AND (RMahnstufe = 2) "
                End If
                If DunningLevel3Radio.Checked = True Then
                    ergebnis = ergebnis & "AND (RMahnstufe = 3) "
                End If
            End If

            If ergebnis.EndsWith("AND ") Then
                ergebnis = ""
            End If
            If ergebnis.EndsWith("OR ") Then
                ergebnis = ergebnis.Substring(0, ergebnis.Length - 4)
            End If

            cmd = New SqlCommand(ergebnis, verbindung1)
            Dim foundinformations As SqlDataReader
            Dim offrechnungsbetrag As Decimal
            Dim ausgabe As Decimal
            Dim addieren As Boolean
            ' The reader must expose RNummer and Rechnungsbetrag, both read for each row below.
            foundinformations = cmd.ExecuteReader
            While foundinformations.Read
                ' Both amounts are rounded to two decimals before comparing, with Decimal
                ' Math.Round's to-even midpoint rule, so for example 12.345 becomes 12.34. This
                ' keeps sub-cent differences from splitting "fully paid" and "partial".
                offrechnungsbetrag = Math.Round(CalculateBalance(CLng(foundinformations("RNummer"))), 2)
                ausgabe = Math.Round(foundinformations("Rechnungsbetrag"), 2)
                addieren = True

                ' Partial payment uses the same tri-state idea. Checked keeps only 0 <
                ' Rechnungsbetrag < balance, Unchecked drops exactly those rows, and Indeterminate
                ' skips the test. Example: amount 40 against balance 100 is kept when Checked and
                ' dropped when Unchecked.
                If PartialPaymentCheckBox.CheckState = CheckState.Checked Then
                    If ausgabe <= 0 Or ausgabe >= offrechnungsbetrag Then
                        addieren = False
                    End If
                End If
                If PartialPaymentCheckBox.CheckState = CheckState.Unchecked Then
                    If ausgabe > 0 And ausgabe < offrechnungsbetrag Then
                        addieren = False
                    End If
                End If
                ' Fully paid: Checked requires the two rounded values to be equal and Unchecked
                ' requires them to differ. Example: 100.00 against 100.00 passes when Checked.
                ' Every test here can only clear addieren, so the filters combine as AND.
                If FullyPaidCheckBox.CheckState = CheckState.Checked Then
                    If ausgabe <> offrechnungsbetrag Then
                        addieren = False
                    End If
                End If
                If FullyPaidCheckBox.CheckState = CheckState.Unchecked Then
                    If ausgabe = offrechnungsbetrag Then
                        addieren = False
                    End If
                End If
                ' The article and group checks only run for rows that survived the amount tests,
                ' which saves one query per ticked grid row for every rejected invoice.
                If addieren = True Then
                    ' "Exists / and" mode: every grid row whose checkbox cell (index 1) is ticked
                    ' must be found on this invoice; cell 0 supplies the article value. With no
                    ' matching row ExecuteScalar returns Nothing, which VB compares equal to 0, so
                    ' a single miss rejects the invoice.
                    If bdrlartikelfiltercb.Checked = True And bdrlaexistiertradio.Checked = True And bdrlaundradio.Checked = True Then
                        For Each zeile As DataGridViewRow In bdrlagrid.Rows
                            If CBool(zeile.Cells(1).Value) Then
                                cmd = New SqlCommand("SELECT RArtikel FROM Rechnungsdaten WHERE RArtikel = @artikel AND RNummer = @nummer;", verbindung2)
                                cmd.Parameters.AddWithValue("@artikel", zeile.Cells(0).Value.ToString)
                                cmd.Parameters.AddWithValue("@nummer", foundinformations("RNummer"))
                                If cmd.ExecuteScalar = 0 Then
                                    addieren = False
                                End If
                            End If
                        Next
                    End If
                    ' "Exists / or" mode: the lookup results for all ticked rows are summed, and a
                    ' lookup that finds nothing adds Nothing, i.e. 0. If the total stays 0 the
                    ' invoice is rejected.
                    If bdrlartikelfiltercb.Checked = True And bdrlaexistiertradio.Checked = True And bdrlaoderradio.Checked = True Then
                        Dim anzahltreffer As Integer
                        anzahltreffer = 0
                        For Each zeile As DataGridViewRow In bdrlagrid.Rows
                            If CBool(zeile.Cells(1).Value) Then
                                cmd = New SqlCommand("SELECT RArtikel FROM Rechnungsdaten WHERE RArtikel = @artikel AND RNummer = @nummer;", verbindung2)
                                cmd.Parameters.AddWithValue("@artikel", zeile.Cells(0).Value.ToString)
                                cmd.Parameters.AddWithValue("@nummer", foundinformations("RNummer"))
                                anzahltreffer = anzahltreffer + cmd.ExecuteScalar
                            End If
                        Next
                        If anzahltreffer = 0 Then
                            addieren = False
                        End If
                    End If
                    ' "Does not exist" mode ignores the and/or radios, which the handlers above
                    ' keep off "or". Any non-zero lookup result among the ticked rows rejects the
                    ' invoice.
                    If bdrlartikelfiltercb.Checked = True And bdrlaexistiertnichtradio.Checked = True Then
                        Dim anzahltreffer As Integer
                        anzahltreffer = 0
                        For Each zeile As DataGridViewRow In bdrlagrid.Rows
                            If CBool(zeile.Cells(1).Value) Then
                                cmd = New SqlCommand("SELECT RArtikel FROM Rechnungsdaten WHERE RArtikel = @artikel AND RNummer = @nummer;", verbindung2)
                                cmd.Parameters.AddWithValue("@artikel", zeile.Cells(0).Value.ToString)
                                cmd.Parameters.AddWithValue("@nummer", foundinformations("RNummer"))
                                anzahltreffer = anzahltreffer + cmd.ExecuteScalar
                            End If
                        Next
                        If anzahltreffer > 0 Then
                            addieren = False
                        End If
                    End If
                    ' The article-group filter repeats the same three modes over ArticleGroupGrid
                    ' with the group radios; cell 0 of each ticked row is still matched against
                    ' RArtikel.
                    If bdrlartikelgruppenfiltercb.Checked = True And bdrlgexistiertradio.Checked = True And bdrlgundradio.Checked = True Then
                        For Each zeile As DataGridViewRow In ArticleGroupGrid.Rows
                            If CBool(zeile.Cells(1).Value) Then
                                cmd = New SqlCommand("SELECT RArtikel FROM Rechnungsdaten WHERE RArtikel = @artikel AND RNummer = @nummer;", verbindung2)
                                cmd.Parameters.AddWithValue("@artikel", zeile.Cells(0).Value.ToString)
                                cmd.Parameters.AddWithValue("@nummer", foundinformations("RNummer"))
                                If cmd.ExecuteScalar = 0 Then
                                    addieren = False
                                End If
                            End If
                        Next
                    End If
                    If bdrlartikelgruppenfiltercb.Checked = True And bdrlgexistiertradio.Checked = True And bdrlgoderradio.Checked = True Then
                        Dim anzahltreffer As Integer
                        anzahltreffer = 0
                        For Each zeile As DataGridViewRow In ArticleGroupGrid.Rows
                            If CBool(zeile.Cells(1).Value) Then
                                cmd = New SqlCommand("SELECT RArtikel FROM Rechnungsdaten WHERE RArtikel = @artikel AND RNummer = @nummer;", verbindung2)
                                cmd.Parameters.AddWithValue("@artikel", zeile.Cells(0).Value.ToString)
                                cmd.Parameters.AddWithValue("@nummer", foundinformations("RNummer"))
                                anzahltreffer = anzahltreffer + cmd.ExecuteScalar
                            End If
                        Next
                        If anzahltreffer = 0 Then
                            addieren = False
                        End If
                    End If
                    If bdrlartikelgruppenfiltercb.Checked = True And bdrlgexistiertnichtradio.Checked = True Then
                        Dim anzahltreffer As Integer
                        anzahltreffer = 0
                        For Each zeile As DataGridViewRow In ArticleGroupGrid.Rows
                            If CBool(zeile.Cells(1).Value) Then
                                cmd = New SqlCommand("SELECT RArtikel FROM Rechnungsdaten WHERE RArtikel = @artikel AND RNummer = @nummer;", verbindung2)
                                cmd.Parameters.AddWithValue("@artikel", zeile.Cells(0).Value.ToString)
                                cmd.Parameters.AddWithValue("@nummer", foundinformations("RNummer"))
                                anzahltreffer = anzahltreffer + cmd.ExecuteScalar
                            End If
                        Next
                        If anzahltreffer > 0 Then
                            addieren = False
                        End If
                    End If
                    ' The insert runs on verbindung2 because the reader still holds verbindung1.
                    ' RNummer is passed as a parameter, and BatchId is written into the SQL text
                    ' to tag the row with this batch.
                    If addieren = True Then
                        cmd = New SqlCommand("INSERT INTO Zwischeninfos (RNummer, FormNr) VALUES (@nummer, " & BatchId.ToString & ");", verbindung2)
                        cmd.Parameters.AddWithValue("@nummer", foundinformations("RNummer"))
                        ergebnis = cmd.ExecuteNonQuery.ToString
                    End If
                End If
            End While
            ' The reader has to be closed here so that verbindung1 can run the batch-table query
            ' next.
            foundinformations.Close()

            cmd = New SqlCommand("SELECT RNummer FROM ZwischeninfosForm" & BatchId.ToString, verbindung1)
            ' ExecuteScalar yields Nothing when the batch table has no rows, which compares equal
            ' to 0 and shows the message. Otherwise the print form is shown first and then told to
            ' print and close.
            If cmd.ExecuteScalar = 0 Then
                KryptonMessageBox.Show("Keine Daten gefunden!", "Daten", MessageBoxButtons.OK)
            Else
                InvoicePrintForm11.Show()
                InvoicePrintForm11.PrintAndClose()
            End If

            verbindung2.Close()
            verbindung1.Close()

        Catch ex As Exception
            Call ReportError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Runs each time focus leaves the list-name box; the typed text is replaced by the result of
    ''' RemoveAmpersands.
    ''' </summary>
    Private Sub FormatListNameText(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListNameTextBox.Leave
        ListNameTextBox.Text = RemoveAmpersands(ListNameTextBox.Text)
    End Sub

    ''' <summary>
    ''' The article and article-group filters are mutually exclusive. Checking one sets the other to
    ''' False, which raises that box's CheckedChanged and hides its panel through its own handler.
    ''' </summary>
    Private Sub ToggleArticlePanel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bdklartikelfiltercb.CheckedChanged
        If bdklartikelfiltercb.Checked = True Then
            bdklagroup.Visible = True
            bdklartikelgruppenfiltercb.Checked = False
        Else
            bdklagroup.Visible = False
        End If
    End Sub

    Private Sub ToggleArticleGroupPanel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bdklartikelgruppenfiltercb.CheckedChanged
        If bdklartikelgruppenfiltercb.Checked = True Then
            GeneralGroupBox.Visible = True
            bdklartikelfiltercb.Checked = False
        Else
            GeneralGroupBox.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The customer-group panel simply follows its checkbox and, unlike the two filters above, does
    ''' not clear any other filter.
    ''' </summary>
    Private Sub ToggleCustomerGroupPanel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bdklkundengruppenfiltercb.CheckedChanged
        If bdklkundengruppenfiltercb.Checked = True Then
            CustomerGroupBox.Visible = True
        Else
            CustomerGroupBox.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' This handler and the three after it show each date picker only while its checkbox is
    ''' checked, so a hidden picker means its date bound is off.
    ''' </summary>
    Private Sub ToggleGroupStartDatePicker(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupFromCheckBox.CheckedChanged
        If GroupFromCheckBox.Checked = True Then
            GroupFromPicker.Visible = True
        Else
            GroupFromPicker.Visible = False
        End If
    End Sub
    Private Sub ToggleGroupEndDatePicker(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupUntilCheckBox.CheckedChanged
        If GroupUntilCheckBox.Checked = True Then
            bdklgbispicker.Visible = True
        Else
            bdklgbispicker.Visible = False
        End If
    End Sub
    Private Sub ToggleArticleStartDatePicker(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AgencyFromCheckBox.CheckedChanged
        If AgencyFromCheckBox.Checked = True Then
            bdklavonpicker.Visible = True
        Else
            bdklavonpicker.Visible = False
        End If
    End Sub
    Private Sub ToggleArticleEndDatePicker(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AgencyUntilCheckBox.CheckedChanged
        If AgencyUntilCheckBox.Checked = True Then
            bdklabispicker.Visible = True
        Else
            bdklabispicker.Visible = False
        End If
    End Sub
End Class
