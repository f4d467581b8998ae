Imports System.Data.SqlClient
Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Adds one position to fakrgautoposgrid from the article with the lowest ID, unless the grid
    ''' already has 200 rows. It then selects every row, scrolls to the first one and shows the save
    ''' button. IsReady is false while this runs and is set back after the Try block, so it is
    ''' restored even when an exception goes to FormDataLoader.ReportError.
    ''' </summary>
    Private Sub AddArticlePositions(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton72.Click
        FormDataLoader.ResetSearchBox()
        Dim artikelname As String
        Dim nummer As String
        Dim artnr As String
        Dim mwst As Decimal
        Dim netto As Decimal
        Dim brutto As Decimal
        Try
            IsReady = False
            Dim einmal As Boolean = False
            Dim Zaehler As Integer = 1

            ' The connection uses SQL authentication built from the form's ServerName,
            ' DatabaseName, UserName and Password; every database handler in this class opens its
            ' connection the same way.
            Dim Verbindung As New SqlConnection
            Dim Sinn As New SqlConnectionStringBuilder
            Dim Schreiben As SqlCommand
            Dim Daten As SqlDataReader

            Sinn.DataSource = ServerName
            Sinn.InitialCatalog = DatabaseName
            Sinn.IntegratedSecurity = False
            Sinn.UserID = UserName
            Sinn.Password = Password
            Verbindung.ConnectionString = Sinn.ConnectionString
            Verbindung.Open()

            nummer = StringDecoder.Decode("")
            artikelname = StringDecoder.Decode("")
            artnr = StringDecoder.Decode("")

            ' The limit is checked before any article is read. At 200 or more rows nothing is
            ' added, but the select-all, scroll and save-button steps below still run.
            If Me.fakrgautoposgrid.Rows.Count >= 200 Then
                ComponentFactory.Krypton.Toolkit.KryptonMessageBox.Show("Es können höchstens 200 Positionen erfasst werden.", StringDecoder.Decode("!"), MessageBoxButtons.OK)
            Else
                ' The subquery narrows the result to the single row with the smallest ID, which
                ' serves as the default article for the new position. If more rows came back, the
                ' loop would keep the values of the last one read.
                Schreiben = New SqlCommand("SELECT * FROM artikel WHERE ID = (SELECT MIN(ID) FROM artikel)", Verbindung)
                Daten = Schreiben.ExecuteReader
                Do While Daten.Read
                    nummer = Daten.Item("aname")
                    artikelname = Daten.Item(StringDecoder.Decode("jŢɯͤ"))
                    artnr = Daten.Item("artikelnummer")
                    mwst = Daten.Item(StringDecoder.Decode("iŴɱ͵"))
                    ' The stored price is net or gross depending on the nettobrutto column, and
                    ' the other value is derived from the VAT percentage. Example: a net price of
                    ' 100 at mwst 19 gives gross 100 * 1.19 = 119. A stored gross of 119 gives net
                    ' 119 / 1.19 = 100.
                    If Daten.Item("nettobrutto") = StringDecoder.Decode("Pűɷͤ") Then
                        netto = Daten.Item(StringDecoder.Decode("uŶɦͫѲ"))
                        brutto = netto * (1 + mwst / 100)
                    Else
                        brutto = Daten.Item(StringDecoder.Decode("uŶɦͫѲ"))
                        netto = brutto / (1 + mwst / 100)
                    End If
                Loop
                Daten.Close()
                ' The net value is shown through FormatDecimal with arguments 6 and 2, and the
                ' gross value as plain ToString. The last cell receives the unformatted net value.
                Me.fakrgautoposgrid.Rows.Add(StringDecoder.Decode("/İ"), StringDecoder.Decode("0"), nummer, artikelname, FormDataLoader.FormatDecimal(netto.ToString, 6, 2), brutto.ToString, StringDecoder.Decode(""), artnr, mwst.ToString, StringDecoder.Decode("1"), StringDecoder.Decode("1"), StringDecoder.Decode("1"), netto.ToString)
                autofakposartikelcombo.Select()

            End If
            Verbindung.Close()


            ' Setting Selected on each row raises fakrgautoposgrid.SelectionChanged, so
            ' LoadSelectedPosition runs during this loop.
            For Each Reihe As DataGridViewRow In Me.fakrgautoposgrid.Rows
                Reihe.Selected = True
            Next

            ' Only the first row returned by SelectedRows sets FirstDisplayedScrollingRowIndex;
            ' einmal stops later rows from moving the scroll position again.
            For Each Reihe As DataGridViewRow In Me.fakrgautoposgrid.SelectedRows
                If einmal = False Then
                    einmal = True
                    Me.fakrgautoposgrid.FirstDisplayedScrollingRowIndex = Reihe.Index
                End If
            Next
            autofakspeichernbutton.Visible = True

        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try

        IsReady = True
    End Sub
    ''' <summary>
    ''' Merges the invoice proposals selected in fakrgautogrid into the first selected one. It does
    ''' this only when all of them match in skonto, customer, payment type, bank fields and
    ''' Handelsgeschäft. Otherwise it shows a message and changes nothing.
    ''' </summary>
    Private Sub SaveAutoRows(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton66.Click
        FormDataLoader.ResetSearchBox()
        Try
            Dim suchnummer As String
            Dim eadflag As Boolean = True
            Dim abweichung As Boolean = False
            Dim gucken As Boolean
            Dim posidnummer As Long
            Dim buchungsnummer As Long
            Dim artnr As String
            Dim MWSTnummer As String
            Dim verkauftNNummer As String
            Dim verkauftBNummer As String
            Dim anzmengen As Decimal


            Dim Verbindung As New SqlConnection
            Dim Sinn As New SqlConnectionStringBuilder
            Dim Schreiben As SqlCommand
            Dim Daten As SqlDataReader
            Dim mwstflag As Boolean

            Sinn.DataSource = ServerName
            Sinn.InitialCatalog = DatabaseName
            Sinn.IntegratedSecurity = False
            Sinn.UserID = UserName
            Sinn.Password = Password
            Verbindung.ConnectionString = Sinn.ConnectionString
            Verbindung.Open()

            verkauftNNummer = StringDecoder.Decode("")
            verkauftBNummer = StringDecoder.Decode("")
            artnr = StringDecoder.Decode("")
            MWSTnummer = StringDecoder.Decode("")
            Dim gespeichert As Decimal = 0

            ' The first row the enumeration returns becomes the target (posidnummer), and its
            ' header values are captured for comparison. Every later row is checked against those
            ' values.
            For Each Reihe As DataGridViewRow In Me.fakrgautogrid.SelectedRows
                If eadflag = True Then
                    eadflag = False
                    posidnummer = Reihe.Cells(0).Value
                    Schreiben = New SqlCommand("SELECT * FROM rechn r JOIN Rechnungsköpfe k ON k.ID = r.id WHERE r.id = " & posidnummer, Verbindung)
                    Daten = Schreiben.ExecuteReader
                    Do While Daten.Read
                        anzmengen = Daten.Item("Skonto")
                        buchungsnummer = Daten.Item("kundennr")
                        ' gucken records whether the target's BTyp equals the decoded constant.
                        ' The four bank-related fields are captured and compared only in that
                        ' case.
                        If Daten.Item("BTyp") = StringDecoder.Decode("Pűɷͤ") Then gucken = True Else gucken = False
                        If Daten.Item("Handelsgeschäft") = StringDecoder.Decode("Pűɷͤ") Then mwstflag = True Else mwstflag = False
                        If gucken = True Then
                            verkauftNNummer = Daten.Item("Kontoauszug")
                            verkauftBNummer = Daten.Item(StringDecoder.Decode("aŮɻ"))
                            artnr = Daten.Item(StringDecoder.Decode("fŢɬͪ"))
                            MWSTnummer = Daten.Item("KtoInhaber")
                        End If
                    Loop
                    Daten.Close()
                Else
                    Schreiben = New SqlCommand("SELECT * FROM rechn r JOIN Rechnungsköpfe k ON k.ID = r.id WHERE r.id = " & CStr(Reihe.Cells(0).Value), Verbindung)
                    Daten = Schreiben.ExecuteReader
                    Do While Daten.Read
                        ' Any single difference sets abweichung, and the flag is never cleared, so
                        ' one mismatching row blocks the whole merge.
                        If Daten.Item("Skonto") <> anzmengen Then abweichung = True
                        If Daten.Item("kundennr") <> buchungsnummer Then abweichung = True
                        If gucken = True Then

                            ' Here the other row's BTyp is tested against the literal "Nein". The
                            ' branch for a target without that BTyp instead tests against the
                            ' decoded constant.
                            If Daten.Item("BTyp") = "Nein" Then
                                abweichung = True
                            Else
                                If Daten.Item("Kontoauszug") <> verkauftNNummer Then abweichung = True
                                If Daten.Item(StringDecoder.Decode("aŮɻ")) <> verkauftBNummer Then abweichung = True
                                If Daten.Item(StringDecoder.Decode("fŢɬͪ")) <> artnr Then abweichung = True
                                If Daten.Item("KtoInhaber") <> MWSTnummer Then abweichung = True

                                ' Handelsgeschäft must agree with the target's mwstflag. If the
                                ' target had the constant, a row with "Nein" mismatches; otherwise
                                ' a row with the constant mismatches.
                                If mwstflag = True Then
                                    If Daten.Item("Handelsgeschäft") = "Nein" Then abweichung = True
                                Else
                                    If Daten.Item("Handelsgeschäft") = StringDecoder.Decode("Pűɷͤ") Then abweichung = True
                                End If
                            End If
                        Else
                            If Daten.Item("BTyp") = StringDecoder.Decode("Pűɷͤ") Then abweichung = True
                        End If
                    Loop
                    Daten.Close()
                End If
            Next
            If abweichung = True Then
                ComponentFactory.Krypton.Toolkit.KryptonMessageBox.Show("Die Vorschläge unterscheiden sich (Kunde, Zahlungsart, Bankdaten oder Skonto) und können nicht zusammengefasst werden.", StringDecoder.Decode("!"), MessageBoxButtons.OK)
            Else

                ' AutoRefresh and IsReady stay false while records are rewritten. They are set
                ' back only at the end of this branch, not in the Catch.
                AutoRefresh = False
                IsReady = False
                For Each Reihe As DataGridViewRow In Me.fakrgautogrid.SelectedRows
                    ' The target row is skipped, so its own positions stay where they are.
                    If CLng(Reihe.Cells(0).Value) <> posidnummer Then

                        ' Positions are moved to the target before their rechn row is deleted. The
                        ' header delete runs after that, so the NOT IN subquery already sees the
                        ' removed rechn row.
                        Schreiben = New SqlCommand("UPDATE rechab SET rechid = " & posidnummer & " WHERE rechid = " & CStr(Reihe.Cells(0).Value), Verbindung)
                        suchnummer = Schreiben.ExecuteNonQuery
                        Schreiben = New SqlCommand("DELETE FROM rechn WHERE id = " & CStr(Reihe.Cells(0).Value), Verbindung)
                        suchnummer = Schreiben.ExecuteNonQuery
                        ' This delete is not limited to the source ID. It removes every
                        ' Rechnungsköpfe row without a rechn row except the target's.
                        Schreiben = New SqlCommand("DELETE FROM Rechnungsköpfe WHERE ID NOT IN (SELECT id FROM rechn) AND ID <> " & posidnummer, Verbindung)
                        suchnummer = Schreiben.ExecuteNonQuery

                    End If
                Next

                ' The total is recomputed over all merged positions as the sum of rgpr times a
                ' second column. Example: positions 10 × 3 and 5 × 2 give 40. nettomenge keeps the
                ' mwst of the last row read.
                Schreiben = New SqlCommand("SELECT * FROM rechab WHERE rechid = " & posidnummer, Verbindung)
                Daten = Schreiben.ExecuteReader
                Dim nettomenge As Decimal
                Do While Daten.Read
                    gespeichert = gespeichert + (Daten.Item("rgpr") * Daten.Item(StringDecoder.Decode("hšɭͥѤ")))
                    nettomenge = Daten.Item("mwst")
                Loop
                Daten.Close()

                ' The next summary number is the current maximum plus 1, or 1 when rechn_summen is
                ' empty, because ISNULL turns the missing maximum into 0.
                Schreiben = New SqlCommand("SELECT ISNULL(MAX(nr), 0) + 1 FROM rechn_summen", Verbindung)
                Dim nummernummer As Long = Schreiben.ExecuteScalar


                ' The target's summary row is replaced only when the total is above zero. With a
                ' total of zero or less, the existing row is left as it is.
                If gespeichert > 0 Then
                    Schreiben = New SqlCommand("DELETE FROM rechn_summen WHERE rechid = " & posidnummer, Verbindung)
                    suchnummer = Schreiben.ExecuteNonQuery


                    ' suchnummer first holds the INSERT text and is then overwritten with the
                    ' affected-row count. The decimal values pass through ReplaceDashesWithSlash
                    ' before they are concatenated.
                    suchnummer = "INSERT INTO rechn_summen (kundennr, nr, netto, mwst, rechid) VALUES (" & buchungsnummer & StringDecoder.Decode("-") & nummernummer & ", " & FormDataLoader.ReplaceDashesWithSlash(gespeichert) & StringDecoder.Decode("-") & FormDataLoader.ReplaceDashesWithSlash(nettomenge) & ", " & posidnummer & StringDecoder.Decode("(")
                    Schreiben = New SqlCommand(suchnummer, Verbindung)
                    suchnummer = Schreiben.ExecuteNonQuery

                End If
                ' The ribbon counts and invoice forms are reloaded so the merged proposal replaces
                ' the removed ones on screen.
                FormDataLoader.RefreshRibbonCounts()
                FormDataLoader.InitializeInvoiceForms()


                AutoRefresh = True
                IsReady = True
            End If

            Verbindung.Close()

        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on a double-click in fakrgautogrid, and only when bit 2 of BatchId passes
    ''' FormDataLoader.IsFeatureBitSet.
    ''' </summary>
    Private Sub HandleGridMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fakrgautogrid.MouseDoubleClick
        If FormDataLoader.IsFeatureBitSet(BatchId, 2) Then

            ' Clicks on the column header area, or on an empty grid, are ignored.
            If e.Y > Me.fakrgautogrid.ColumnHeadersHeight And Me.fakrgautogrid.RowCount > 0 Then
                AutoRefresh = True
                Try
                    Dim Verbindung As New SqlConnection
                    Dim Sinn As New SqlConnectionStringBuilder
                    Dim Schreiben As SqlCommand
                    Dim gefunden As String

                    Sinn.DataSource = ServerName
                    Sinn.InitialCatalog = DatabaseName
                    Sinn.IntegratedSecurity = False
                    Sinn.UserID = UserName
                    Sinn.Password = Password
                    Verbindung.ConnectionString = Sinn.ConnectionString
                    Verbindung.Open()

                    ' The customer number of the invoice RecordId is read and used below both as a
                    ' login value and as the key for the customer view.
                    Schreiben = New SqlCommand("SELECT kundennr FROM rechn WHERE id = " & RecordId, Verbindung)
                    gefunden = Schreiben.ExecuteScalar

                    Dim mich As String() = {"SELECT COUNT(*) FROM tblbediener WHERE id = ", BatchId, " AND login = '", gefunden, StringDecoder.Decode("&")}
                    Schreiben = New SqlCommand(String.Concat(mich), Verbindung)
                    ' When no tblbediener row matches BatchId and that value, pending changes are
                    ' dropped and FormDataLoader.SaveInvoiceRecord is called before switching
                    ' views.
                    If Schreiben.ExecuteScalar = 0 Then
                        HasPendingChanges = False
                        FormDataLoader.SaveInvoiceRecord()
                    End If

                    ' The view changes from the invoicing panel to the customer panel, which shows
                    ' the invoices of the customer found through FindNumberByKey.
                    verlagspanel.ValuesSecondary.Heading = StringDecoder.Decode("")
                    kundenpanel.ValuesPrimary.Heading = StringDecoder.Decode("")
                    FormDataLoader.LoadFormLists()
                    fakturierpanel.Visible = False

                    FormDataLoader.ShowCustomerInvoices(FormDataLoader.FindNumberByKey(gefunden))


                    ' The contracts page is selected only when it is visible.
                    If kdvertraegepage.Visible = True Then
                        KryptonNavigator1.SelectedPage = kdvertraegepage
                    End If

                    kundenpanel.Visible = True

                    Verbindung.Close()

                Catch ex As Exception
                    FormDataLoader.ReportError(ex)
                End Try
            End If
        End If
    End Sub

End Class
