Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit

Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes a contract only by flagging it: the row stays in vertrag, gets geloescht='Ja' and
    ''' loses its edv_id. The contract id is the value of the first selected cell of vertragsgrid.
    ''' Checks run in a fixed order, each ending the handler with its own message: already flagged,
    ''' then a positive sicherungspruefung_id, then a non-null sicherung_id, then any zugewiesen =
    ''' "Ja". Only after all of them pass and the user answers Yes does anything get written.
    ''' </summary>
    Private Sub DeleteContract(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vloeschenbutton.Click
        FormDataLoader.ResetSearchBox()
        Try
            Dim loeschen As New SqlConnection
            Dim loeschenvbd As New SqlConnectionStringBuilder
            Dim loeschencmd As SqlCommand
            Dim loeschenreader As SqlDataReader
            Dim loeschenrgnr As Long
            Dim back As String
            Dim vsicon As Boolean = False
            Dim kann As Boolean = False
            ' Every handler in this class builds its own SQL-authentication connection from the
            ' form-level ServerName, DatabaseName, UserName and Password, instead of sharing one
            ' connection.
            loeschenvbd.DataSource = ServerName
            loeschenvbd.InitialCatalog = DatabaseName
            loeschenvbd.IntegratedSecurity = False
            loeschenvbd.UserID = UserName
            loeschenvbd.Password = Password
            loeschen.ConnectionString = loeschenvbd.ConnectionString
            loeschen.Open()
            loeschencmd = New SqlCommand("SELECT geloescht FROM vertrag WHERE vertrag_id=@id", loeschen)
            loeschencmd.Parameters.AddWithValue("@id", vertragsgrid.SelectedCells(0).Value)
            ' If no contract has this id, ExecuteScalar returns Nothing and ToString throws. The
            ' Catch below then hands the exception to ReportError, and no check or update runs.
            If loeschencmd.ExecuteScalar.ToString = "Ja" Then
                KryptonMessageBox.Show("Der Vertrag ist bereits gelöscht !", "Fehler", MessageBoxButtons.OK)
            Else
                loeschencmd = New SqlCommand("SELECT sicherungspruefung_id FROM vertrag WHERE vertrag_id=@id", loeschen)
                loeschencmd.Parameters.AddWithValue("@id", vertragsgrid.SelectedCells(0).Value)
                ' Any id above zero means the contract is part of a check. A value of zero lets
                ' the flow continue to the row checks.
                If loeschencmd.ExecuteScalar > 0 Then
                    KryptonMessageBox.Show("Der Vertrag ist in einer Sicherungsprüfung und kann nicht gelöscht werden !", "Fehler", MessageBoxButtons.OK)
                Else
                    ' Reads the whole contract row to collect two flags and a counter. vsicon is
                    ' set when sicherung_id is filled, kann when edv_id is filled, and
                    ' loeschenrgnr counts the "Ja" hits on zugewiesen.
                    loeschencmd = New SqlCommand("SELECT * FROM vertrag WHERE vertrag_id=@id", loeschen)
                    loeschencmd.Parameters.AddWithValue("@id", vertragsgrid.SelectedCells(0).Value)
                    loeschenreader = loeschencmd.ExecuteReader
                    While loeschenreader.Read
                        If loeschenreader("zugewiesen") = "Ja" Then loeschenrgnr += 1
                        If loeschenreader("zugewiesen") = "Ja" Then loeschenrgnr += 1
                        If loeschenreader("zugewiesen") = "Ja" Then loeschenrgnr += 1
                        If loeschenreader("zugewiesen") = "Ja" Then loeschenrgnr += 1
                        If loeschenreader("zugewiesen") = "Ja" Then loeschenrgnr += 1
                        If loeschenreader("zugewiesen") = "Ja" Then loeschenrgnr += 1
                        If loeschenreader("zugewiesen") = "Ja" Then loeschenrgnr += 1
                        If loeschenreader("zugewiesen") = "Ja" Then loeschenrgnr += 1
                        If loeschenreader("zugewiesen") = "Ja" Then loeschenrgnr += 1
                        If loeschenreader("zugewiesen") = "Ja" Then loeschenrgnr += 1
                        If loeschenreader("zugewiesen") = "Ja" Then loeschenrgnr += 1
                        If loeschenreader("zugewiesen") = "Ja" Then loeschenrgnr += 1
                        If Not IsDBNull(loeschenreader("sicherung_id")) Then vsicon = True
                        If Not IsDBNull(loeschenreader("edv_id")) Then kann = True
                    End While
                    ' The reader must be closed before further commands run on the same
                    ' connection, because SqlClient allows one open reader per connection unless
                    ' MARS is enabled.
                    loeschenreader.Close()
                    ' Only the first matching reason is reported: sicherung_id beats invoices, and
                    ' a positive loeschenrgnr beats the confirmation dialog.
                    If vsicon Then
                        KryptonMessageBox.Show("Der Vertrag ist gesichert und kann nicht gelöscht werden !", "Fehler", MessageBoxButtons.OK)
                    ElseIf loeschenrgnr > 0 Then
                        KryptonMessageBox.Show("Zum Vertrag gibt es schon Rechnungen, er kann nicht gelöscht werden !", "Fehler", MessageBoxButtons.OK)
                    ElseIf KryptonMessageBox.Show("Vertrag wirklich löschen?", "!", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                        ' When the contract holds an edv_id, anlagegegenstand rows are released
                        ' first. The key for that update comes from QueryLongByCode for the
                        ' selected contract, not from the edv_id column just read. The return
                        ' value in back is the affected row count and is not used.
                        If kann Then
                            loeschencmd = New SqlCommand("UPDATE anlagegegenstand SET edv_id=NULL WHERE edv_id=" & FormDataLoader.QueryLongByCode(vertragsgrid.SelectedCells(0).Value), loeschen)
                            back = loeschencmd.ExecuteNonQuery
                        End If
                        ' Setting geloescht to 'Ja' is what later excludes the contract from the
                        ' per-customer count in LoadContractDetails2, which only counts NULL or
                        ' '0'.
                        loeschencmd = New SqlCommand("UPDATE vertrag SET edv_id=NULL, geloescht='Ja' WHERE vertrag_id=@id", loeschen)
                        loeschencmd.Parameters.AddWithValue("@id", vertragsgrid.SelectedCells(0).Value)
                        back = loeschencmd.ExecuteNonQuery
                        ' Restores the button captions to their non-editing state, re-enables the
                        ' grid and reloads the contract rows, so the grid shows the new flag.
                        vneubutton.Text = StringDecoder.Decode("mŧɴ")
                        vaendernbutton.Text = "Ändern"
                        vertragsgrid.Enabled = True
                        FormDataLoader.LoadContractRows()
                    End If
                End If
            End If
            loeschen.Close()
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' When the field loses focus, its text is replaced by ExtractDigitsKey's result before
    ''' UpdateArticleTotals runs, so the totals are computed from the normalized text.
    ''' </summary>
    Private Sub FormatAmountLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AmountTextBox.Leave
        AmountTextBox.Text = FormDataLoader.ExtractDigitsKey(AmountTextBox.Text)
        FormDataLoader.UpdateArticleTotals()
    End Sub

    ''' <summary>
    ''' Same normalize-then-recalculate sequence as the amount box, applied to the second
    ''' calculation field.
    ''' </summary>
    Private Sub FormatTotalLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalcFieldBox4.Leave
        CalcFieldBox4.Text = FormDataLoader.ExtractDigitsKey(CalcFieldBox4.Text)
        FormDataLoader.UpdateArticleTotals()
    End Sub

    ''' <summary>
    ''' Looks up a long for the selected contract through QueryLongByNumber and marks every grid row
    ''' whose first cell equals it as selected. If no row matches, the selection is left as it was.
    ''' The button is only shown when cell 8 of the selection is true.
    ''' </summary>
    Private Sub SelectRowByNumber(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vertragnachfolgerbutton.Click
        FormDataLoader.ResetSearchBox()
        Dim selectedlive As Long = FormDataLoader.QueryLongByNumber(vertragsgrid.SelectedCells(0).Value)
        For Each zeilenobj As DataGridViewRow In vertragsgrid.Rows
            If zeilenobj.Cells(0).Value = selectedlive Then zeilenobj.Selected = True
        Next
    End Sub

    ''' <summary>
    ''' Same row search as SelectRowByNumber, but the target comes from QueryLongByCode. The button
    ''' is only shown when cell 7 of the selection is true.
    ''' </summary>
    Private Sub SelectRowByKey(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vertragvorgaengerbutton.Click
        FormDataLoader.ResetSearchBox()
        Dim selectedlive As Long = FormDataLoader.QueryLongByCode(vertragsgrid.SelectedCells(0).Value)
        For Each zeilenobj As DataGridViewRow In vertragsgrid.Rows
            If zeilenobj.Cells(0).Value = selectedlive Then zeilenobj.Selected = True
        Next
    End Sub

    Private Sub FormatAccountText(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vertragskontotb.Leave
        ' Uses the same FormatFixedLengthCode(…, 5, 2) formatting that LoadContractDetails2
        ' applies to the discount and shipping boxes.
        vertragskontotb.Text = FormDataLoader.FormatFixedLengthCode(vertragskontotb.Text, 5, 2)
    End Sub

    ''' <summary>
    ''' Ticking the box shows the account label and textbox, and clearing it hides them. The box is
    ''' also set from code in LoadContractDetails2, and this handler then runs whenever Checked
    ''' actually changes.
    ''' </summary>
    Private Sub AccountCheckChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vertragskontocb.CheckedChanged
        If vertragskontocb.Checked Then
            vertragskontolab.Visible = True
            vertragskontotb.Visible = True
            ' Only the literal text "SKR04" is replaced, using the first row of kostenstelle
            ' sorted descending. For values 100 and 250 the box would get 250. An empty table
            ' makes ExecuteScalar return Nothing, so ToString throws and the exception goes to
            ' ReportError.
            If vertragskontotb.Text = "SKR04" Then
                Try
                    Dim bspc As New SqlConnection
                    Dim bspvbd As New SqlConnectionStringBuilder
                    Dim bspcmd As SqlCommand
                    bspvbd.DataSource = ServerName
                    bspvbd.InitialCatalog = DatabaseName
                    bspvbd.IntegratedSecurity = False
                    bspvbd.UserID = UserName
                    bspvbd.Password = Password
                    bspc.ConnectionString = bspvbd.ConnectionString
                    bspc.Open()
                    bspcmd = New SqlCommand("SELECT kostenstelle FROM kostenstelle ORDER BY kostenstelle DESC", bspc)
                    vertragskontotb.Text = bspcmd.ExecuteScalar.ToString
                    bspc.Close()
                Catch ex As Exception
                    FormDataLoader.ReportError(ex)
                End Try
            End If
        Else
            vertragskontolab.Visible = False
            vertragskontotb.Visible = False
        End If
    End Sub

    Private Sub ContractListMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles vertragsrggrid.MouseDoubleClick
        ' The click must land below the column headers, the grid must have rows, and bit 15 of
        ' BatchId must be set. Because And does not short-circuit, IsFeatureBitSet is evaluated
        ' even when the other two conditions fail.
        If e.Y > vertragsrggrid.ColumnHeadersHeight And vertragsrggrid.RowCount > 0 And FormDataLoader.IsFeatureBitSet(BatchId, 15) Then
            If kundenpanel.ValuesPrimary.Heading.EndsWith("") Then
                ' Only a Yes answer hides kundenpanel and opens the invoice view for the first
                ' selected cell of the invoice grid.
                Dim result As DialogResult = KryptonMessageBox.Show("Zur Rechnung im Rechnungswesen wechseln?", "!", MessageBoxButtons.YesNo)
                If result = Windows.Forms.DialogResult.Yes Then
                    kundenpanel.Visible = False
                    EnableRibbon()
                    FormDataLoader.LoadInvoiceView(vertragsrggrid.SelectedCells(0).Value)
                End If
            Else
                ' This branch takes the same switch to the invoice view without asking.
                kundenpanel.Visible = False
                EnableRibbon()
                FormDataLoader.LoadInvoiceView(vertragsrggrid.SelectedCells(0).Value)
            End If
        End If
    End Sub

    Private Sub CloseCheckPanel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSpecHeaderGroup10.Click
        vertragspruefungspanel.Visible = False
        EnableRibbon()
    End Sub

    Private Sub CheckSelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vertragspruefungsgrid.SelectionChanged
        ' SelectedRows only counts fully selected rows. Selecting individual cells therefore
        ' leaves print, read and delete disabled.
        If vertragspruefungsgrid.SelectedRows.Count = 0 Then
            vpdruckenbutton.Enabled = False
            vpgelesenbutton.Enabled = False
            vploeschenbutton.Enabled = False
        Else
            vpdruckenbutton.Enabled = True
            vpgelesenbutton.Enabled = True
            vploeschenbutton.Enabled = True
        End If
    End Sub

    Private Sub MarkCheckedAsRead(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vpgelesenbutton.Click
        FormDataLoader.ResetSearchBox()
        Try
            Dim vgc As SqlCommand
            Dim vgvbd As New SqlConnectionStringBuilder
            Dim vguc As String
            Dim vgcn As New SqlConnection
            vgvbd.DataSource = ServerName
            vgvbd.InitialCatalog = DatabaseName
            vgvbd.IntegratedSecurity = False
            vgvbd.UserID = UserName
            vgvbd.Password = Password
            vgcn.ConnectionString = vgvbd.ConnectionString
            vgcn.Open()
            ' Each selected review row is updated with its own command, and the id from cell 0 is
            ' passed as a string parameter.
            For Each vgro As DataGridViewRow In vertragspruefungsgrid.SelectedRows
                vgc = New SqlCommand("UPDATE vertrag_pruefung SET gelesen='Ja' WHERE vertrag_pruefung_id=@id", vgcn)
                vgc.Parameters.AddWithValue("@id", vgro.Cells(0).Value.ToString)
                vguc = vgc.ExecuteNonQuery
            Next
            vgcn.Close()
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
        ' The counts refresh and the grid reload sit outside the Try, so they also run after a
        ' database error. Rows updated before that error stay updated.
        FormDataLoader.RefreshRibbonCounts()
        FormDataLoader.LoadReviewRows()
    End Sub

    Private Sub DeleteCheckedContracts(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vploeschenbutton.Click
        FormDataLoader.ResetSearchBox()
        If KryptonMessageBox.Show("Markierte Prüfmeldungen löschen?", "!", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            Try
                Dim vdc As SqlCommand
                Dim vdvbd As New SqlConnectionStringBuilder
                Dim vduc As String
                Dim vdcn As New SqlConnection
                vdvbd.DataSource = ServerName
                vdvbd.InitialCatalog = DatabaseName
                vdvbd.IntegratedSecurity = False
                vdvbd.UserID = UserName
                vdvbd.Password = Password
                vdcn.ConnectionString = vdvbd.ConnectionString
                vdcn.Open()
                ' Rows are deleted one command at a time without a transaction. If an error occurs
                ' partway through, the rows deleted before it stay deleted.
                For Each vdro As DataGridViewRow In vertragspruefungsgrid.SelectedRows
                    vdc = New SqlCommand("DELETE FROM vertrag_pruefung WHERE vertrag_pruefung_id=@id", vdcn)
                    vdc.Parameters.AddWithValue("@id", vdro.Cells(0).Value.ToString)
                    vduc = vdc.ExecuteNonQuery
                Next
                vdcn.Close()
            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            End Try
            FormDataLoader.RefreshRibbonCounts()
            FormDataLoader.LoadReviewRows()
            ' The log entry is written after the reload and even when the Catch above ran. A No
            ' answer skips both the deletion and the log entry.
            FormDataLoader.InsertLogEntry("Prüfmeldungen gelöscht")
        End If
    End Sub

    Private Sub ReloadContracts(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vpprueflaufbutton.Click
        FormDataLoader.ResetSearchBox()
        ' The invoice sync must run before the counts and the review grid are refreshed, so both
        ' show its results.
        FormDataLoader.SyncInvoices()
        FormDataLoader.RefreshRibbonCounts()
        FormDataLoader.LoadReviewRows()
    End Sub

    Private Sub PrintCheckedContracts(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vpdruckenbutton.Click
        FormDataLoader.ResetSearchBox()
        Try
            Dim vdc As SqlCommand
            Dim vdvbd As New SqlConnectionStringBuilder
            Dim vduc As String
            Dim vdcn As New SqlConnection
            vdvbd.DataSource = ServerName
            vdvbd.InitialCatalog = DatabaseName
            vdvbd.IntegratedSecurity = False
            vdvbd.UserID = UserName
            vdvbd.Password = Password
            vdcn.ConnectionString = vdvbd.ConnectionString
            vdcn.Open()
            ' Removes earlier print rows for this BatchId only, so print data kept under other
            ' batch ids is not touched.
            vdc = New SqlCommand("DELETE FROM temptable WHERE sml_id=" & BatchId.ToString, vdcn)
            vduc = vdc.ExecuteNonQuery
            For Each vdro As DataGridViewRow In vertragspruefungsgrid.SelectedRows
                ' The INSERT has no column list. temptable must therefore have exactly four
                ' columns, in this order: review id (cell 0), cell 3, cell 4 and the batch id.
                vdc = New SqlCommand("INSERT INTO temptable VALUES (@p0,@p1,@p2,@p3)", vdcn)
                vdc.Parameters.AddWithValue("@p0", vdro.Cells(0).Value.ToString)
                vdc.Parameters.AddWithValue("@p1", vdro.Cells(3).Value.ToString)
                vdc.Parameters.AddWithValue("@p2", vdro.Cells(4).Value.ToString)
                vdc.Parameters.AddWithValue("@p3", BatchId.ToString)
                vduc = vdc.ExecuteNonQuery
            Next
            vdcn.Close()
            ' The print form opens only after every insert has succeeded. Any exception skips it.
            InvoicePrintForm6.Show()
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

    Private Sub ResetCheckFlags(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton74.Click
        FormDataLoader.ResetSearchBox()
        Try
            Dim vdc As SqlCommand
            Dim vdvbd As New SqlConnectionStringBuilder
            Dim vduc As String
            Dim vdcn As New SqlConnection
            vdvbd.DataSource = ServerName
            vdvbd.InitialCatalog = DatabaseName
            vdvbd.IntegratedSecurity = False
            vdvbd.UserID = UserName
            vdvbd.Password = Password
            vdcn.ConnectionString = vdvbd.ConnectionString
            vdcn.Open()
            ' Unlike MarkCheckedAsRead, this loop marks every row in the grid as read, not just
            ' the selected ones.
            For Each vdro As DataGridViewRow In vertragspruefungsgrid.Rows
                vdc = New SqlCommand("UPDATE vertrag_pruefung SET gelesen='Ja' WHERE vertrag_pruefung_id=@id", vdcn)
                vdc.Parameters.AddWithValue("@id", vdro.Cells(0).Value.ToString)
                vduc = vdc.ExecuteNonQuery
            Next
            vdcn.Close()
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
        FormDataLoader.RefreshRibbonCounts()
        FormDataLoader.LoadReviewRows()
    End Sub

End Class
