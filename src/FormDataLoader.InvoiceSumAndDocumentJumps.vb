Imports System.Data
Imports System.Data.SqlClient
Partial Module FormDataLoader
#Region " post berechnen aus artnr, menge"
    ''' <summary>
    ''' Looks up the customer whose kundennummer equals artnr and shows its number, names, street
    ''' and location on the agk labels. It then recalculates every row of PositionGrid according to
    ''' that customer's spezial value.
    ''' </summary>
    Sub FillCustomerDetails(ByVal artnr As String)
        Try
            Dim neuerpreis As Decimal = 0.0
            Dim conn As New SqlConnection
            Dim conmsb As New SqlConnectionStringBuilder
            conmsb.DataSource = ContractForm.ServerName
            conmsb.InitialCatalog = ContractForm.DatabaseName
            conmsb.IntegratedSecurity = False
            conmsb.UserID = ContractForm.UserName
            conmsb.Password = ContractForm.Password
            conn.ConnectionString = conmsb.ConnectionString
            conn.Open()
            ' ISNULL turns missing name and address columns into empty strings, so those labels
            ' and the concatenation below receive strings rather than database nulls.
            Dim befehl As New SqlCommand("SELECT nr AS Id, ISNULL(Nachname, '') AS Name1, ISNULL(Vorname, '') AS Name2, ISNULL(strasse, '') AS Strasse, ISNULL(plz, '') AS Plz, ISNULL(ort, '') AS Ort, ISNULL(lkz, '') AS Staat FROM Kunden WHERE kundennummer = '" & artnr & "'", conn)
            Dim reader As SqlDataReader = befehl.ExecuteReader

            While reader.Read

                ContractForm.agkkundennummerlab.Text = reader.Item("Id")
                ContractForm.agknamelab.Text = reader.Item("Name1")
                ContractForm.agkvornamelab.Text = reader.Item("Name2")
                ContractForm.agkanschriftlab.Text = reader.Item("Strasse")
                ' The location label is Plz, a comma, Ort, an exclamation mark and Staat; values
                ' P, O and S give "P,O!S".
                ContractForm.agkortlab.Text = reader.Item("Plz") + "," + reader.Item("Ort") + "!" + reader.Item("Staat")
            End While
            reader.Close()
            Dim befehl2 As New SqlCommand("SELECT ISNULL(spezial, '') FROM Kunden WHERE kundennummer = '" & artnr & "'", conn)
            ' ExecuteScalar returns the first column of the first row. When no customer matches it
            ' returns Nothing, which is not equal to "Netto", so the Else branch runs.
            If befehl2.ExecuteScalar = "Netto" Then
                For Each row As DataGridViewRow In ContractForm.PositionGrid.Rows
                    ' For a "Netto" customer, cell 10 of each row is filled from
                    ' QueryDecimalValue(ExecuteScalarLong(...)) applied to the text of cell 2.
                    ' Every other customer gets cell 10 = "1".
                    neuerpreis = QueryDecimalValue(ExecuteScalarLong(row.Cells(2).Value.ToString))
                    row.Cells(10).Value = neuerpreis.ToString
                    row.Selected = True
                    row.Selected = False
                    ' Cell 4 is cell 1 × cell 12, reduced in turn by the percentages in cells 9,
                    ' 10 and 11, so the reductions compound. Example: 2 × 10 with 10, 10 and 0
                    ' gives 20 × 0.9 × 0.9 = 16.2, not 16. Cell 5 then adds the percentage in cell
                    ' 8 to the formatted cell 4: 16.2 with 19 gives 19.278 before
                    ' FormatFixedLengthCode(…, 6, 2).
                    row.Cells(4).Value = FormatFixedLengthCode(CType(((CType(row.Cells(1).Value, Decimal) * (CType(row.Cells(12).Value, Decimal)) * (1 - (CType(row.Cells(9).Value, Decimal) / 100))) * (1 - (CType(row.Cells(10).Value, Decimal) / 100))) * (1 - (CType(row.Cells(11).Value, Decimal) / 100)), String), 6, 2)
                    row.Cells(5).Value = FormatFixedLengthCode(CType(CType(row.Cells(4).Value, Decimal) * (1 + CType(row.Cells(8).Value, Decimal) / 100), String), 6, 2)
                Next
            Else
                For Each row As DataGridViewRow In ContractForm.PositionGrid.Rows
                    row.Cells(10).Value = "1"
                    row.Selected = True
                    row.Selected = False
                    row.Cells(4).Value = FormatFixedLengthCode(CType(((CType(row.Cells(1).Value, Decimal) * (CType(row.Cells(12).Value, Decimal)) * (1 - (CType(row.Cells(9).Value, Decimal) / 100))) * (1 - (CType(row.Cells(10).Value, Decimal) / 100))) * (1 - (CType(row.Cells(11).Value, Decimal) / 100)), String), 6, 2)
                    row.Cells(5).Value = FormatFixedLengthCode(CType(CType(row.Cells(4).Value, Decimal) * (1 + CType(row.Cells(8).Value, Decimal) / 100), String), 6, 2)
                Next
            End If
            If conn.State <> ConnectionState.Closed Then
                conn.Close()
            End If

        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub
#End Region
#Region "rechnungssumme aus datum"


    ''' <summary>
    ''' Returns the total betrag of Ausgangsrechnungen dated from the day of datum through the whole
    ''' day of datum2, filtered by the three-state diagsrvertraegecb. On any error it reports the
    ''' error and returns 0.
    ''' </summary>
    Function GetSumBetweenDates(ByVal datum As DateTime, ByVal datum2 As DateTime) As Decimal
        Dim summe As Decimal = 0
        Try
            Dim conn As New SqlConnection
            Dim conmsb As New SqlConnectionStringBuilder
            conmsb.DataSource = ContractForm.ServerName
            conmsb.InitialCatalog = ContractForm.DatabaseName
            conmsb.IntegratedSecurity = False
            conmsb.UserID = ContractForm.UserName
            conmsb.Password = ContractForm.Password
            conn.ConnectionString = conmsb.ConnectionString
            conn.Open()
            Dim where As String = ""

            ' Checked keeps only rows with vertrag > 0 and Unchecked only rows with vertrag = 0.
            ' Indeterminate leaves where empty, so both kinds are summed.
            If ContractForm.diagsrvertraegecb.CheckState = CheckState.Checked Then
                where = " and vertrag >0"
            End If
            If ContractForm.diagsrvertraegecb.CheckState = CheckState.Unchecked Then
                where = " and vertrag=0"
            End If
            ' Both bounds use the first ten characters of the date's culture-formatted string. The
            ' upper bound is the day after datum2 compared with <, so entries at any time on
            ' datum2 count and the following day does not.
            Dim summebefehl As New SqlCommand("SELECT SUM(betrag) FROM Ausgangsrechnungen WHERE 1 = 1 and datum >='" & datum.ToString.Substring(0, 10) & "' and datum<'" & datum2.AddDays(1).ToString.Substring(0, 10) & "'" & where, conn)

            ' SUM over no matching rows yields a database null, so that case returns 0. Otherwise
            ' the query runs a second time to read the value.
            If IsDBNull(summebefehl.ExecuteScalar) Then
                summe = 0
            Else
                summe = summebefehl.ExecuteScalar
            End If

            conn.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try
        Return summe
    End Function
