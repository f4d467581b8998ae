Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit

Partial Module FormDataLoader

    ''' <summary>
    ''' Works on rwngrid's selected rows, using cell 0 of each as the invoice key in every
    ''' statement. It reads two day counts, then runs up to three confirmed passes (reminder level,
    ''' write-off, cancellation) on one connection, and finally reloads the invoice grid.
    ''' </summary>
    Public Sub PostSelectedInvoices()

        Try
            Dim sqlc As New SqlConnection
            Dim sqlcsb As New SqlConnectionStringBuilder

            Dim sqlcom As SqlCommand
            Dim data As String
            Dim dew As SqlDataReader

            Dim tag As Long
            Dim beg As Long

            sqlcsb.DataSource = My.Forms.ContractForm.ServerName
            sqlcsb.InitialCatalog = My.Forms.ContractForm.DatabaseName
            sqlcsb.IntegratedSecurity = False
            sqlcsb.UserID = My.Forms.ContractForm.UserName
            sqlcsb.Password = My.Forms.ContractForm.Password
            sqlc.ConnectionString = sqlcsb.ConnectionString
            sqlc.Open()

            ' beg holds the payment-term days and tag the grace days. If no row with ID 1 exists,
            ' both stay 0 and every deadline written below becomes today's date.
            sqlcom = New SqlCommand("SELECT * FROM [Verbindliche_Parameter] WHERE ID = 1;", sqlc)

            dew = sqlcom.ExecuteReader

            While dew.Read

                beg = dew.Item("Nachberechnungsgebuehr Zahlungsfrist Tage")
                tag = dew.Item("Nachberechnungsgebuehr Fälligkeitsfrist Nachfrist Tage")

            End While

            dew.Close()

            ' Both branches of this If run identical reminder steps, so the reminder pass is
            ' offered whatever the state of rwom2radio.
            If My.Forms.ContractForm.rwom2radio.Checked = False Then

                Dim ause As Long

                If KryptonMessageBox.Show("Möchten Sie die markierten Rechnungen nachberechnen ausbuchen?", "Bestätigung!", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                    For Each row As DataGridViewRow In My.Forms.ContractForm.rwngrid.SelectedRows

                        ' Reads the invoice's current level, Gebûhrennummer. When no row matches,
                        ' ExecuteScalar returns Nothing and only the delete at the end of the loop
                        ' runs. The query is executed twice, once for the test and once to read
                        ' the value.
                        sqlcom = New SqlCommand("SELECT Gebûhrennummer FROM Rechnungen WHERE Nachberechnung = 1 AND RGdatum_tstamp = @Nummer", sqlc)
                        sqlcom.Parameters.AddWithValue("@Nummer", row.Cells(0).Value)

                        If IsNothing(sqlcom.ExecuteScalar) = False Then

                            ause = sqlcom.ExecuteScalar

                            ' The note and the log entry name the next level N(ause+1), and ause
                            ' is then raised to match. Example: stored level 0 gives note "N1",
                            ' ause becomes 1, and text row 4 is rewritten.
                            AppendDatedNote(CStr(row.Cells(0).Value), "N" + CStr(ause + 1))
                            InsertLogEntry("N" + CStr(ause + 1) + " " + GenerateDocumentNumber(CStr(row.Cells(0).Value)))

                            ause = ause + 1

                            If ause = 1 Then

                                ' Level 1 rewrites text row 4 with today+beg as the payment
                                ' deadline and today+beg+tag as the grace deadline. Each date is
                                ' the first 10 characters of its string form, which relies on the
                                ' current culture writing the date in 10 characters. Example: beg
                                ' 14 and tag 7 give dates 14 and 21 days ahead.
                                sqlcom = New SqlCommand("UPDATE Textgebouehren SET Text = 'Zahlungsfrist " + Now.Date.AddDays(beg).ToString.Substring(0, 10) + " Nachfrist " + Now.Date.AddDays(tag + beg).ToString.Substring(0, 10) + "' WHERE ID = 4;", sqlc)

                                data = sqlcom.ExecuteNonQuery

                            End If

                            If ause = 2 Then

                                ' Level 2 rewrites text row 5 with today+tag alone; levels above 2
                                ' change no text row.
                                sqlcom = New SqlCommand("UPDATE Textgebouehren SET Text = 'Es erfolgt keine Zwangsvollstreckung. " + Now.Date.AddDays(tag).ToString.Substring(0, 10) + "' WHERE ID = 5;", sqlc)

                                data = sqlcom.ExecuteNonQuery

                            End If

                        End If

                        ' The invoice's Nachberechnung row is deleted whether or not a level was
                        ' found.
                        sqlcom = New SqlCommand("DELETE FROM Nachberechnung WHERE Rechnungsnummer = @Nummer", sqlc)
                        sqlcom.Parameters.AddWithValue("@Nummer", row.Cells(0).Value)

                        data = sqlcom.ExecuteNonQuery

                    Next
                End If

            Else

                Dim ause As Long

                If KryptonMessageBox.Show("Möchten Sie die markierten Rechnungen nachberechnen ausbuchen?", "Bestätigung!", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                    For Each row As DataGridViewRow In My.Forms.ContractForm.rwngrid.SelectedRows

                        sqlcom = New SqlCommand("SELECT Gebûhrennummer FROM Rechnungen WHERE Nachberechnung = 1 AND RGdatum_tstamp = @Nummer", sqlc)
                        sqlcom.Parameters.AddWithValue("@Nummer", row.Cells(0).Value)

                        If IsNothing(sqlcom.ExecuteScalar) = False Then

                            ause = sqlcom.ExecuteScalar

                            ' Same level step as the other branch: note and log use ause+1, and
                            ' the text rows are rewritten only for new levels 1 and 2.
                            AppendDatedNote(CStr(row.Cells(0).Value), "N" + CStr(ause + 1))
                            InsertLogEntry("N" + CStr(ause + 1) + " " + GenerateDocumentNumber(CStr(row.Cells(0).Value)))

                            ause = ause + 1

                            If ause = 1 Then

                                sqlcom = New SqlCommand("UPDATE Textgebouehren SET Text = 'Zahlungsfrist " + Now.Date.AddDays(beg).ToString.Substring(0, 10) + " Nachfrist " + Now.Date.AddDays(tag + beg).ToString.Substring(0, 10) + "' WHERE ID = 4;", sqlc)

                                data = sqlcom.ExecuteNonQuery

                            End If

                            If ause = 2 Then

                                sqlcom = New SqlCommand("UPDATE Textgebouehren SET Text = 'Es erfolgt keine Zwangsvollstreckung. " + Now.Date.AddDays(tag).ToString.Substring(0, 10) + "' WHERE ID = 5;", sqlc)

                                data = sqlcom.ExecuteNonQuery

                            End If

                        End If

                        sqlcom = New SqlCommand("DELETE FROM Nachberechnung WHERE Rechnungsnummer = @Nummer", sqlc)
                        sqlcom.Parameters.AddWithValue("@Nummer", row.Cells(0).Value)

                        data = sqlcom.ExecuteNonQuery

                    Next
                End If

            End If

            ' Write-off pass, offered only when rwom2radio is unchecked. Both totals are read once
            ' from the Kundendaten row with Kundennummer 1; with several rows the last wins, and
            ' with none both stay 0.
            If My.Forms.ContractForm.rwom2radio.Checked = False Then

                Dim gesa As Decimal
                Dim gesn As Decimal

                sqlcom = New SqlCommand("SELECT [Offene Postensumme verlag] ,[Offene Postensumme netto] FROM Kundendaten WHERE Kundennummer = 1;", sqlc)

                dew = sqlcom.ExecuteReader

                While dew.Read

                    gesa = dew.Item("Offene Postensumme verlag")
                    gesn = dew.Item("Offene Postensumme netto")

                End While

                dew.Close()


                If KryptonMessageBox.Show("Möchten Sie die markierten Rechnungen ausbuchen?", "Bestätigung!", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                    For Each row As DataGridViewRow In My.Forms.ContractForm.rwngrid.SelectedRows

                        ' The same gesa and gesn values are written for every selected row, keyed
                        ' by that row's cell 0. ReplaceDashesWithSlash is applied to the decimal's
                        ' string form before it is placed into the SQL text.
                        sqlcom = New SqlCommand("UPDATE Kundendaten SET [Offene Postensumme verlag] = " + ReplaceDashesWithSlash(CStr(gesa)) + " WHERE Kundennummer = @Nummer", sqlc)
                        sqlcom.Parameters.AddWithValue("@Nummer", row.Cells(0).Value)

                        data = sqlcom.ExecuteNonQuery

                        sqlcom = New SqlCommand("UPDATE Kundendaten SET [Offene Postensumme netto] = " + ReplaceDashesWithSlash(CStr(gesn)) + " WHERE Kundennummer = @Nummer", sqlc)
                        sqlcom.Parameters.AddWithValue("@Nummer", row.Cells(0).Value)

                        data = sqlcom.ExecuteNonQuery

                        ' "Ausgebucht" is noted and logged only when Betrag_verlag compares
                        ' greater than 0. The first pass may already have deleted this invoice's
                        ' Nachberechnung row.
                        sqlcom = New SqlCommand("SELECT Betrag_verlag FROM Nachberechnung WHERE Rechnungsnummer = @Nummer", sqlc)
                        sqlcom.Parameters.AddWithValue("@Nummer", row.Cells(0).Value)

                        If sqlcom.ExecuteScalar > 0 Then

                            AppendDatedNote(CStr(row.Cells(0).Value), "Ausgebucht")
                            InsertLogEntry("Ausgebucht " + GenerateDocumentNumber(CStr(row.Cells(0).Value)))

                        End If

                    Next
                End If


            End If

            ' Cancellation pass, also only when rwom2radio is unchecked. RefreshRibbonCounts runs
            ' afterwards whether or not the user confirmed.
            If My.Forms.ContractForm.rwom2radio.Checked = False Then

                If KryptonMessageBox.Show("Möchten Sie die markierten Rechnungen als Stornofall markieren?", "Bestätigung!", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                    For Each row As DataGridViewRow In My.Forms.ContractForm.rwngrid.SelectedRows

                        sqlcom = New SqlCommand("SELECT Gebûhrennummer FROM Rechnungen WHERE Rechnungsnummer = @Nummer", sqlc)
                        sqlcom.Parameters.AddWithValue("@Nummer", row.Cells(0).Value)

                        ' Only invoices at level 1 or 2 qualify. The update clears both Storno
                        ' flags and stamps the first 10 characters of Now.ToString, but only on
                        ' invoices that are not written off and have Storno_ausstehend = 1. The
                        ' note and log are written even if the update matched no row.
                        If sqlcom.ExecuteScalar = 1 Or sqlcom.ExecuteScalar = 2 Then

                            sqlcom = New SqlCommand("UPDATE Rechnungen SET Stornierungsdatum_tstamp = '" + Now.ToString.Substring(0, 10) + "' , Storno_ausstehend = 0 , Storno = 0 WHERE Ausbuchungsdatum_tstamp IS NULL AND Storno_ausstehend = 1 AND Rechnungsnummer = @Nummer;", sqlc)
                            sqlcom.Parameters.AddWithValue("@Nummer", row.Cells(0).Value)

                            data = sqlcom.ExecuteNonQuery

                            AppendDatedNote(CStr(row.Cells(0).Value), "Storniert")
                            InsertLogEntry("Storniert " + GenerateDocumentNumber(CStr(row.Cells(0).Value)))

                        End If

                    Next
                End If

                RefreshRibbonCounts()

            End If

            ' The grid reload runs with IsChecked False, and the flag is set True afterwards
            ' whatever it held before this method started.
            My.Forms.ContractForm.IsChecked = False

            RefreshInvoiceGrid()

            My.Forms.ContractForm.IsChecked = True

            sqlc.Close()

        Catch ex As Exception

            ' No transaction wraps the passes, so statements already executed stay in the database
            ' when ReportError is reached mid-loop.
            ReportError(ex)

        End Try

    End Sub
    ''' <summary>
    ''' Opens the reminder view on invoice gew, but only when feature bit 15 is set for BatchId.
    ''' IsDraft and IsReady2 are set first, so they change even if the lookup finds nothing or
    ''' fails.
    ''' </summary>
    Public Sub LoadInvoiceView(gew As Long)

        If IsFeatureBitSet(My.Forms.ContractForm.BatchId, 15) = True Then

            My.Forms.ContractForm.IsDraft = True

            My.Forms.ContractForm.IsReady2 = False

            Try
                Dim std As Boolean = False
                Dim per As DateTime
                Dim sql As SqlConnection
                Dim sqb As SqlConnectionStringBuilder
                Dim sqc As SqlCommand
                Dim dir As SqlDataReader

                sql = New SqlConnection
                sqb = New SqlConnectionStringBuilder

                sqb.DataSource = My.Forms.ContractForm.ServerName
                sqb.InitialCatalog = My.Forms.ContractForm.DatabaseName
                sqb.IntegratedSecurity = False
                sqb.UserID = My.Forms.ContractForm.UserName
                sqb.Password = My.Forms.ContractForm.Password

                sql.ConnectionString = sqb.ConnectionString
                sql.Open()

                ' gew is a Long, so its string form is digits only. If no invoice matches, the
                ' loop body never runs and the view stays unchanged. A DBNull date cannot be
                ' assigned to per and ends in ReportError.
                sqc = New SqlCommand("SELECT Ausbuchungsdatum_tstamp FROM Rechnungen WHERE Rechnungsnummer = " + gew.ToString, sql)

                dir = sqc.ExecuteReader

                While dir.Read

                    per = dir.Item("Ausbuchungsdatum_tstamp")

                    ' The view is reset for each matching row: ribbon disabled, panel shown, error
                    ' display hidden, and the radio, check states and filter button set before
                    ' ApplyReminderViewMode runs.
                    My.Forms.ContractForm.DisableRibbon()

                    My.Forms.ContractForm.rwpanel.Visible = True
                    My.Forms.ContractForm.verlagspanel.ValuesSecondary.Heading = ""
                    My.Forms.ContractForm.rwnerrorlabel.Visible = False
                    My.Forms.ContractForm.rwnerrorpanel.Visible = False
                    My.Forms.ContractForm.IsChecked = False
                    My.Forms.ContractForm.rwaradio.Checked = True
                    My.Forms.ContractForm.rwnlastschriftcb.CheckState = CheckState.Indeterminate
                    My.Forms.ContractForm.rwnstornocb.CheckState = CheckState.Indeterminate
                    My.Forms.ContractForm.KryptonCheckButton2.Checked = True
                    My.Forms.ContractForm.IsChecked = False
                    ' The date pickers span the whole year of per, so the invoice's date falls
                    ' inside the range. The strings "1.1.yyyy" and "31.12.yyyy" are converted to
                    ' Date using the current culture.
                    My.Forms.ContractForm.rwnvonpicker.Value = "1.1." + per.Year.ToString
                    My.Forms.ContractForm.rwnbispicker.Value = "31.12." + per.Year.ToString
                    My.Forms.ContractForm.SelectedInvoiceDate = per

                    ApplyReminderViewMode()

                    ' Selects exactly the rows whose cell 0 equals gew and deselects all others.
                    For Each row As DataGridViewRow In My.Forms.ContractForm.rwngrid.Rows

                        If CLng(row.Cells(0).Value) = gew Then
                            row.Selected = True
                        Else
                            row.Selected = False
                        End If
                    Next

                    ' Scrolls so the first selected row is at the top of the grid; std makes sure
                    ' only that first row is used.
                    If My.Forms.ContractForm.rwngrid.SelectedRows.Count > 0 Then
                        For Each row As DataGridViewRow In My.Forms.ContractForm.rwngrid.SelectedRows
                            If Not std Then
                                std = True
                                My.Forms.ContractForm.rwngrid.FirstDisplayedScrollingRowIndex = row.Index
                            End If
                        Next
                    End If

                End While

                dir.Close()

                sql.Close()

            Catch ex As Exception

                ReportError(ex)

            End Try

        End If

    End Sub

End Module
