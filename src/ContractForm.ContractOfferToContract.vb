Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs only after the user answers Yes. For each selected ContractGrid row, it reads the key
    ''' in cell 0 and queries source rows by that key on one connection. For every row returned, it
    ''' assembles one SQL statement from decoded fragments and column values, then runs it on the
    ''' second connection. Afterwards it shows a result message and reloads the grid. There is no
    ''' transaction around the loop, so statements already executed for earlier rows stay in place
    ''' when a later row throws.
    ''' </summary>
    Private Sub SubmitSelectedOrders(ByVal sender As Object, ByVal e As System.EventArgs) Handles agvvertragerzeugenbutton.Click
        ' Runs before the confirmation prompt, so the search box is reset even when the user
        ' answers No.
        FormDataLoader.ResetSearchBox()
        Dim auftragsschreiberverbindung As System.Data.SqlClient.SqlConnection
        Dim vertragsschreiberverbindung As System.Data.SqlClient.SqlConnection
        Dim builder As System.Data.SqlClient.SqlConnectionStringBuilder
        Dim stringgenerator As String
        Dim protokollergebnis As String
        Dim kopiervorlagennummer As Long
        Dim antwort As Boolean
        ' antwort is True only for the Yes button; any other result skips the whole block, and no
        ' connection is opened.
        antwort = ComponentFactory.Krypton.Toolkit.KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes
        If antwort = True Then
        Try
                ' Two connections are needed because the reader on the first stays open while the
                ' second runs lookups and the generated statement. SqlClient refuses a second
                ' command on a connection with an open reader unless multiple active result sets
                ' are enabled.
                auftragsschreiberverbindung = New Data.SqlClient.SqlConnection()
                vertragsschreiberverbindung = New Data.SqlClient.SqlConnection()
                ' Both connections share one connection string built from the form's server,
                ' database and SQL login values. Integrated security is switched off explicitly.
                builder = New System.Data.SqlClient.SqlConnectionStringBuilder
                builder.DataSource = ServerName
                builder.InitialCatalog = DatabaseName
                builder.IntegratedSecurity = False
                builder.UserID = UserName
                builder.Password = Password
                auftragsschreiberverbindung.ConnectionString = builder.ConnectionString
                auftragsschreiberverbindung.Open()
                vertragsschreiberverbindung.ConnectionString = builder.ConnectionString
                vertragsschreiberverbindung.Open()
                ' Each selected row is handled on its own. A failure on any row leaves the loop
                ' through the Catch, so rows after it are not processed.
                For Each auftragszeile As DataGridViewRow In ContractGrid.SelectedRows
                    ' CLng of cell 0 throws for an empty or non-numeric cell, which ends the batch
                    ' through ReportError.
                    kopiervorlagennummer = CLng(auftragszeile.Cells(0).Value)
                    Dim auftragsschreiberbefehl As New Data.SqlClient.SqlCommand(StringDecoder.Decode("ůƅɻ͸ⱯҭՖݟ") & kopiervorlagennummer.ToString, auftragsschreiberverbindung)
                    Dim auftragsschreiberdatenleser As Data.SqlClient.SqlDataReader = auftragsschreiberbefehl.ExecuteReader
                    ' Each source row yields exactly one generated statement. A key with no source
                    ' rows produces nothing, but it still counts toward the message shown later.
                    Do While auftragsschreiberdatenleser.Read
                        ' The opening of the statement is fixed text, built from several decoded
                        ' fragments before any column value is added.
                        stringgenerator = StringDecoder.Decode("ŮƟɵͽⱸҦՑݡ")
                        stringgenerator = stringgenerator + StringDecoder.Decode("řƖɿ΅ⱯҽՁ")
                        stringgenerator = stringgenerator + StringDecoder.Decode("ŗƚɻ͹ⱤҥՕݜࡦࢾ")
                        stringgenerator = stringgenerator + StringDecoder.Decode("uŶɦͫѲևݞࡩ")
                        stringgenerator = stringgenerator + StringDecoder.Decode("ŰƏɰͳ")
                        stringgenerator = stringgenerator + StringDecoder.Decode("řſɵ΅Ŋ")
                        stringgenerator = stringgenerator + StringDecoder.Decode("ŖƋəΏōҤՍ")
                        stringgenerator = stringgenerator + StringDecoder.Decode("ŻƂɨ")
                        stringgenerator = stringgenerator + StringDecoder.Decode("Ŷƃɨͳ")
                        Dim kontaktstringarray() As String
                        ' String.Concat joins the prefix with two reader columns, each followed by
                        ' the same decoded separator fragment.
                        kontaktstringarray = New String() {stringgenerator, auftragsschreiberdatenleser(StringDecoder.Decode("ţƕɵΙ")), StringDecoder.Decode("-"), auftragsschreiberdatenleser(StringDecoder.Decode("ŝƟɼͽ")), StringDecoder.Decode("-")}
                        stringgenerator = String.Concat(kontaktstringarray)
                        ' Date-like columns go through ReplaceDashesWithSlash before being
                        ' appended. Every value is closed by the same separator fragment, which
                        ' keeps the value list aligned with the column list.
                        stringgenerator = stringgenerator + FormDataLoader.ReplaceDashesWithSlash(auftragsschreiberdatenleser(StringDecoder.Decode("uŶɦͫѲ")).ToString) + StringDecoder.Decode("-")
                        stringgenerator = stringgenerator + FormDataLoader.ReplaceDashesWithSlash(auftragsschreiberdatenleser(StringDecoder.Decode("ũƽɦθѶ")).ToString) + StringDecoder.Decode("-")
                        stringgenerator = stringgenerator + StringDecoder.Decode("ķƀ")
                        ' This pattern repeats for every flag column below. The column is compared
                        ' with one decoded constant; a match appends one fixed fragment, and any
                        ' other value appends the alternative fragment.
                        If auftragsschreiberdatenleser(StringDecoder.Decode("ů")) = StringDecoder.Decode("Pűɷͤ") Then
                            stringgenerator = stringgenerator + StringDecoder.Decode("Ĵ ")
                        Else
                            stringgenerator = stringgenerator + StringDecoder.Decode("Īƚ")
                        End If
                        If auftragsschreiberdatenleser(StringDecoder.Decode("ŰƏ")) = StringDecoder.Decode("Pűɷͤ") Then
                            stringgenerator = stringgenerator + StringDecoder.Decode("Ĵ ")
                        Else
                            stringgenerator = stringgenerator + StringDecoder.Decode("Īƚ")
                        End If
                        stringgenerator = stringgenerator + FormDataLoader.ReplaceDashesWithSlash(auftragsschreiberdatenleser(StringDecoder.Decode("řſ")).ToString) + StringDecoder.Decode("-")
                        ' This value is wrapped in decoded fragments on both sides. Unlike the
                        ' values at the later steps, its single quotes are not doubled.
                        stringgenerator += StringDecoder.Decode("&") + auftragsschreiberdatenleser(StringDecoder.Decode("ŖƋ")) + StringDecoder.Decode("%ĭ")
                        stringgenerator = stringgenerator & auftragsschreiberdatenleser(StringDecoder.Decode("ŝƟ")) & StringDecoder.Decode("-")
                        stringgenerator = stringgenerator & auftragsschreiberdatenleser(StringDecoder.Decode("ŻƂ")) & StringDecoder.Decode("-")
                        stringgenerator = stringgenerator & auftragsschreiberdatenleser(StringDecoder.Decode("Ŷƃ")) & StringDecoder.Decode("-")
                        If auftragsschreiberdatenleser(StringDecoder.Decode("ũƽ")) = StringDecoder.Decode("Pűɷͤ") Then
                            stringgenerator = stringgenerator + StringDecoder.Decode("Ĵ ")
                        Else
                            stringgenerator = stringgenerator + StringDecoder.Decode("Īƚ")
                        End If
                        If auftragsschreiberdatenleser(StringDecoder.Decode("ŰƐ")) = StringDecoder.Decode("Pűɷͤ") Then
                            stringgenerator = stringgenerator + StringDecoder.Decode("Ĵ ")
                        Else
                            stringgenerator = stringgenerator + StringDecoder.Decode("Īƚ")
                        End If
                        If auftragsschreiberdatenleser(StringDecoder.Decode("ŵƘ")) = StringDecoder.Decode("Pűɷͤ") Then
                            stringgenerator = stringgenerator + StringDecoder.Decode("Ĵ ")
                        Else
                            stringgenerator = stringgenerator + StringDecoder.Decode("Īƚ")
                        End If
                        If auftragsschreiberdatenleser(StringDecoder.Decode("řƂ")) = StringDecoder.Decode("Pűɷͤ") Then
                            stringgenerator = stringgenerator + StringDecoder.Decode("Ĵ ")
                        Else
                            stringgenerator = stringgenerator + StringDecoder.Decode("Īƚ")
                        End If
                        If auftragsschreiberdatenleser(StringDecoder.Decode("ţƕ")) = StringDecoder.Decode("Pűɷͤ") Then
                            stringgenerator = stringgenerator + StringDecoder.Decode("Ĵ ")
                        Else
                            stringgenerator = stringgenerator + StringDecoder.Decode("Īƚ")
                        End If
                        If auftragsschreiberdatenleser(StringDecoder.Decode("ŖƎ")) = StringDecoder.Decode("Pűɷͤ") Then
                            stringgenerator = stringgenerator + StringDecoder.Decode("Ĵ ")
                        Else
                            stringgenerator = stringgenerator + StringDecoder.Decode("Īƚ")
                        End If
                        If auftragsschreiberdatenleser(StringDecoder.Decode("ŗƊ")) = StringDecoder.Decode("Pűɷͤ") Then
                            stringgenerator = stringgenerator + StringDecoder.Decode("Ĵ ")
                        Else
                            stringgenerator = stringgenerator + StringDecoder.Decode("Īƚ")
                        End If
                        If auftragsschreiberdatenleser(StringDecoder.Decode("ŻƜ")) = StringDecoder.Decode("Pűɷͤ") Then
                            stringgenerator = stringgenerator + StringDecoder.Decode("Ĵ ")
                        Else
                            stringgenerator = stringgenerator + StringDecoder.Decode("Īƚ")
                        End If
                        If auftragsschreiberdatenleser(StringDecoder.Decode("Ű")) = StringDecoder.Decode("Pűɷͤ") Then
                            stringgenerator = stringgenerator + StringDecoder.Decode("Ĵ ")
                        Else
                            stringgenerator = stringgenerator + StringDecoder.Decode("Īƚ")
                        End If
                        If auftragsschreiberdatenleser(StringDecoder.Decode("ƭ")) = StringDecoder.Decode("Pűɷͤ") Then
                            stringgenerator = stringgenerator + StringDecoder.Decode("Ĵ ")
                        Else
                            stringgenerator = stringgenerator + StringDecoder.Decode("Īƚ")
                        End If
                        If auftragsschreiberdatenleser(StringDecoder.Decode("ŷƚ")) = StringDecoder.Decode("Pűɷͤ") Then
                            stringgenerator = stringgenerator + StringDecoder.Decode("Ĵ ")
                        Else
                            stringgenerator = stringgenerator + StringDecoder.Decode("Īƚ")
                        End If
                        Dim vertragsschreiberbefehlzwo As Data.SqlClient.SqlCommand
                        ' Second lookup on the other connection: a scalar query built around one
                        ' reader column. If no row comes back, CStr(Nothing) yields an empty
                        ' string, so an empty value is appended rather than an error being raised.
                        vertragsschreiberbefehlzwo = New Data.SqlClient.SqlCommand(StringDecoder.Decode("ˡɖϊ﹍") + auftragsschreiberdatenleser(StringDecoder.Decode("Źƣ")).ToString + StringDecoder.Decode("ˎȮτ‗"), vertragsschreiberverbindung)
                        stringgenerator = stringgenerator + CStr(vertragsschreiberbefehlzwo.ExecuteScalar) + StringDecoder.Decode("-")
                        stringgenerator = stringgenerator & auftragsschreiberdatenleser(StringDecoder.Decode("Ųƛ")) & StringDecoder.Decode("-")
                        stringgenerator = stringgenerator & auftragsschreiberdatenleser(StringDecoder.Decode("řƐ")) & StringDecoder.Decode("-")
                        stringgenerator = stringgenerator & auftragsschreiberdatenleser(StringDecoder.Decode("ųƙ")) & StringDecoder.Decode("-")
                        stringgenerator = stringgenerator & auftragsschreiberdatenleser(StringDecoder.Decode("Ŗƈ")) & StringDecoder.Decode("-")
                        If auftragsschreiberdatenleser(StringDecoder.Decode("ůƅ")) = StringDecoder.Decode("Pűɷͤ") Then
                            stringgenerator = stringgenerator + StringDecoder.Decode("Ĵ ")
                        Else
                            stringgenerator = stringgenerator + StringDecoder.Decode("Īƚ")
                        End If
                        ' QueryStringById resolves a numeric column to text. Single quotes in that
                        ' text and in the following column are doubled, so they stay inside the
                        ' quoted literals of the generated statement.
                        stringgenerator += StringDecoder.Decode("&") + FormDataLoader.QueryStringById(CLng(auftragsschreiberdatenleser(StringDecoder.Decode("Ŭƞ")))).Replace("'", "''") + StringDecoder.Decode("$ĮȦ") + auftragsschreiberdatenleser(StringDecoder.Decode("ŴƝ")).ToString.Replace("'", "''") + StringDecoder.Decode("%ĭ")
                        stringgenerator += StringDecoder.Decode("&") + auftragsschreiberdatenleser(StringDecoder.Decode("Ľǽ")).ToString.Replace("'", "''") + StringDecoder.Decode("%ĭ")
                        stringgenerator = stringgenerator + FormDataLoader.ReplaceDashesWithSlash(auftragsschreiberdatenleser(StringDecoder.Decode("ŷƚ")).ToString) + StringDecoder.Decode("-")
                        stringgenerator = stringgenerator + FormDataLoader.ReplaceDashesWithSlash(auftragsschreiberdatenleser(StringDecoder.Decode("ţƣ")).ToString) + StringDecoder.Decode("-")
                        stringgenerator = stringgenerator + FormDataLoader.ReplaceDashesWithSlash(auftragsschreiberdatenleser(StringDecoder.Decode("ŗƋ")).ToString) + StringDecoder.Decode("-")
                        If auftragsschreiberdatenleser(StringDecoder.Decode("ů")) = StringDecoder.Decode("Pűɷͤ") Then
                            stringgenerator = stringgenerator + StringDecoder.Decode("Ĵ ")
                        Else
                            stringgenerator = stringgenerator + StringDecoder.Decode("Īƚ")
                        End If
                        ' A fixed decoded fragment is inserted here, between the flag values and
                        ' the next reader column.
                        stringgenerator = stringgenerator + StringDecoder.Decode("Ĳɵᴄⱸ")
                        stringgenerator = stringgenerator + auftragsschreiberdatenleser(StringDecoder.Decode("ťǳ")).ToString + StringDecoder.Decode("-")
                        stringgenerator += StringDecoder.Decode("")
                        ' Takes the first ten characters of the current date's default ToString
                        ' text. That holds exactly the date part only where the culture writes
                        ' dates with ten characters; otherwise time or separator characters spill
                        ' in.
                        stringgenerator += StringDecoder.Decode("&") + DateTime.Now.Date.ToString.Substring(0, 10) + StringDecoder.Decode("%ĭ")
                        ' When the checked column holds a value, escaped column text is appended
                        ' twice inside decoded fragments. A database null appends a fixed decoded
                        ' fragment instead.
                        If Not IsDBNull(auftragsschreiberdatenleser(StringDecoder.Decode("Ŵƕ"))) Then
                            stringgenerator += StringDecoder.Decode("&") + auftragsschreiberdatenleser(StringDecoder.Decode("ŴƝ")).ToString.Replace("'", "''") + StringDecoder.Decode("$ĮȦ") + auftragsschreiberdatenleser(StringDecoder.Decode("ŴƝ")).ToString.Replace("'", "''") + StringDecoder.Decode("%ĭ")
                        Else
                            stringgenerator += StringDecoder.Decode("ˎȭӆ♶Ѵܩऌ")
                        End If
                        stringgenerator = stringgenerator + FormDataLoader.ReplaceDashesWithSlash(auftragsschreiberdatenleser(StringDecoder.Decode("Ŷƌ")).ToString) + StringDecoder.Decode("-")
                        If auftragsschreiberdatenleser(StringDecoder.Decode("ŰƐ")) = StringDecoder.Decode("Pűɷͤ") Then
                            stringgenerator = stringgenerator + StringDecoder.Decode("Ĵ ")
                        Else
                            stringgenerator = stringgenerator + StringDecoder.Decode("Īƚ")
                        End If
                        ' The last fragment adds one more column and closes the statement.
                        ' ExecuteNonQuery then runs it, and the affected-row count is kept as
                        ' text.
                        stringgenerator = stringgenerator + StringDecoder.Decode("2ĭ") + auftragsschreiberdatenleser(StringDecoder.Decode("kť")).ToString + StringDecoder.Decode("(")
                        vertragsschreiberbefehlzwo = New Data.SqlClient.SqlCommand(stringgenerator, vertragsschreiberverbindung)
                        protokollergebnis = CStr(vertragsschreiberbefehlzwo.ExecuteNonQuery)
                    Loop
                    ' The reader must be closed before the next selected row, because the next
                    ' ExecuteReader on the same connection fails while it is open.
                    auftragsschreiberdatenleser.Close()
                Next
                ' Both connections are closed here on the success path only; the Catch does not
                ' close them.
                vertragsschreiberverbindung.Close()
                auftragsschreiberverbindung.Close()
                ' The message depends on the number of selected rows, not on the number of
                ' statements executed. Exactly one row gets the fixed text; otherwise the count is
                ' embedded, for example 3 selected rows give the count 3.
                If ContractGrid.SelectedRows.Count = 1 Then
                    ComponentFactory.Krypton.Toolkit.KryptonMessageBox.Show(StringDecoder.Decode("Ƴʈӈⱄ࠳ߗџ"), StringDecoder.Decode("!"), MessageBoxButtons.OK)
                Else
                    ComponentFactory.Krypton.Toolkit.KryptonMessageBox.Show(StringDecoder.Decode("Bǿɰ̡") + ContractGrid.SelectedRows.Count.ToString + StringDecoder.Decode("ӀңԴ̰જࢰߺ"), StringDecoder.Decode("!"), MessageBoxButtons.OK)
                End If
                ' Reloads the grid so the results of the generated statements appear.
                FormDataLoader.FillContractGrid()
            Catch ex As System.Exception
                FormDataLoader.ReportError(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Responds to a double-click on ContractGrid. It runs only if feature bit 2 is set for
    ''' BatchId, the click lies below the header, rows exist, and the second selected cell converts
    ''' to True. It then resolves the row to a customer position, creating a record when none is
    ''' found, and switches to the customer view. Finally it selects the matching contract rows.
    ''' </summary>
    Private Sub OnOrdersGridMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ContractGrid.MouseDoubleClick

        If FormDataLoader.IsFeatureBitSet(BatchId, 2) Then
            ' Comparing e.Y with ColumnHeadersHeight ignores double-clicks on the header. And
            ' evaluates both conditions, unlike AndAlso.
            If e.Y > ContractGrid.ColumnHeadersHeight And ContractGrid.RowCount > 0 Then
                ' SelectedCells(1) is the second entry of the selection collection rather than a
                ' fixed column. It yields a cell of the clicked row when a single full row is
                ' selected.
                If CBool(ContractGrid.SelectedCells(1).Value) Then
                    auftragswesenpanel.Visible = False
                    Try
                        Dim agverbindung As System.Data.SqlClient.SqlConnection
                        Dim builder As System.Data.SqlClient.SqlConnectionStringBuilder
                        Dim agcount As Long
                        builder = New System.Data.SqlClient.SqlConnectionStringBuilder
                        builder.DataSource = ServerName
                        builder.InitialCatalog = DatabaseName
                        builder.IntegratedSecurity = False
                        builder.UserID = UserName
                        builder.Password = Password
                        agverbindung = New Data.SqlClient.SqlConnection()
                        agverbindung.ConnectionString = builder.ConnectionString
                        agverbindung.Open()
                        Dim agbefehl As New Data.SqlClient.SqlCommand(StringDecoder.Decode("ˌȝӘ℣ѫԴؽमࡩࢿࠜՆ") + ContractGrid.SelectedCells(0).Value.ToString, agverbindung)
                        Dim tv As Long
                        ' ExecuteScalar runs twice when its result is not DBNull. When no row
                        ' matches, ExecuteScalar returns Nothing, which is not DBNull, so tv
                        ' becomes 0. The DBNull branch also yields 0, because assigning Nothing to
                        ' a Long gives 0.
                        If IsDBNull(agbefehl.ExecuteScalar) = False Then
                            tv = agbefehl.ExecuteScalar
                        Else
                            tv = Nothing
                        End If

                        agbefehl = New Data.SqlClient.SqlCommand(StringDecoder.Decode("ˌȝӘ℣ѫԴؽमࡩࢿࠜՆˌȝӘ℣ѫԴؽमࡩࢿࠜՆ ") & ContractGrid.SelectedCells(0).Value, agverbindung)
                        ' The scalar is cast to Integer and passed through ExecuteStringQuery, and
                        ' FindNumberByKey turns the result into a number. -1 means no match.
                        agcount = FormDataLoader.FindNumberByKey(FormDataLoader.ExecuteStringQuery(CInt(agbefehl.ExecuteScalar)))
                        ' On no match, pending changes are cleared and SaveInvoiceRecord is called
                        ' before the same lookup is repeated. If the lookup still returns -1,
                        ' PositionId becomes -1.
                        If agcount = -1 Then
                            HasPendingChanges = False

                            FormDataLoader.SaveInvoiceRecord()
                            agcount = FormDataLoader.FindNumberByKey(FormDataLoader.ExecuteStringQuery(CInt(agbefehl.ExecuteScalar)))
                        End If
                        kundenpanel.Visible = True
                        ' Both panel headings receive the same decoded text.
                        verlagspanel.ValuesSecondary.Heading = StringDecoder.Decode("˙Ȗӆ℣ѫ")
                        kundenpanel.ValuesPrimary.Heading = StringDecoder.Decode("˙Ȗӆ℣ѫ")
                        FormDataLoader.LoadFormLists()
                        ' CInt throws OverflowException for a Long outside the Integer range; the
                        ' Catch reports it.
                        PositionId = CInt(agcount)
                        ' PositionId must be set before ShowCustomerInvoices, which receives it as
                        ' its argument.
                        FormDataLoader.ShowCustomerInvoices(PositionId)
                        ' The contracts page is selected only when it is visible; otherwise the
                        ' navigator keeps its current page.
                        If kdvertraegepage.Visible = True Then
                            KryptonNavigator1.SelectedPage = kdvertraegepage
                        End If
                        vertragsnavigator.SelectedPage = KryptonPage23
                        ' Every row whose cell 2 equals tv becomes selected. Existing selections
                        ' are not cleared, and when tv is 0 all rows with 0 in that cell are
                        ' selected.
                        For Each eingabe As DataGridViewRow In vertragsgrid.Rows
                            If CLng(eingabe.Cells(2).Value) = tv Then
                                eingabe.Selected = True
                            End If
                        Next
                        ' The connection is closed only when no exception occurred.
                        agverbindung.Close()
                    Catch ex As System.Exception
                        FormDataLoader.ReportError(ex)
                    End Try
                End If
            End If
        End If
    End Sub
End Class
