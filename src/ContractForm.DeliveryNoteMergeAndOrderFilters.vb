Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit

Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Creates a delivery note for the current position and then shows it. The value from
    ''' ExecuteLongQuery, fed with the text FormDataLoader returns for PositionId, drives a lookup,
    ''' and the note is inserted with today's date. Its new number is then read back, and the grid
    ''' is reloaded and moved to that row. All steps share one connection opened with SQL login
    ''' credentials, since IntegratedSecurity is False, and any exception goes to
    ''' FormDataLoader.ReportError instead of leaving the click handler.
    ''' </summary>
    Private Sub CreateDeliveryNote(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsneubutton.Click
        FormDataLoader.ResetSearchBox()
        Try
            Dim dbcon As New SqlConnection
            Dim ConStr As New SqlConnectionStringBuilder With {
                .DataSource = ServerName,
                .InitialCatalog = DatabaseName,
                .IntegratedSecurity = False,
                .UserID = UserName,
                .Password = Password
            }
            dbcon.ConnectionString = ConStr.ConnectionString
            dbcon.Open()
            Dim ID As Long
            Dim Sql_Command As SqlCommand
            ' ID is reused: it first holds the result of ExecuteLongQuery and is then overwritten
            ' by the scalar of the command built from it, so the insert below uses the looked-up
            ' value, not the first one.
            ID = FormDataLoader.ExecuteLongQuery(FormDataLoader.GetTextByNumber(PositionId))
            Sql_Command = New SqlCommand(StringDecoder.Decode("^ŷdžǾɴ̱ϨҸ") + ID.ToString, dbcon)
            ' ExecuteScalar returns Object, and VB converts it to Long on assignment, so this
            ' query has to yield one numeric value in its first column.
            ID = Sql_Command.ExecuteScalar()
            ' The date part is the first ten characters of DateTime.Now.ToString, which follows
            ' the current culture. With a format like dd.MM.yyyy followed by a space and the time,
            ' exactly the date remains.
            Sql_Command = New SqlCommand(StringDecoder.Decode("ĥȨ̩д") + DateTime.Now.ToString.Substring(0, 10) + StringDecoder.Decode("""ĨȤ̥Э") + ID.ToString + StringDecoder.Decode("!"), dbcon)
            Dim ResultLS As String = Sql_Command.ExecuteNonQuery 'Lieferschein speichern.
            ' Reads back the number of the note just saved, on the same connection right after the
            ' insert, so that the reloaded grid can be positioned on it.
            Sql_Command = New SqlCommand(StringDecoder.Decode("ʦ͸лѼԹظۼ"), dbcon)
            Dim LsNr As Long = Sql_Command.ExecuteScalar()
            ' The reload must come before the selection loop, otherwise the new note is not yet a
            ' row in lieferscheingrid.
            FormDataLoader.LoadDeliveryNotes()
            'Lieferscheingrid markieren/selektieren.
            For Each row As DataGridViewRow In lieferscheingrid.Rows
                ' Column 0 holds the note number. Every other row is explicitly deselected so that
                ' only the new note ends up selected; if no row matches, nothing stays selected.
                If CLng(row.Cells(0).Value) = LsNr Then
                    row.Selected = True
                Else
                    row.Selected = False
                End If
            Next
            ' The save button is hidden and the navigator switched to KryptonPage54 only after the
            ' insert succeeded; an exception skips these lines.
            lieferscheinspeichernbutton.Visible = False
            KryptonNavigator10.SelectedPage = KryptonPage54
            dbcon.Close()
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Dissolves the selected delivery note after a Yes confirmation. It reads the note's rows and
    ''' creates one new record per row with today's date and the note's description. Each new record
    ''' is linked by its key to the row it came from, and then three statements keyed by the note
    ''' number run. The first selected cell is taken as that number, and HasMatchingRecord blocks
    ''' the whole operation with a message.
    ''' </summary>
    Private Sub ArchiveSelectedDeliveryNote(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsaufloesenbutton.Click
        FormDataLoader.ResetSearchBox()
        Dim ManuellVorausbezahlt As String
        Dim AuftragNr As Long = lieferscheingrid.SelectedCells(0).Value
        If FormDataLoader.HasMatchingRecord(AuftragNr) Then
            KryptonMessageBox.Show(StringDecoder.Decode("̴ѡԢحڬهن̴ѠפܨϦ̰ž籈ɭ͈͠Ɔ͠­"), StringDecoder.Decode("!"), MessageBoxButtons.OK)
            Exit Sub
        End If

        ' Everything below runs only on a Yes answer, including the final grid reload, so
        ' answering No leaves the grid untouched.
        If KryptonMessageBox.Show(StringDecoder.Decode("̴ѡԢحڬهن̴Ѡۨ۬مҶ١܋̤޲ߢ"), StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = DialogResult.Yes Then
            Try
                Dim dbcon As New SqlConnection
                ' A second connection is needed because the readers below keep dbcon busy. ADO.NET
                ' does not allow other commands on a connection with an open SqlDataReader unless
                ' multiple active result sets are enabled.
                Dim dbcon2 As New SqlConnection
                Dim ConStr As New SqlConnectionStringBuilder

                Dim Datenbank As String = StringDecoder.Decode("")
                ConStr.DataSource = ServerName
                ConStr.InitialCatalog = DatabaseName
                ConStr.IntegratedSecurity = False
                ConStr.UserID = UserName
                ConStr.Password = Password
                dbcon.ConnectionString = ConStr.ConnectionString
                dbcon.Open()
                dbcon2.ConnectionString = ConStr.ConnectionString
                dbcon2.Open()

                ManuellVorausbezahlt = StringDecoder.Decode("")
                Dim DatumTeilRechnung As DateTime
                Dim Ort As Long
                Dim Bezeichnung As String = StringDecoder.Decode("")

                Dim SqlCommand As SqlCommand
                Dim Sql_Command As SqlCommand
                SqlCommand = New SqlCommand(StringDecoder.Decode("^ŷdžǾɴ̱ϨҸ") + AuftragNr.ToString, dbcon)
                ' The scalar is compared with 2 through late binding; a value below 2 only shows a
                ' message and nothing is written.
                If SqlCommand.ExecuteScalar() < 2 Then
                    KryptonMessageBox.Show(StringDecoder.Decode("ҦԸوۆۀ@چ܀܈քࠦଠ"), StringDecoder.Decode("!"), MessageBoxButtons.OK)
                Else
                    SqlCommand = New SqlCommand(StringDecoder.Decode("^ŷdžǾɴ̱ϨҸ") + AuftragNr.ToString, dbcon)
                    Dim Reader As SqlDataReader = SqlCommand.ExecuteReader
                    ' The loop overwrites the same variables on every row, so afterwards they hold
                    ' the values of the last row read.
                    While Reader.Read
                        DatumTeilRechnung = DateTime.Now.Date
                        Ort = Reader(StringDecoder.Decode("ȲȾԿޱ "))
                        ' The remark is the stored text with a line break and today's
                        ' ten-character date prefix appended.
                        ManuellVorausbezahlt = Reader(StringDecoder.Decode("ȲȾԿޱ ")) + Environment.NewLine + DateTime.Now.ToString.Substring(0, 10) + StringDecoder.Decode("")
                        Bezeichnung = Reader(StringDecoder.Decode("pŦɺ͵"))
                    End While
                    Reader.Close()

                    SqlCommand = New SqlCommand(StringDecoder.Decode("^ŷdžǾɴ̱ϨҸ") + AuftragNr.ToString, dbcon)
                    Reader = SqlCommand.ExecuteReader

                    ' One insert is built per row of this second reader and sent over dbcon2 while
                    ' the reader is still open on dbcon.
                    While Reader.Read
                        Dim DatumString As String = StringDecoder.Decode("")
                        DatumString = DatumString + StringDecoder.Decode("&") + DatumTeilRechnung.ToString.Substring(0, 10) + StringDecoder.Decode("%ĭ")
                        ' Single quotes in Bezeichnung are doubled so that a value such as it's
                        ' stays one SQL string literal.
                        DatumString = DatumString + StringDecoder.Decode("&") + Bezeichnung.Replace("'", "''") + StringDecoder.Decode("%ĭ")
                        DatumString = DatumString + Ort.ToString + StringDecoder.Decode("ū΋ɹмϼԮݰ")
                        DatumString = DatumString + StringDecoder.Decode("&") + ManuellVorausbezahlt.ToString + StringDecoder.Decode("%Ĩ")
                        Sql_Command = New SqlCommand(DatumString, dbcon2)
                        Dim ResultLe As String = Sql_Command.ExecuteNonQuery

                        ' The key of the row just inserted is read back on dbcon2, the same
                        ' connection as the insert. It is then used in the update that follows,
                        ' together with a column of the current reader row.
                        Sql_Command = New SqlCommand(StringDecoder.Decode("ҥ׸ڥ϶ͳաٷ"), dbcon2)
                        Dim AufPK As Long = Sql_Command.ExecuteScalar
                        Sql_Command = New SqlCommand(StringDecoder.Decode("Ƥȳ̸лҪԦ؎ޤͣC") + AufPK.ToString + StringDecoder.Decode("Ÿź˺ʻ̫зѩӨնרک̢˹͸") + Reader(StringDecoder.Decode("kť")).ToString, dbcon2)

                        ResultLe = Sql_Command.ExecuteNonQuery
                    End While

                    Reader.Close()

                    ' These three statements run on dbcon only after the reader is closed, in the
                    ' order written.
                    SqlCommand = New SqlCommand(StringDecoder.Decode("^ŷdžП̩ѼԴ ܰ߸F") + AuftragNr.ToString, dbcon)
                    Dim ResultLS As String = SqlCommand.ExecuteNonQuery
                    SqlCommand = New SqlCommand(StringDecoder.Decode("^ŷdžП̩ԵոR") + AuftragNr.ToString, dbcon)
                    ResultLS = SqlCommand.ExecuteNonQuery
                    SqlCommand = New SqlCommand(StringDecoder.Decode("^ŷdžП̩ԴڴY") + AuftragNr.ToString, dbcon)
                    ResultLS = SqlCommand.ExecuteNonQuery
                End If
                ' The connections are closed only when no exception was raised before this point.
                dbcon2.Close()
                dbcon.Close()

            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            End Try
            ' The reload sits outside the Try, so it also runs after an error was reported,
            ' showing whatever the executed statements left in the database.
            FormDataLoader.LoadDeliveryNotes()
        End If

    End Sub

    ''' <summary>
    ''' Merges the selected delivery notes into one. The first row that SelectedRows yields becomes
    ''' the target, and every selected note must return the same lookup value as the target. Each
    ''' other note then gets three statements, and the target gets a new remark and date. Any
    ''' selected note with a matching record stops everything before a connection is opened.
    ''' </summary>
    Private Sub TransferSelectedDeliveries(ByVal sender As Object, ByVal e As System.EventArgs) Handles lszusammenfassenbutton.Click
        FormDataLoader.ResetSearchBox()
        Dim vorhandenezahlungen As Boolean = False
        ' All selected rows are checked, not just the first, so one row with a matching record is
        ' enough to block the merge.
        For Each Zeile As DataGridViewRow In lieferscheingrid.SelectedRows
            If FormDataLoader.HasMatchingRecord(CLng(Zeile.Cells(0).Value)) Then
                vorhandenezahlungen = True
            End If
        Next
        If vorhandenezahlungen Then
            KryptonMessageBox.Show(StringDecoder.Decode("ɽǾʿҲҴձ׶ܿ"), StringDecoder.Decode("!"), MessageBoxButtons.OK)
            Exit Sub
        End If
        Try
            Dim ersteZeile As Boolean = True
            Dim veraendert As Boolean = False
            Dim dbcon As New SqlConnection
            Dim ConStr As New SqlConnectionStringBuilder
            Dim Bemerkung As String = StringDecoder.Decode("")
            ConStr.DataSource = ServerName
            ConStr.InitialCatalog = DatabaseName
            ConStr.IntegratedSecurity = False
            ConStr.UserID = UserName
            ConStr.Password = Password
            dbcon.ConnectionString = ConStr.ConnectionString
            dbcon.Open()
            Dim AufID As Long = 0
            Dim VonTextjawas As Long = 0
            Dim Sql_Command As SqlCommand
            ' The target is whichever row SelectedRows returns first, which follows the grid's
            ' selection order and is not necessarily the topmost row.
            For Each z As DataGridViewRow In lieferscheingrid.SelectedRows
                If ersteZeile Then
                    ersteZeile = False
                    AufID = z.Cells(0).Value
                    Sql_Command = New SqlCommand(StringDecoder.Decode("ħƽɿЭԻ۷") + AufID.ToString, dbcon)
                    VonTextjawas = Sql_Command.ExecuteScalar()
                    Sql_Command = New SqlCommand(StringDecoder.Decode("ħƽɿЭԻ۷") + AufID.ToString, dbcon)
                    ' The target's remark is extended by a line break, today's ten-character date
                    ' prefix and a fixed suffix; it is written back in the final update.
                    Bemerkung = Sql_Command.ExecuteScalar() + Environment.NewLine + DateTime.Now.ToString.Substring(0, 10) + StringDecoder.Decode("Ȣɯ̨߫")
                Else
                    Sql_Command = New SqlCommand(StringDecoder.Decode("ħƽɿЭԻ۷") + CStr(z.Cells(0).Value), dbcon)
                    ' A mismatch only sets veraendert; the loop still queries the remaining rows
                    ' and the decision comes after it. Example: selected notes with values 5, 5
                    ' and 7 give veraendert = True and no write.
                    If Sql_Command.ExecuteScalar <> VonTextjawas Then
                        veraendert = True
                    End If
                End If
            Next
            If veraendert Then
                KryptonMessageBox.Show(StringDecoder.Decode("ϔԦ͖״ؾ Ԯܲ"), StringDecoder.Decode("!"), MessageBoxButtons.OK)
            Else
                For Each z As DataGridViewRow In lieferscheingrid.SelectedRows
                    ' The target row itself is skipped, so with a single selected row nothing runs
                    ' here and only the final update is executed.
                    If Not CLng(z.Cells(0).Value) = AufID Then
                        Sql_Command = New SqlCommand(StringDecoder.Decode("ĩȬ̽еҧԿ") + AufID.ToString + StringDecoder.Decode("ĩȬ̽еҧԿ") + CStr(z.Cells(0).Value), dbcon)
                        Dim Resultz As String = Sql_Command.ExecuteNonQuery
                        Sql_Command = New SqlCommand(StringDecoder.Decode("ĩȬ̽еҧԿ") + CStr(z.Cells(0).Value), dbcon)
                        Resultz = Sql_Command.ExecuteNonQuery
                        Sql_Command = New SqlCommand(StringDecoder.Decode("ĩȬ̽еҧԿ") + CStr(z.Cells(0).Value), dbcon)
                        Resultz = Sql_Command.ExecuteNonQuery
                    End If
                Next

                ' Quotes in Bemerkung are doubled for the SQL literal, and the update addresses
                ' the target by AufID.
                Sql_Command = New SqlCommand(StringDecoder.Decode("ȨʸͦкҰ԰ֺڵަݶ߾Ln   .पǳ") + Bemerkung.Replace("'", "''") + StringDecoder.Decode("") + DateTime.Now.ToString.Substring(0, 10) + StringDecoder.Decode("ů˲̼йիվ") + AufID.ToString, dbcon)
                Dim Result As String = Sql_Command.ExecuteNonQuery

                ' The grid is reloaded only after a successful merge; after the mismatch message
                ' it stays as it was.
                FormDataLoader.LoadDeliveryNotes()
            End If
            dbcon.Close()

        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Selects every delivery note whose columns 4 and 6 contain the typed text, ignoring case, and
    ''' scrolls the first selected row into view. Both sides are lowered, and the two cells are
    ''' joined with a separator so both are searched. Example: typing Bau matches a row whose column
    ''' 6 holds Neubau.
    ''' </summary>
    Private Sub FilterDeliveryNotes(ByVal sender As Object, ByVal e As System.EventArgs) Handles lieferscheinsuchbox.TextChanged
        Dim suchwort As String = lieferscheinsuchbox.Text.ToLower
        Dim zeichenkette As String = StringDecoder.Decode("")
        Dim found As Boolean = False
        ' When the text equals the decoded comparison value, all rows are cleared and only row 0
        ' is selected, if the grid has any rows.
        If Not suchwort = StringDecoder.Decode("") Then
            For Each z As DataGridViewRow In lieferscheingrid.Rows
                z.Selected = False
                zeichenkette = (z.Cells(4).Value.ToString + StringDecoder.Decode("/") + z.Cells(6).Value.ToString).ToLower
                If zeichenkette.Contains(suchwort) Then
                    z.Selected = True
                End If
            Next
        Else
            For Each z As DataGridViewRow In lieferscheingrid.Rows
                z.Selected = False
            Next
            If lieferscheingrid.RowCount > 0 Then
                lieferscheingrid.Rows(0).Selected = True
            End If
        End If
        If lieferscheingrid.SelectedRows.Count > 0 Then
            Dim erstefindung As Boolean
            For Each zeile As DataGridViewRow In lieferscheingrid.SelectedRows
                ' found is set on the first pass, so erstefindung is True only once, and the
                ' scroll position goes to the first row in SelectedRows.
                erstefindung = Not found
                If erstefindung Then
                    found = True
                    lieferscheingrid.FirstDisplayedScrollingRowIndex = zeile.Index
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' On a double click below the header, reads column 4 of the selection as a reference whose
    ''' prefix picks the target view. Each prefix branch also needs its feature bit in BatchId; it
    ''' strips the prefix and opens the referenced record. Example: the first two-character prefix
    ''' followed by 1234, with bit 6 set, ends in LoadOrderAndSelectRow(1234).
    ''' </summary>
    Private Sub HandleGridMouseDown2(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lsposgrid.MouseDoubleClick
        ' A click at e.Y at or above ColumnHeadersHeight is on the header and is ignored. And
        ' evaluates both operands, unlike AndAlso.
        If e.Y > lsposgrid.ColumnHeadersHeight And lsposgrid.RowCount > 0 Then
            If Not lsposgrid.SelectedCells(4).Value.ToString = StringDecoder.Decode("") Then
                Dim eingabeusb As String

                eingabeusb = lsposgrid.SelectedCells(4).Value.ToString
                ' Branches are tested in order and only the first match runs; a value with no
                ' known prefix, or with its bit unset, does nothing.
                If eingabeusb.StartsWith(StringDecoder.Decode("Cņ")) And FormDataLoader.IsFeatureBitSet(BatchId, 6) Then
                    eingabeusb = eingabeusb.Substring(2, eingabeusb.Length - 2) 'erste 2 Zeichen entfernen
                    If agkpage.Visible Then KryptonNavigator9.SelectedPage = agkpage
                    KryptonNavigator18.SelectedPage = KryptonPage60
                    ' CLng needs the remainder after the prefix to be numeric, otherwise it
                    ' throws, and no Try surrounds this handler.
                    FormDataLoader.LoadOrderAndSelectRow(CLng(eingabeusb))
                ElseIf eingabeusb.StartsWith(StringDecoder.Decode("CŃ")) And FormDataLoader.IsFeatureBitSet(BatchId, 8) Then
                    eingabeusb = eingabeusb.Substring(2, eingabeusb.Length - 2)
                    KryptonNavigator9.SelectedPage = abpage
                    KryptonNavigator16.SelectedPage = KryptonPage56
                    FormDataLoader.LoadInvoiceAndSelectRow(CLng(eingabeusb))

                ElseIf eingabeusb.StartsWith(StringDecoder.Decode("W")) And FormDataLoader.IsFeatureBitSet(BatchId, 2) Then
                    ' This prefix is one character long, so only one character is removed.
                    eingabeusb = eingabeusb.Substring(1, eingabeusb.Length - 1)
                    auftragswesenpanel.Visible = False
                    FormDataLoader.SelectContractRows(CLng(eingabeusb))
                ElseIf eingabeusb.StartsWith(StringDecoder.Decode("Pņ")) And FormDataLoader.IsFeatureBitSet(BatchId, 30) Then
                    eingabeusb = eingabeusb.Substring(2, eingabeusb.Length - 2)
                    auftragswesenpanel.Visible = False
                    ' Unlike the other branches, the remainder is passed on as text without CLng.
                    FormDataLoader.LoadInvoiceDetails(eingabeusb)

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both checking and unchecking, so the Checked test limits this to the
    ''' moment the radio becomes selected. It then hides the five discount controls and shows the
    ''' order save button.
    ''' </summary>
    Private Sub NoDiscountCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles abkeinskontoradio.CheckedChanged
        If AutoRefresh Then


            If abkeinskontoradio.Checked Then

                abskontoprozenttb.Visible = False
                abskontotagetb.Visible = False
                abskontolab1.Visible = False
                abskontolab2.Visible = False
                abskontolab3.Visible = False
                auftragspeichernbutton.Visible = True

            End If
        End If
    End Sub

    ''' <summary>
    ''' Counterpart of NoDiscountCheckedChanged: shows the discount percentage, days and labels when
    ''' this radio becomes selected.
    ''' </summary>
    Private Sub DiscountCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles abskontoradio.CheckedChanged
        If AutoRefresh Then

            If abskontoradio.Checked Then
                abskontoprozenttb.Visible = True
                abskontotagetb.Visible = True
                abskontolab1.Visible = True
                abskontolab2.Visible = True
                abskontolab3.Visible = True
                auftragspeichernbutton.Visible = True


            End If
        End If
    End Sub

    ''' <summary>
    ''' Each of these four handlers reloads the order grid when a filter changes. None runs while
    ''' AutoRefresh is False, the flag this class clears while it changes controls in bulk.
    ''' </summary>
    Private Sub RefreshOnTextEdited(ByVal sender As Object, ByVal e As System.EventArgs) Handles abvonpicker.ValueChanged
        If AutoRefresh Then FormDataLoader.LoadOrderGrid()
    End Sub

    Private Sub RefreshOnPriceEdited(ByVal sender As Object, ByVal e As System.EventArgs) Handles abbispicker.ValueChanged
        If AutoRefresh Then FormDataLoader.LoadOrderGrid()
    End Sub

    Private Sub RefreshOnQuantityEdited(ByVal sender As Object, ByVal e As System.EventArgs) Handles abangebotradio.CheckedChanged
        If AutoRefresh Then FormDataLoader.LoadOrderGrid()
    End Sub

    Private Sub RefreshOnDateEdited(ByVal sender As Object, ByVal e As System.EventArgs) Handles abmanuellradio.CheckedChanged
        If AutoRefresh Then FormDataLoader.LoadOrderGrid()
    End Sub

End Class
