Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit

Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appends one position row to PositionGrid, built from Artikel data, unless the grid already
    ''' holds 200 rows. It then selects all rows, scrolls to the first selected row and shows the
    ''' save button. The new row exists only in the grid until SaveInvoice writes it.
    ''' </summary>
    Private Sub AddPositionRow(ByVal sender As Object, ByVal e As EventArgs) Handles agkposneubutton.Click
        FormDataLoader.ResetSearchBox()
        Try

            ' IsReady stays False while the grid changes and is set back to True only on the
            ' success path. An exception leaves it False.
            IsReady = False
            Dim lk22 As Decimal = 0
            Dim erstesmal As Boolean = False

            ' Datenbankverbindung öffnen.

            Dim dbcon As New SqlConnection
            Dim con_String As New SqlConnectionStringBuilder

            con_String.DataSource = ServerName
            con_String.InitialCatalog = DatabaseName
            con_String.IntegratedSecurity = False
            con_String.UserID = UserName
            con_String.Password = Password
            dbcon.ConnectionString = con_String.ConnectionString

            dbcon.Open()

            Dim art1 As String = ""
            Dim art2 As String = ""
            Dim art3 As String = ""
            Dim art4 As Decimal


            ' With 200 or more rows, only the message is shown and no row is added, but the
            ' selection and the save button below still run.
            If PositionGrid.Rows.Count >= 200 Then
                KryptonMessageBox.Show("Maximale Positionsanzahlerreicht Ausgabe kann sonst zu lange dauern", StringDecoder.Decode("!"), MessageBoxButtons.OK)

            Else


                Dim sqlcom14 As New SqlCommand("SELECT * FROM Artikel", dbcon)
                Dim reader5 As SqlDataReader = sqlcom14.ExecuteReader()
                Dim references As Decimal
                Dim referencev As Decimal

                ' Every Artikel row is read, but each pass overwrites art1 to art4 and both
                ' prices, so the new position takes the values of the last row returned. An empty
                ' table leaves empty strings and zeros.
                Do While reader5.Read
                    art1 = reader5("artikelnummer")
                    art2 = reader5(StringDecoder.Decode("jŢɯͤ"))
                    art3 = reader5("beschreibung")
                    art4 = reader5(StringDecoder.Decode("iŴɱ͵"))
                    ' When the flag matches, the stored price is taken as referencev and
                    ' references adds the tax rate; otherwise the stored price is references and
                    ' referencev removes the rate. Example: rate 19 and price 100 give 119 in the
                    ' first case and about 84.03 in the second.
                    If reader5("nettobrutto") = StringDecoder.Decode("Pűɷͤ") Then
                        referencev = reader5(StringDecoder.Decode("uŶɦͫѲ"))
                        references = referencev * (1 + art4 / 100)
                    Else
                        references = reader5(StringDecoder.Decode("uŶɦͫѲ"))
                        referencev = references / (1 + art4 / 100)

                    End If
                Loop
                reader5.Close()

                ' The percentage lk22 applies only when HasMatchingRow accepts the customer number
                ' in agkkundennummerlab; otherwise it stays 0.
                If FormDataLoader.HasMatchingRow(agkkundennummerlab.Text) Then
                    lk22 = FormDataLoader.QueryDecimalValue(FormDataLoader.ExecuteScalarLong(art1))
                End If


                ' Both prices are reduced by lk22 percent before formatting; for example,
                ' referencev 100 with lk22 10 gives 90. The last cell keeps the unreduced
                ' referencev.
                PositionGrid.Rows.Add(StringDecoder.Decode("/İ"), StringDecoder.Decode("0"), art1, art2, (FormDataLoader.FormatDecimal((referencev * (1 - lk22 / 100)).ToString, 6, 2)), (FormDataLoader.FormatDecimal((references * (1 - lk22 / 100)).ToString, 6, 2)), "", art3, art4.ToString, StringDecoder.Decode("1"), lk22.ToString, StringDecoder.Decode("1"), referencev.ToString)
                agkposartikelnummercombo.Select()

            End If

            dbcon.Close()


            ' Every row is selected first. The erstesmal flag lets only the first row enumerated
            ' from SelectedRows set the scroll position.
            For Each row1 As DataGridViewRow In PositionGrid.Rows
                row1.Selected = True
            Next
            For Each rowselect As DataGridViewRow In PositionGrid.SelectedRows
                If erstesmal = False Then
                    erstesmal = True
                    PositionGrid.FirstDisplayedScrollingRowIndex = rowselect.Index
                End If
            Next

            ' A visible save button marks unsaved grid changes, and SaveInvoice hides it again.
            agkspeichernbutton.Visible = True

            IsReady = True

        Catch exx As Exception
            FormDataLoader.ReportError(exx)
        End Try


    End Sub
    ''' <summary>
    ''' Acts only when exactly one row is selected. It removes that row from PositionGrid and
    ''' selects the row now at the same index, or the previous one if the removed row was last.
    ''' Example: with 5 rows, removing index 4 leaves 4 rows and selects index 3, while removing
    ''' index 2 selects the row that moved into index 2.
    ''' </summary>
    Private Sub RemovePositionRow(ByVal sender As Object, ByVal e As EventArgs) Handles agkposloeschenbutton.Click

        FormDataLoader.ResetSearchBox()

        If PositionGrid.SelectedRows.Count = 1 Then
            IsReady = False
            ' The index is captured before removal, because the removed row no longer has a valid
            ' index afterwards.
            Dim position As Long = PositionGrid.SelectedRows(0).Index
            For Each row3 As DataGridViewRow In PositionGrid.SelectedRows
                PositionGrid.Rows.Remove(row3)
            Next
            ' The row is removed only from the grid. The database row disappears when SaveInvoice
            ' deletes every stored AgghRgPos row whose id no longer appears in the grid.
            agkspeichernbutton.Visible = True
            PositionGrid.Select()

            If PositionGrid.RowCount > 0 Then
                If PositionGrid.RowCount >= position + 1 Then
                    PositionGrid.Rows(position).Selected = True

                Else
                    PositionGrid.Rows(position - 1).Selected = True

                End If
            End If


            IsReady = True
        End If

    End Sub
    ''' <summary>
    ''' Selects each agkgrid row whose cells 2 and 4, joined by a decoded separator and lowercased,
    ''' contain the lowercased search text. Empty text clears the selection and selects row 0.
    ''' Either way, the grid scrolls to the first selected row.
    ''' </summary>
    Private Sub FilterSearchResults(ByVal sender As Object, ByVal e As EventArgs) Handles SearchBox.TextChanged
        Dim suchtext As String = CType(SearchBox.Text.ToLower(), String)
        Dim zuletzt As String = ""

        Dim einmal As Boolean = False
        If Not suchtext = "" Then
            For Each row1 As DataGridViewRow In agkgrid.Rows
                row1.Selected = False

                zuletzt = (row1.Cells(2).Value.ToString() + StringDecoder.Decode("/") + row1.Cells(4).Value.ToString()).ToLower

                If zuletzt.Contains(suchtext) Then
                    row1.Selected = True

                End If
            Next
        Else
            For Each row1 As DataGridViewRow In agkgrid.Rows
                row1.Selected = False
            Next
            If agkgrid.RowCount > 0 Then
                agkgrid.Rows.Item(0).Selected = True
            End If

        End If
        ' The einmal flag makes only the first selected row enumerated set
        ' FirstDisplayedScrollingRowIndex.
        If agkgrid.SelectedRows.Count > 0 Then
            For Each rowselect As DataGridViewRow In agkgrid.SelectedRows
                If einmal = False Then
                    einmal = True
                    agkgrid.FirstDisplayedScrollingRowIndex = rowselect.Index
                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' Runs only after a Yes answer. For each selected contact, it counts the rows in Bestellungen,
    ''' Angebote and Rechnungen that refer to it. It deletes the contact only when that total is 0,
    ''' and it tallies the skipped contacts in lk40x.
    ''' </summary>
    Private Sub DeleteSelectedRecords(ByVal sender As Object, ByVal e As EventArgs) Handles agkloeschenbutton.Click

        FormDataLoader.ResetSearchBox()

        If KryptonMessageBox.Show("", StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then

            Try

                Dim lk40 As Long = 0
                Dim lk40x As Long = 0
                Dim verarbeitung As String


                Dim dbcon As New SqlConnection
                Dim con_String As New SqlConnectionStringBuilder
                con_String.DataSource = ServerName
                con_String.InitialCatalog = DatabaseName
                con_String.IntegratedSecurity = False
                con_String.UserID = UserName
                con_String.Password = Password
                dbcon.ConnectionString = con_String.ConnectionString

                dbcon.Open()


                Dim command56 As SqlCommand

                For Each row1 As DataGridViewRow In agkgrid.SelectedRows
                    lk40 = 0
                    command56 = New SqlCommand("SELECT COUNT(*) FROM Bestellungen WHERE Kontakt=@Nummer", dbcon)
                    command56.Parameters.AddWithValue("@Nummer", row1.Cells(0).Value)
                    ' ExecuteScalar returns an Object that is converted to Long on assignment, and
                    ' the next two counts are added to it.
                    lk40 = command56.ExecuteScalar
                    command56 = New SqlCommand("SELECT COUNT(*) FROM Angebote WHERE Kontakt=@Nummer", dbcon)
                    command56.Parameters.AddWithValue("@Nummer", row1.Cells(0).Value)
                    lk40 += command56.ExecuteScalar
                    command56 = New SqlCommand("SELECT COUNT(*) FROM Rechnungen WHERE Kontakt=@Nummer", dbcon)
                    command56.Parameters.AddWithValue("@Nummer", row1.Cells(0).Value)
                    lk40 += command56.ExecuteScalar
                    ' Example: 2 orders, 0 quotes and 1 invoice give 3, so the contact is kept and
                    ' counted as skipped.
                    If lk40 > 0 Then
                        lk40x += 1
                    Else

                        ' KontaktPositionen and GrupperKontakt are cleared before the Kontakte row
                        ' itself is deleted.
                        command56 = New SqlCommand("DELETE FROM KontaktPositionen WHERE KontaktNummer=@Nummer", dbcon)
                        command56.Parameters.AddWithValue("@Nummer", row1.Cells(0).Value)
                        verarbeitung = command56.ExecuteNonQuery
                        command56 = New SqlCommand("DELETE FROM GrupperKontakt WHERE KontaktNummer=@Nummer", dbcon)
                        command56.Parameters.AddWithValue("@Nummer", row1.Cells(0).Value)
                        verarbeitung = command56.ExecuteNonQuery
                        command56 = New SqlCommand("DELETE FROM Kontakte WHERE Kontakte.KontaktNummer=@Nummer", dbcon)
                        command56.Parameters.AddWithValue("@Nummer", row1.Cells(0).Value)
                        verarbeitung = command56.ExecuteNonQuery


                    End If

                Next

                dbcon.Close()

                ' A message appears only when at least one contact was kept, with a count in front
                ' when more than one was kept.
                If lk40x > 0 Then
                    If lk40x > 1 Then
                        KryptonMessageBox.Show(lk40x.ToString & "", StringDecoder.Decode("!"), MessageBoxButtons.OK)

                    Else
                        KryptonMessageBox.Show("", StringDecoder.Decode("!"), MessageBoxButtons.OK)


                    End If



                End If

                ' The reload and the ribbon refresh run whether or not anything was deleted.
                FormDataLoader.LoadInvoices()


                FormDataLoader.RefreshRibbonCounts()


            Catch exx As Exception
                FormDataLoader.ReportError(exx)
            End Try

        End If

    End Sub
    ''' <summary>
    ''' Saves the document whose id is in the first selected cell of agkgrid. It updates the
    ''' AgghRgKopf header, deletes stored AgghRgPos rows missing from PositionGrid, updates grid
    ''' rows with a positive id and inserts rows with a negative id. It then reloads the list and
    ''' reselects the document.
    ''' </summary>
    Private Sub SaveInvoice(ByVal sender As Object, ByVal e As EventArgs) Handles agkspeichernbutton.Click
        FormDataLoader.ResetSearchBox()
        Try

            ' Datenbankverbindung öffnen.

            Dim dbcon As New SqlConnection
            ' dbconv carries the DELETEs, because reader1v keeps dbcon busy while they run.
            Dim dbconv As New SqlConnection
            Dim con_String As New SqlConnectionStringBuilder
            ' Uses the first selected cell of agkgrid, which must convert to Long. With no
            ' selection, the access throws and control goes to ReportError.
            Dim position As Long = CType(agkgrid.SelectedCells(0).Value, Long)

            con_String.DataSource = ServerName
            con_String.InitialCatalog = DatabaseName
            con_String.IntegratedSecurity = False
            con_String.UserID = UserName
            con_String.Password = Password
            dbcon.ConnectionString = con_String.ConnectionString
            dbcon.Open()
            dbconv.ConnectionString = con_String.ConnectionString
            dbconv.Open()

            Dim sqlstring As String = ""

            sqlstring += "UPDATE AgghRgKopf SET RgkKundenID = " & FormDataLoader.ExecuteLongQuery(agkkundennummerlab.Text).ToString
            sqlstring += ", RgDatum = '" & agkdatumpicker.Value.ToString.Substring(0, 10) & StringDecoder.Decode("&")

            sqlstring += ", RgTextKopf = '" & AccountTextBox.Text & StringDecoder.Decode("&")
            sqlstring += ", RgBemerkungen = '" & agkbemerkungentb.Text & StringDecoder.Decode("&")
            ' The no-discount option stores 0 for both percent and days; otherwise both values
            ' come from the text boxes.
            If agkkeinskontoradio.Checked = True Then
                sqlstring += ", RgSkontoProzent = 0, RgSkontoTage = 0"
            Else
                sqlstring += ", RgSkontoProzent = " & FormDataLoader.ReplaceDashesWithSlash(agkskontoprozenttb.Text) & ", RgSkontoTage = " & agkskontotagetb.Text
            End If

            sqlstring += " WHERE RgkID = " & position.ToString
            Dim sqlcom As New SqlCommand(sqlstring, dbcon)
            sqlstring = sqlcom.ExecuteNonQuery

            Dim sqlcom7v As New SqlCommand("SELECT * FROM AgghRgPos WHERE AhPostRgkID = " & position, dbcon)
            Dim reader1v As SqlDataReader = sqlcom7v.ExecuteReader()

            Dim vorhanden As Boolean

            ' For each stored position, the whole grid is scanned for a matching cell 0. A row is
            ' deleted only when no grid row carries its id.
            Do While reader1v.Read

                vorhanden = False
                For Each row1 As DataGridViewRow In PositionGrid.Rows
                    If CType(row1.Cells(0).Value, Long) = reader1v(StringDecoder.Decode("kť")) Then

                        vorhanden = True

                    End If
                Next
                If vorhanden = False Then
                    Dim sqlcom16w As New SqlCommand("DELETE FROM AgghRgPos WHERE id = " & reader1v(StringDecoder.Decode("kť")).ToString, dbconv)
                    sqlstring = sqlcom16w.ExecuteNonQuery
                End If

            Loop
            reader1v.Close()


            For Each row1 As DataGridViewRow In PositionGrid.Rows
                Dim PositionsNummerDG As Long
                PositionsNummerDG = CType(row1.Cells(0).Value, Long)

                ' Positive ids are existing rows to update, and the second loop inserts only ids
                ' below zero, so a row with id 0 is neither updated nor inserted.
                If PositionsNummerDG > 0 Then


                    sqlstring = ""
                    ' Columns map to grid cells 1, 2, 3 and 7 to 12, with cells 4 to 6 not
                    ' written. Text cells have single quotes doubled.
                    sqlstring += "UPDATE AgghRgPos SET AhPostPreisProZaehler = " & FormDataLoader.ReplaceDashesWithSlash(row1.Cells(1).Value.ToString)
                    sqlstring += ", AhPostRabattPosProzent = '" & row1.Cells(2).Value.ToString.Replace("'", "''") & StringDecoder.Decode("&")
                    sqlstring += ", KunNachname = '" & row1.Cells(3).Value.ToString.Replace("'", "''") & StringDecoder.Decode("&")
                    sqlstring += ", Gebäudenummer = '" & row1.Cells(7).Value.ToString.Replace("'", "''") & StringDecoder.Decode("&")
                    sqlstring += ", AhPostSteuerSatz = " & FormDataLoader.ReplaceDashesWithSlash(row1.Cells(8).Value.ToString)
                    sqlstring += ", AhPostRabatt3Prozent = " & FormDataLoader.ReplaceDashesWithSlash(row1.Cells(9).Value.ToString)
                    sqlstring += ", AhPostRabatt1Prozent = " & FormDataLoader.ReplaceDashesWithSlash(row1.Cells(10).Value.ToString)
                    sqlstring += ", AhPostRabatt2Prozent = " & FormDataLoader.ReplaceDashesWithSlash(row1.Cells(11).Value.ToString)
                    sqlstring += ", AhPostFaktor = " & FormDataLoader.ReplaceDashesWithSlash(row1.Cells(12).Value.ToString)
                    sqlstring += " WHERE id = " & PositionsNummerDG.ToString

                    Dim sqlcom19 As New SqlCommand(sqlstring, dbcon)
                    sqlstring = sqlcom19.ExecuteNonQuery
                End If
            Next
            For Each row1 As DataGridViewRow In PositionGrid.Rows
                Dim PositionsNummerDG As Long
                PositionsNummerDG = CType(row1.Cells(0).Value, Long)

                If PositionsNummerDG < 0 Then


                    ' AhPostRgkID takes position, which links each new row to the header updated
                    ' above.
                    sqlstring = "INSERT INTO AgghRgPos (AhPostPreisProZaehler, AhPostRabattPosProzent, KunNachname, Gebäudenummer, AhPostSteuerSatz, AhPostRabatt3Prozent, AhPostRabatt1Prozent, AhPostRabatt2Prozent, AhPostFaktor, AhPostRgkID) VALUES ("
                    sqlstring += FormDataLoader.ReplaceDashesWithSlash(row1.Cells(1).Value.ToString)
                    sqlstring += StringDecoder.Decode(".Ħ") & row1.Cells(2).Value.ToString.Replace("'", "''") & StringDecoder.Decode("&")
                    sqlstring += StringDecoder.Decode(".Ħ") & row1.Cells(3).Value.ToString.Replace("'", "''") & StringDecoder.Decode("&")
                    sqlstring += StringDecoder.Decode(".Ħ") & row1.Cells(7).Value.ToString.Replace("'", "''") & StringDecoder.Decode("&")
                    sqlstring += StringDecoder.Decode("-") & FormDataLoader.ReplaceDashesWithSlash(row1.Cells(8).Value.ToString)
                    sqlstring += StringDecoder.Decode("-") & FormDataLoader.ReplaceDashesWithSlash(row1.Cells(9).Value.ToString)
                    sqlstring += StringDecoder.Decode("-") & FormDataLoader.ReplaceDashesWithSlash(row1.Cells(10).Value.ToString)
                    sqlstring += StringDecoder.Decode("-") & FormDataLoader.ReplaceDashesWithSlash(row1.Cells(11).Value.ToString)
                    sqlstring += StringDecoder.Decode("-") & FormDataLoader.ReplaceDashesWithSlash(row1.Cells(12).Value.ToString)
                    sqlstring += StringDecoder.Decode("-") & position.ToString & StringDecoder.Decode("(")

                    Dim sqlcom19 As New SqlCommand(sqlstring, dbcon)
                    sqlstring = sqlcom19.ExecuteNonQuery
                End If
            Next


            dbcon.Close()
            dbconv.Close()

            ' LoadInvoices rebuilds agkgrid, so the saved document is reselected by matching its
            ' cell 0 to position.
            FormDataLoader.LoadInvoices()

            For Each row2 As DataGridViewRow In agkgrid.Rows
                If CType(row2.Cells(0).Value, Long) = position Then
                    row2.Selected = True

                Else
                    row2.Selected = False

                End If
            Next
            agkspeichernbutton.Visible = False

        Catch exx As Exception
            FormDataLoader.ReportError(exx)
        End Try


    End Sub

End Class
