Imports ComponentFactory.Krypton.Toolkit

Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ' Datensatz hinzufügen
    Private Sub AddPosition(sender As Object, e As EventArgs) Handles abposneubutton.Click
        ' Adds one position row to abposgrid from the artikel table. Net and gross unit prices are
        ' derived from each other through the tax rate and reduced by a customer discount when one
        ' applies. The prices are method-level variables so the discount step after the reader
        ' loop can use them.
        Dim brutto As Decimal = 0
        Dim steuer As Decimal = 0
        Dim netto As Decimal = 0
        FormDataLoader.ResetSearchBox()
        Try
            Dim rabatt As Decimal = 0
            ' IsReady is False while the grid is being changed and is set back to True only at the
            ' end of the Try, after the rows are selected and the save button is shown.
            IsReady = False
            Dim gescrollt As Boolean = False
            ' Datenbankverbindung
            Dim con As New SqlClient.SqlConnection
            Dim constr As New SqlClient.SqlConnectionStringBuilder
            constr.DataSource = ServerName
            constr.InitialCatalog = DatabaseName
            constr.IntegratedSecurity = False
            constr.UserID = UserName
            constr.Password = Password
            con.ConnectionString = constr.ConnectionString
            con.Open()
            ' Daten holen
            Dim artikelnummer As String = StringDecoder.Decode("")
            Dim positionstext As String = StringDecoder.Decode("")
            Dim einheit As String = StringDecoder.Decode("")
            ' Positions are capped at 200 rows. At or above that, a message is shown and no row is
            ' added, though the connection is still closed and the existing rows are still
            ' selected below.
            If abposgrid.Rows.Count >= 200 Then
                KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.OK)
            Else
                Dim cmd As New SqlClient.SqlCommand("SELECT * FROM artikel", con)
                Dim reader As SqlClient.SqlDataReader = cmd.ExecuteReader()
                While reader.Read()
                    artikelnummer = CStr(reader("artikelnummer"))
                    positionstext = CStr(reader(StringDecoder.Decode("jŢɯͤ")))
                    einheit = CStr(reader("beschreibung"))
                    steuer = CDec(reader(StringDecoder.Decode("iŴɱ͵")))
                    ' Entweder Brutto oder Netto eingegeben
                    If reader("nettobrutto") = StringDecoder.Decode("Pűɷͤ") Then
                        ' When nettobrutto matches the decoded flag, the stored price is net and
                        ' gross is derived: netto 100 at steuer 19 gives brutto 100 × 1.19 = 119.
                        netto = CDec(reader(StringDecoder.Decode("uŶɦͫѲ")))
                        brutto = netto * (1 + (steuer / 100))
                    Else
                        ' Brutto eingegeben von Preis ausgehen
                        brutto = CDec(reader(StringDecoder.Decode("uŶɦͫѲ")))
                        ' Otherwise the stored price is gross and net is found by dividing: brutto
                        ' 119 at steuer 19 gives netto 119 / 1.19 = 100.
                        netto = brutto / (1 + (steuer / 100))
                    End If
                End While
                reader.Close()
                ' A discount is looked up only when HasMatchingRow accepts the customer number
                ' shown in abkundennummerlab; otherwise rabatt stays 0 and both prices pass
                ' through unchanged.
                If FormDataLoader.HasMatchingRow(abkundennummerlab.Text) Then
                    rabatt = FormDataLoader.QueryDecimalValue(FormDataLoader.ExecuteScalarLong(artikelnummer))
                End If
                ' rabattierter Nettopreis einzeln
                Dim nettorabattiertpreis As Decimal = netto * (1 - (rabatt / 100))
                ' rabattierter Bruttopreis einzeln
                Dim bruttorabattiertpreis As Decimal = brutto * (1 - (rabatt / 100))
                ' Both prices are scaled by (1 − rabatt/100): with rabatt 10, netto 100 becomes 90
                ' and brutto 119 becomes 107.1. The row stores these through FormatDecimal in
                ' columns 4 and 5, the tax rate in column 8, the discount in column 10 and the
                ' undiscounted netto in the last column.
                With abposgrid.Rows
                    .Add(New Object() {StringDecoder.Decode("/İ"), StringDecoder.Decode("0"), artikelnummer, positionstext, FormDataLoader.FormatDecimal(nettorabattiertpreis.ToString(), 6, 2), FormDataLoader.FormatDecimal(bruttorabattiertpreis.ToString(), 6, 2), StringDecoder.Decode(""), einheit, steuer.ToString(), StringDecoder.Decode("1"), rabatt.ToString(), StringDecoder.Decode("1"), netto.ToString()})
                End With
                abposartikelnummercombo.Select()
            End If
            ' Verbindung schließen
            con.Close()
            ' Every row is selected, then the grid scrolls to the first row the selection
            ' enumerates; gescrollt makes the loop scroll only once.
            For Each selrow As DataGridViewRow In abposgrid.Rows
                selrow.Selected = True
            Next

            For Each rw As DataGridViewRow In abposgrid.SelectedRows
                If Not gescrollt Then
                    gescrollt = True
                    abposgrid.FirstDisplayedScrollingRowIndex = rw.Index
                End If
            Next
            ' Showing the save button marks the order as having unsaved position changes.
            auftragspeichernbutton.Visible = True
            IsReady = True

        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

    ' Datensatz entfernen
    Private Sub RemovePosition(sender As Object, e As EventArgs) Handles abposloeschenbutton.Click
        FormDataLoader.ResetSearchBox()
        ' Removal runs only when exactly one row is selected; with none or several, the click does
        ' nothing beyond resetting the search box.
        If abposgrid.SelectedRows.Count = 1 Then
            IsReady = False
            Dim auswahl As Long
            auswahl = abposgrid.SelectedRows(0).Index
            For Each row As DataGridViewRow In abposgrid.SelectedRows
                abposgrid.Rows.Remove(row)
            Next
            auftragspeichernbutton.Visible = True
            abposgrid.Select()
            ' The same index is selected again so the cursor stays in place, falling back one row
            ' when the last row was removed. With 5 rows, removing index 4 leaves 4 rows and
            ' selects index 3, while removing index 2 selects the row that moved into index 2.
            If abposgrid.RowCount > 0 Then
                If abposgrid.RowCount >= auswahl + 1 Then
                    abposgrid.Rows(CInt(auswahl)).Selected = True
                Else
                    abposgrid.Rows(CInt(auswahl - 1)).Selected = True
                End If
            End If
            IsReady = True
        End If
    End Sub

    ' Datensatz ändern
    Private Sub LoadOrder(sender As Object, e As EventArgs) Handles abneubutton.Click
        ' The UPDATE has no WHERE clause, so every row of lumpenverkaufauftragposition gets the
        ' geendet text built from today's date, a decoded separator and the sicherung number. Then
        ' the id of a row whose geendet is '' is read, the order grid is reloaded, and that id is
        ' selected in auftragsgrid.
        FormDataLoader.ResetSearchBox()
        Try
            ' Datenbankverbindung
            Dim con As New SqlClient.SqlConnection
            Dim constr As New SqlClient.SqlConnectionStringBuilder
            constr.DataSource = ServerName
            constr.InitialCatalog = DatabaseName
            constr.IntegratedSecurity = False
            constr.UserID = UserName
            constr.Password = Password
            con.ConnectionString = constr.ConnectionString
            con.Open()

            Dim sicherung As Long
            sicherung = FormDataLoader.ExecuteLongQuery(FormDataLoader.GetTextByNumber(PositionId))
            Dim cmdupd As New SqlClient.SqlCommand("UPDATE lumpenverkaufauftragposition set geendet = '" & Date.Now.ToString.Substring(0, 10) & StringDecoder.Decode("%ĭ") & sicherung.ToString & "'", con)
            Dim anzahl As String = cmdupd.ExecuteNonQuery
            Dim cmd11 As New SqlClient.SqlCommand("SELECT id FROM lumpenverkaufauftragposition WHERE geendet = ''", con)
            ' When no row matches, ExecuteScalar returns Nothing and CLng yields 0.
            Dim auswahl As Long = CLng(cmd11.ExecuteScalar)
            FormDataLoader.LoadOrderGrid()
            ' Only the row whose column 0 equals that id is selected; all others are deselected.
            For Each row As DataGridViewRow In auftragsgrid.Rows
                If CLng(row.Cells(0).Value) = auswahl Then
                    row.Selected = True
                Else
                    row.Selected = False
                End If
            Next
            ' Once the list is reloaded, the save button is hidden and the navigator is switched
            ' to KryptonPage56.
            auftragspeichernbutton.Visible = False
            KryptonNavigator16.SelectedPage = KryptonPage56
            ' Verbindung schließen
            con.Close()
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the selected orders in auftragsgrid after a confirmation. It keeps any order that
    ''' already has zefa_anfragetext lines with an rgnr or an lsnr; loeschanzahl counts those kept
    ''' orders and drives the closing message.
    ''' </summary>
    Private Sub DeleteOrders(sender As Object, e As EventArgs) Handles abloeschenbutton.Click
        FormDataLoader.ResetSearchBox()
        If KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = DialogResult.Yes Then
            Dim con As New SqlClient.SqlConnection
            Try
                Dim loeschanzahl As Long = 0
                ' Datenbankverbindung
                Dim constr As New SqlClient.SqlConnectionStringBuilder
                constr.DataSource = ServerName
                constr.InitialCatalog = DatabaseName
                constr.IntegratedSecurity = False
                constr.UserID = UserName
                constr.Password = Password
                con.ConnectionString = constr.ConnectionString
                con.Open()
                For Each row As DataGridViewRow In auftragsgrid.SelectedRows
                    Dim cmdupd As New SqlClient.SqlCommand("SELECT COUNT(*) FROM zefa_anfragetext WHERE rgnr IS NOT NULL AND anr = " & row.Cells(0).Value.ToString, con)
                    Dim cmd11 As New SqlClient.SqlCommand("SELECT COUNT(*) FROM zefa_anfragetext WHERE lsnr IS NOT NULL AND anr = " & row.Cells(0).Value.ToString, con)
                    ' The two counts are added, so a single line with either number set is enough
                    ' to keep the order.
                    If cmdupd.ExecuteScalar + cmd11.ExecuteScalar > 0 Then
                        loeschanzahl = loeschanzahl + 1
                    Else
                        ' For deletable orders, the text lines go first, then the rechnung rows of
                        ' type 'Laufzettel' whose Kunde equals the order id, and the
                        ' zefa_anfragekopf header last.
                        cmdupd = New SqlClient.SqlCommand("DELETE FROM zefa_anfragetext WHERE anr = " & row.Cells(0).Value.ToString, con)
                        Dim anzahl As String = cmdupd.ExecuteNonQuery
                        cmdupd = New SqlClient.SqlCommand("DELETE FROM rechnung WHERE geschaeft = 'Laufzettel' AND Kunde = " & row.Cells(0).Value.ToString, con)
                        anzahl = cmdupd.ExecuteNonQuery
                        cmdupd = New SqlClient.SqlCommand("DELETE FROM zefa_anfragekopf WHERE anr = " & row.Cells(0).Value.ToString, con)
                        anzahl = cmdupd.ExecuteNonQuery
                    End If
                Next
                If loeschanzahl > 0 Then
                    If loeschanzahl > 1 Then
                        KryptonMessageBox.Show(loeschanzahl.ToString & StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.OK)
                    Else
                        KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.OK)
                    End If
                End If
                FormDataLoader.LoadOrderGrid()
                FormDataLoader.RefreshRibbonCounts()
            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            Finally
                ' The connection is closed in Finally, so it is released even when a delete fails.
                con.Close()
            End Try
        End If
    End Sub

    Private Sub SearchOrders(sender As Object, e As EventArgs) Handles auftragsuchbox.TextChanged
        ' Matching ignores case because both the search text and the compared cell text are
        ' lowered.
        Dim text As String = auftragsuchbox.Text.ToLower
        Dim compare As String = StringDecoder.Decode("")
        Dim nurdieserscrollen As Boolean = False
        If Not text = StringDecoder.Decode("") Then
            For Each row As DataGridViewRow In auftragsgrid.Rows
                row.Selected = False
                ' Each row is matched on columns 3 and 5 joined by a decoded separator, so the
                ' search text may span the join; every matching row is selected, not just the
                ' first.
                compare = (row.Cells(3).Value.ToString & StringDecoder.Decode("/") & row.Cells(5).Value.ToString).ToLower
                If compare.Contains(text) Then
                    row.Selected = True
                End If
            Next
        Else
            ' In this branch all selections are cleared and the first row, if any, is selected.
            For Each row As DataGridViewRow In auftragsgrid.Rows
                row.Selected = False
            Next
            If auftragsgrid.RowCount > 0 Then
                auftragsgrid.Rows(0).Selected = True
            End If
        End If
        ' The grid scrolls once, to the first row the selection yields.
        If auftragsgrid.SelectedRows.Count > 0 Then
            For Each row As DataGridViewRow In auftragsgrid.SelectedRows
                If Not nurdieserscrollen Then
                    nurdieserscrollen = True
                    auftragsgrid.FirstDisplayedScrollingRowIndex = row.Index
                End If
            Next
        End If
    End Sub
End Class