#End Region

#Region "datumsfelder auf jahr der rechnung setzen agk"
    ''' <summary>
    ''' Brings the order with ID auftragsnummer into view on the agk tab. If its Datum lies outside
    ''' the agkvonpicker–agkbispicker range, the range becomes that date's calendar year. Three
    ''' check boxes are set to Indeterminate, LoadInvoices refills agkgrid, and only rows whose
    ''' first cell equals the number stay selected.
    ''' </summary>
    Sub LoadOrderAndSelectRow(ByVal auftragsnummer As Long)
        Try

            Dim conn As New SqlConnection
            Dim conmsb As New SqlConnectionStringBuilder
            Dim datum As Date
            conmsb.DataSource = ContractForm.ServerName
            conmsb.InitialCatalog = ContractForm.DatabaseName
            conmsb.IntegratedSecurity = False
            conmsb.UserID = ContractForm.UserName
            conmsb.Password = ContractForm.Password
            conn.ConnectionString = conmsb.ConnectionString
            conn.Open()
            ContractForm.AutoRefresh = False
            Dim befehlerzeugteauftrangh As New SqlCommand("select Datum from Aufträge where ID = " & auftragsnummer.ToString, conn)
            datum = befehlerzeugteauftrangh.ExecuteScalar
            ' A date inside the current range leaves both pickers unchanged. Otherwise the strings
            ' "01.1.year" and "31.12.year" are parsed by CDate using the current culture.
            If datum.Date > ContractForm.agkbispicker.Value.Date Or datum.Date < ContractForm.agkvonpicker.Value.Date Then
                ContractForm.agkbispicker.Value = CDate("31.12." & datum.Year.ToString)
                ContractForm.agkvonpicker.Value = CDate("01.1." & datum.Year.ToString)
            End If

            ContractForm.OrderCreatedCheckBox.CheckState = CheckState.Indeterminate
            ContractForm.DeliveryNoteCreatedCheckBox.CheckState = CheckState.Indeterminate
            ContractForm.InvoiceCreatedCheckBox.CheckState = CheckState.Indeterminate
            ContractForm.AutoRefresh = False
            LoadInvoices()
            ' This runs after LoadInvoices, so it works on the reloaded rows. Every row is set
            ' explicitly, so no earlier selection remains.
            For Each row As DataGridViewRow In ContractForm.agkgrid.Rows

                If CLng(row.Cells(0).Value) = auftragsnummer Then
                    row.Selected = True
                Else
                    row.Selected = False
                End If

            Next
            conn.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub
