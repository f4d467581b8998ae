Imports System.Data.SqlClient

Partial Module FormDataLoader

    Public Sub LoadInvoiceDetails(invoiceNumber As String)
        ' Does nothing unless feature bit 30 of ContractForm.BatchId is set. When it is, the form
        ' is flagged as a draft and not ready before any lookup.
        If IsFeatureBitSet(ContractForm.BatchId, 30L) = True Then
            ContractForm.IsDraft = True
            ContractForm.IsReady2 = False
            Try
                Dim rwngefunden As Boolean = False
                Dim rwbverbindung As New SqlConnection
                Dim rwbbuilder As New SqlConnectionStringBuilder
                Dim rwbcommand As SqlCommand
                Dim rwbreader As SqlDataReader
                Dim rwndatum As DateTime
                Dim rwndungid As Long

                rwbbuilder.DataSource = ContractForm.ServerName
                rwbbuilder.InitialCatalog = ContractForm.DatabaseName
                rwbbuilder.IntegratedSecurity = False
                rwbbuilder.UserID = ContractForm.UserName
                rwbbuilder.Password = ContractForm.Password
                rwbverbindung.ConnectionString = rwbbuilder.ConnectionString
                rwbverbindung.Open()
                rwbcommand = New SqlCommand("SELECT Rechnungnummer FROM Rechnungen WHERE Jahr = @Jahr AND Monat = @Monat And Tag = @Tag", rwbverbindung)
                ' The invoice number is split by position. Characters 0 to 3 give Jahr, 4 to 5
                ' give Monat, and 6 to 10 give Tag; for example, "12340500042" gives 1234, 5 and
                ' 42. A string shorter than 11 characters makes Substring throw, which is caught
                ' below.
                rwbcommand.Parameters.AddWithValue("@Jahr", CLng(invoiceNumber.Substring(0, 4)))
                rwbcommand.Parameters.AddWithValue("@Monat", CLng(invoiceNumber.Substring(4, 2)))
                rwbcommand.Parameters.AddWithValue("@Tag", CLng(invoiceNumber.Substring(6, 5)))
                rwndungid = CLng(rwbcommand.ExecuteScalar)
                ' A second query fetches the stored date of the found invoice by its number; the
                ' body below runs once per returned row.
                rwbcommand = New SqlCommand("SELECT Jahr, Monat, Tag, date FROM Rechnungen WHERE Rechnungnummer = " & rwndungid.ToString, rwbverbindung)
                rwbreader = rwbcommand.ExecuteReader
                While rwbreader.Read
                    rwndatum = CDate(rwbreader("date"))
                    ' Switches the form into the reminder view: the ribbon is disabled, the panel
                    ' is shown, and the invoices page is selected when it is visible. Filters are
                    ' reset, with both check boxes Indeterminate and the first radio and check
                    ' button selected.
                    ContractForm.DisableRibbon()
                    ContractForm.rwpanel.Visible = True
                    If ContractForm.rgrechnungenpage.Visible = True Then
                        ContractForm.KryptonNavigator20.SelectedPage = ContractForm.rgrechnungenpage
                    End If
                    ContractForm.verlagspanel.ValuesSecondary.Heading = ""
                    ContractForm.rwnerrorlabel.Visible = False
                    ContractForm.rwnerrorpanel.Visible = False
                    ContractForm.IsChecked = False
                    ContractForm.rwaradio.Checked = True
                    ContractForm.rwnlastschriftcb.CheckState = CheckState.Indeterminate
                    ContractForm.rwnstornocb.CheckState = CheckState.Indeterminate
                    ContractForm.KryptonCheckButton2.Checked = True
                    ContractForm.IsChecked = False
                    ' Both pickers are built from decoded fixed prefixes combined with the
                    ' invoice's year, so the range follows the year of the found invoice.
                    ContractForm.rwnvonpicker.Value = CDate(StringDecoder.Decode("6ĴȪ̳гԯ") & rwndatum.Year.ToString)
                    ContractForm.rwnbispicker.Value = CDate(StringDecoder.Decode("5ĴȪ̲аԯ") & rwndatum.Year.ToString)
                    ContractForm.SelectedInvoiceDate = rwndatum
                    ApplyReminderViewMode()
                    ' Zeile auswählen
                    For Each zeile As DataGridViewRow In ContractForm.rwngrid.Rows
                        If CLng(zeile.Cells(0).Value) = rwndungid Then
                            zeile.Selected = True
                        Else
                            zeile.Selected = False
                        End If
                    Next

                    If ContractForm.rwngrid.SelectedRows.Count > 0 Then
                        For Each selr As DataGridViewRow In ContractForm.rwngrid.SelectedRows
                            ' Only the first selected row is scrolled into view. rwngefunden is
                            ' never reset, so it scrolls once per call, even if the reader returns
                            ' more rows.
                            If rwngefunden = False Then
                                rwngefunden = True
                                ContractForm.rwngrid.FirstDisplayedScrollingRowIndex = selr.Index
                            End If
                        Next
                    End If
                End While
                rwbreader.Close()
                rwbverbindung.Close()
            Catch ex As Exception
                ReportError(ex)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Lists invoices dated from agvvonpicker up to and including agvbispicker, with a company
    ''' label for each. The optional filter on ContractCreatedCheckBox decides whether a row is
    ''' shown.
    ''' </summary>
    Public Sub FillContractGrid()
        Try
            Dim avbverbindung As New SqlConnection
            Dim avbbuilder As New SqlConnectionStringBuilder
            Dim firmenname As String = ""
            Dim avbcommand As SqlCommand
            Dim avbreader As SqlDataReader
            Dim selectcmd As String
            Dim firmentext As String = ""

            avbbuilder.DataSource = ContractForm.ServerName
            avbbuilder.InitialCatalog = ContractForm.DatabaseName
            avbbuilder.IntegratedSecurity = False
            avbbuilder.UserID = ContractForm.UserName
            avbbuilder.Password = ContractForm.Password
            avbverbindung.ConnectionString = avbbuilder.ConnectionString
            avbverbindung.Open()
            ContractForm.ContractGrid.Rows.Clear()

            ' The end date is moved one day later and compared with "<" so the whole end day is
            ' included. Both dates are cut to the first 10 characters of their culture-dependent
            ' string form.
            Dim avbconvbispicker As String = ContractForm.agvbispicker.Value.AddDays(1).ToString.Substring(0, 10)
            Dim avbconvonpicker As String = ContractForm.agvvonpicker.Value.ToString.Substring(0, 10)
            selectcmd = "SELECT Rechnungen.Rechnungnummer AS Rechnungnummer, Abuarten.Abuart AS Abuart, " & _
            "Rechnungen.Summe AS Summe, Rechnungen.Menge AS Menge, Rechnungen.Jahr AS Jahr, " & _
            "Rechnungen.Monat AS Monat, Rechnungen.Tag AS Tag FROM Rechnungen Inner JOIN " & _
            "Kunde On Rechnungen.KID = Kunde.Kundennummer INNER JOIN Abuarten On " & _
            "Rechnungen.AbuID = Abuarten.AbuID WHERE (date < '" & avbconvbispicker & "' " & _
            "AND date >= '" & avbconvonpicker & StringDecoder.Decode("%ġ")
            selectcmd &= ") ORDER BY date"

            avbcommand = New SqlCommand(selectcmd, avbverbindung)
            avbreader = avbcommand.ExecuteReader
            While avbreader.Read
                Dim agvvertrage As Boolean = False
                ' HasContract opens its own connection for each row, so it does not conflict with
                ' the reader that is still open on avbverbindung.
                agvvertrage = HasContract(CLng(avbreader(StringDecoder.Decode("kť"))))
                ' Checked shows only invoices with a contract, Unchecked only those without, and
                ' Indeterminate shows all. VB's And binds tighter than Or, so each state pairs
                ' with its own test.
                If ContractForm.ContractCreatedCheckBox.CheckState = CheckState.Checked And agvvertrage = True Or _
                ContractForm.ContractCreatedCheckBox.CheckState = CheckState.Unchecked And agvvertrage = False Or ContractForm.ContractCreatedCheckBox.CheckState = CheckState.Indeterminate Then
                    ' The label joins several customer columns with decoded separators in a fixed
                    ' order.
                    firmenname = CStr(avbreader(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-") + avbreader("anrede") + StringDecoder.Decode("-") + avbreader("vorname") + StringDecoder.Decode("-") + avbreader(StringDecoder.Decode("oũɻ")) + StringDecoder.Decode(",") + avbreader(StringDecoder.Decode("sŮɻ")) + StringDecoder.Decode("!") + avbreader(StringDecoder.Decode("lŰɵ")))
                    ' The id goes in both as text in column 0 and as a Double in column 2,
                    ' followed by the date and the label.
                    ContractForm.ContractGrid.Rows.Add(avbreader(StringDecoder.Decode("kť")).ToString, agvvertrage, CDbl(avbreader(StringDecoder.Decode("kť"))), avbreader("date"), firmenname)
                End If
            End While
            avbreader.Close()
            avbverbindung.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' True when the invoice's Wiederholung value is greater than zero. On an exception, the result
    ''' stays at the Boolean default, False, and the error is reported.
    ''' </summary>
    Public Function HasContract(invoiceId As Long) As Boolean
        Try
            Dim wgbverbindung As New SqlConnection
            Dim wgbbuilder As New SqlConnectionStringBuilder
            Dim wgbcommand As SqlCommand
            Dim wgbid As String = ""

            wgbbuilder.DataSource = ContractForm.ServerName
            wgbbuilder.InitialCatalog = ContractForm.DatabaseName
            wgbbuilder.IntegratedSecurity = False
            wgbbuilder.UserID = ContractForm.UserName
            wgbbuilder.Password = ContractForm.Password
            wgbverbindung.ConnectionString = wgbbuilder.ConnectionString
            wgbverbindung.Open()
            wgbcommand = New SqlCommand("SELECT Wiederholung FROM Rechnungen WHERE Rechnungnummer = " & invoiceId, wgbverbindung)
            If wgbcommand.ExecuteScalar > 0 Then
                HasContract = True
            Else
                HasContract = False
            End If
            wgbverbindung.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Function


End Module