#End Region
#Region "datumsfelder auf jahr der rechnung setzen abl"
    ''' <summary>
    ''' Does the same as LoadOrderAndSelectRow for the ab tab. It uses the ab pickers, sets two
    ''' check boxes to Indeterminate, checks abegalradio, and calls LoadOrderGrid to refill
    ''' auftragsgrid before selecting the matching rows.
    ''' </summary>
    Sub LoadInvoiceAndSelectRow(ByVal auftragsnummer As Long)
        Try

            Dim conn As New SqlConnection
            Dim conmsb As New SqlConnectionStringBuilder
            Dim datum As Date
            conmsb.DataSource = ContractForm.ServerName
            conmsb.InitialCatalog = ContractForm.DatabaseName
            conmsb.IntegratedSecurity = False
            conmsb.UserID = ContractForm.UserName
            conmsb.Password = ContractForm.Password
            conn.ConnectionString = conmsb.ConnectionString
            conn.Open()
            ContractForm.AutoRefresh = False
            Dim befehlerzeugteauftrangh As New SqlCommand("select Datum from Aufträge where ID = " & auftragsnummer.ToString, conn)
            datum = befehlerzeugteauftrangh.ExecuteScalar
            If datum.Date > ContractForm.abbispicker.Value.Date Or datum.Date < ContractForm.abvonpicker.Value.Date Then
                ContractForm.abbispicker.Value = CDate("31.12." & datum.Year.ToString)
                ContractForm.abvonpicker.Value = CDate("01.1." & datum.Year.ToString)
            End If

            ContractForm.DeliveryCreatedCheckBox.CheckState = CheckState.Indeterminate
            ContractForm.DocumentCreatedCheckBox.CheckState = CheckState.Indeterminate
            ContractForm.abegalradio.Checked = True
            ContractForm.AutoRefresh = False
            LoadOrderGrid()
            For Each row As DataGridViewRow In ContractForm.auftragsgrid.Rows

                If CLng(row.Cells(0).Value) = auftragsnummer Then
                    row.Selected = True
                Else
                    row.Selected = False
                End If

            Next
            conn.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub
#End Region
#Region "gehe zu ausgewähltem auftrag reiter vertrag"

    ''' <summary>
    ''' Does something only when IsFeatureBitSet(BatchId, 2) is true. It finds the customer of order
    ''' auftrno, opens the customer panel and its contract page, and selects the vertragsgrid rows
    ''' whose third cell equals auftrno.
    ''' </summary>
    Sub SelectContractRows(ByVal auftrno As Long)
        If IsFeatureBitSet(ContractForm.BatchId, 2) Then
            Try
                Dim conn As New SqlConnection
                Dim conmsb As New SqlConnectionStringBuilder
                conmsb.DataSource = ContractForm.ServerName
                conmsb.InitialCatalog = ContractForm.DatabaseName
                conmsb.IntegratedSecurity = False
                conmsb.UserID = ContractForm.UserName
                conmsb.Password = ContractForm.Password
                conn.ConnectionString = conmsb.ConnectionString
                conn.Open()

                Dim summebefehl As New SqlCommand("select id from kddaten inner join aufträge on kddaten.id=aufträge.kunde where aufträge.ID=" & CStr(auftrno), conn)

                ' A result of -1 from FindNumberByKey leads to kundegeladen = False and
                ' SaveInvoiceRecord, and then the same query is looked up once more. A second -1
                ' is used as the position id unchanged.
                Dim kundenid As Long = FindNumberByKey(ExecuteStringQuery(CInt(summebefehl.ExecuteScalar)))
                If kundenid = -1 Then
                    ContractForm.kundegeladen = False
                    SaveInvoiceRecord()
                    kundenid = FindNumberByKey(ExecuteStringQuery(CInt(summebefehl.ExecuteScalar)))
                End If
                ContractForm.kundenpanel.Visible = True
                If ContractForm.kdvertraegepage.Visible = True Then
                    ContractForm.KryptonNavigator1.SelectedPage = ContractForm.kdvertraegepage
                End If


                ' The headings, LoadFormLists and PositionId are all set before
                ' ShowCustomerInvoices, which receives PositionId.
                ContractForm.verlagspanel.ValuesSecondary.Heading = "Verträge"
                ContractForm.kundenpanel.ValuesPrimary.Heading = "Kunde"
                LoadFormLists()
                ContractForm.PositionId = CInt(kundenid)
                ShowCustomerInvoices(ContractForm.PositionId)


                conn.Close()
                ' The contract page is selected again after the customer data has loaded, but only
                ' if it is visible.
                If ContractForm.kdvertraegepage.Visible = True Then
                    ContractForm.KryptonNavigator1.SelectedPage = ContractForm.kdvertraegepage
                End If
                ' All rows are cleared first, so only rows matching auftrno end up selected.
                ' Several rows with that value are all selected.
                For Each row As DataGridViewRow In ContractForm.vertragsgrid.Rows
                    row.Selected = False
                Next
                For Each row As DataGridViewRow In ContractForm.vertragsgrid.Rows
                    Dim idwert As Long = CLng(row.Cells(2).Value)
                    If idwert = auftrno Then
                        row.Selected = True
                    End If

                Next
            Catch ex As Exception
                ReportError(ex)
            End Try
        End If
    End Sub
#End Region

End Module
