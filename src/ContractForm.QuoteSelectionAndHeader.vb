Imports System.Data.SqlClient
Imports System.Math

Partial Public Class ContractForm
    Inherits Form


    ''' <summary>
    ''' Creates a new, empty header row in AgghRgKopf, reloads the grid and selects that row so its
    ''' details open. Selecting the row raises GridSelectionChanged, which loads the customer and
    ''' positions for it. Any failure in these steps goes to ReportError.
    ''' </summary>
    Private Sub InsertAndSelectRow(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles agkneubutton.Click

        ResetSearchBox()
        Try

            Dim positionsnummer As Long

            Dim verbindung As New SqlConnection
            Dim verbindungsaufbau As New SqlConnectionStringBuilder
            verbindungsaufbau.DataSource = ServerName
            verbindungsaufbau.InitialCatalog = DatabaseName
            verbindungsaufbau.IntegratedSecurity = False
            verbindungsaufbau.UserID = UserName
            verbindungsaufbau.Password = Password
            verbindung.ConnectionString = verbindungsaufbau.ConnectionString
            verbindung.Open()

            ' The value obtained for PositionId through GetTextByNumber and ExecuteLongQuery is
            ' stored as RgkKundenID of the new header.
            Dim auftragsnummer As Long = ExecuteLongQuery(GetTextByNumber(PositionId))


            Dim sqlcommand As SqlCommand

            ' The new RgkID is computed inside the INSERT as the current maximum plus one, so an
            ' empty table starts at 1 and a table whose highest ID is 41 gets 42. RgDatum is the
            ' first ten characters of Now.ToString, whose layout follows the current culture. Both
            ' texts and the remarks start empty, and all amounts start at 0.
            sqlcommand = New SqlCommand("INSERT INTO AgghRgKopf (RgkID, RgDatum, RgTextKopf, RgTextEnde, RgkKundenID, RgNetto, RgBrutto, RgMwst, RgSkonto, RgBemerkungen) SELECT (SELECT COALESCE(MAX(RgkID), 0) + 1 FROM AgghRgKopf), " & "'" & Now.ToString.Substring(0, 10) & "'" & ",'', ''," & auftragsnummer.ToString & ",0,0, 0,0,''", verbindung)
            Dim rowsaffected As String = CStr(sqlcommand.ExecuteNonQuery())

            ' Reads back the highest RgkID, which is the one the INSERT above just assigned, so
            ' the new row can be found in the reloaded grid.
            sqlcommand = New SqlCommand("SELECT MAX(RgkID) FROM AgghRgKopf", verbindung)
            positionsnummer = CLng(sqlcommand.ExecuteScalar)

            ' The grid must be reloaded before the search below, otherwise the new row is not yet
            ' in agkgrid.Rows.
            LoadInvoices()

            ' Selects only the row whose first cell holds the new ID and clears every other
            ' selection. Each change raises GridSelectionChanged, and the final single selection
            ' loads that header's customer and positions.
            For Each ROW As DataGridViewRow In agkgrid.Rows

                If CLng(ROW.Cells.Item(0).Value) = positionsnummer Then
                    ROW.Selected = True
                Else : ROW.Selected = False
                End If
            Next

            ' A freshly created header has no edits to save, so the save button stays hidden. The
            ' detail navigator is switched to KryptonPage60.
            agkspeichernbutton.Visible = False
            KryptonNavigator18.SelectedPage = KryptonPage60

            verbindung.Close()

        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Radio handlers act only while AutoRefresh is True, so changes made by code while it is False
    ''' neither toggle the discount fields nor reveal the save button. Choosing no discount hides
    ''' the percentage box, the days box and their three labels, and marks the header as changed.
    ''' </summary>
    Private Sub OnNoDiscountChecked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles agkkeinskontoradio.CheckedChanged
        If AutoRefresh = True Then
            If agkkeinskontoradio.Checked = True Then
                agkskontoprozenttb.Visible = False
                agkskontotagetb.Visible = False
                agkskontolab1.Visible = False
                agkskontolab2.Visible = False
                agkskontolab3.Visible = False
                agkspeichernbutton.Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Counterpart of OnNoDiscountChecked: it shows the same five discount controls again and
    ''' reveals the save button. Only the radio that became checked acts, so the CheckedChanged
    ''' raised by the radio being unchecked does nothing.
    ''' </summary>
    Private Sub OnDiscountChecked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles agkskontoradio.CheckedChanged
        If AutoRefresh = True Then
            If agkskontoradio.Checked = True Then
                agkskontoprozenttb.Visible = True
                agkskontotagetb.Visible = True
                agkskontolab1.Visible = True
                agkskontolab2.Visible = True
                agkskontolab3.Visible = True
                agkspeichernbutton.Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adapts the header toolbar to the selection count. None hides the detail navigator and every
    ''' action button. Exactly one shows all of them and loads that row's customer and positions.
    ''' Several keep the five action buttons but hide the navigator. The save button is hidden on
    ''' every selection change, so unsaved edits lose their save button as soon as another row is
    ''' picked.
    ''' </summary>
    Private Sub GridSelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles agkgrid.SelectionChanged
        agkspeichernbutton.Visible = False
        If agkgrid.SelectedRows.Count = 0 Then
            KryptonNavigator18.Visible = False
            agkdruckenbutton.Visible = False
            agkloeschenbutton.Visible = False
            agklserzeugenbutton.Visible = False
            agkrgerzeugenbutton.Visible = False
            agkaberzeugenbutton.Visible = False
        ElseIf agkgrid.SelectedRows.Count = 1 Then
            KryptonNavigator18.Visible = True
            agkdruckenbutton.Visible = True
            agkloeschenbutton.Visible = True
            agklserzeugenbutton.Visible = True
            agkrgerzeugenbutton.Visible = True
            agkaberzeugenbutton.Visible = True
            ' LoadCustomer receives the value of the first entry in SelectedCells, converted with
            ' CLng; LoadPositions2 is called afterwards.
            LoadCustomer(CLng(agkgrid.SelectedCells.Item(0).Value))
            LoadPositions2()
        Else
            KryptonNavigator18.Visible = False
            agkdruckenbutton.Visible = True
            agkloeschenbutton.Visible = True
            agklserzeugenbutton.Visible = True
            agkrgerzeugenbutton.Visible = True
            agkaberzeugenbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Disables the whole form while CustomerSearchForm5 is shown. Show is modeless, and nothing in
    ''' this handler re-enables the form.
    ''' </summary>
    Private Sub OpenSearchForm4(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles agkanschriftaendernbutton.Click
        ResetSearchBox()
        Me.Enabled = False
        CustomerSearchForm5.Show()


    End Sub

    ''' <summary>
    ''' The five handlers from here on share one rule: while AutoRefresh is True, any edit to the
    ''' date, discount percentage, discount days, remarks or AccountTextBox reveals the save button.
    ''' While it is False, changes made by code go unnoticed.
    ''' </summary>
    Private Sub ShowSaveButtonAfterNameEdit(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles agkdatumpicker.ValueChanged
        If AutoRefresh = True Then
            agkspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowSaveButtonAfterDateEdit(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles agkskontoprozenttb.TextChanged
        If AutoRefresh = True Then
            agkspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowSaveButtonAfterAmountEdit(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles agkskontotagetb.TextChanged
        If AutoRefresh = True Then
            agkspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowSaveButtonAfterNoteEdit(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles agkbemerkungentb.TextChanged
        If AutoRefresh = True Then
            agkspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowSaveButtonAfterPriceEdit(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AccountTextBox.TextChanged
        If AutoRefresh = True Then
            agkspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' On leaving the field, the text is passed through RemoveAmpersands and written back. If that
    ''' changes the text, TextChanged fires and, with AutoRefresh set, shows the save button.
    ''' </summary>
    Private Sub FormatTextField(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AccountTextBox.Leave
        AccountTextBox.Text = RemoveAmpersands(AccountTextBox.Text)
    End Sub

    Private Sub FormatRemarkField(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles agkbemerkungentb.Leave
        agkbemerkungentb.Text = RemoveAmpersands(agkbemerkungentb.Text)
    End Sub

    ''' <summary>
    ''' Replaces the entry with what ExtractDigitsKey returns, then maps a result of exactly "1" to
    ''' "0". Any other result stays as returned.
    ''' </summary>
    Private Sub FormatDiscountDays(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles agkskontotagetb.Leave
        agkskontotagetb.Text = ExtractDigitsKey(agkskontotagetb.Text)
        If agkskontotagetb.Text = "1" Then agkskontotagetb.Text = "0"
    End Sub

    ''' <summary>
    ''' Normalises the percentage with FormatFixedLengthCode(…, 5, 2) and then caps it below 20. The
    ''' comparison converts "20" to a number, so an entry of 25 is replaced by "19,99". CDec parses
    ''' the text with the current culture, and the cap string uses a comma as the decimal separator.
    ''' </summary>
    Private Sub FormatDiscountPercent(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles agkskontoprozenttb.Leave
        agkskontoprozenttb.Text = FormatFixedLengthCode(agkskontoprozenttb.Text, 5, 2)
        If Convert.ToDouble(CDec(agkskontoprozenttb.Text)) >= "20" Then
            agkskontoprozenttb.Text = "19,99"
        End If
    End Sub

    ''' <summary>
    ''' Fills the article number list with every artikelnummer whose gruppe_id is the id of the
    ''' artikelgruppe whose name equals the selected group.
    ''' </summary>
    Private Sub LoadArticleNumbers(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles agkposartikelgruppecombo.SelectedIndexChanged

        Try

            Dim sqlreader As SqlDataReader
            Dim sqlcommand As SqlCommand
            Dim myConnection As New SqlConnection
            Dim connectString As New SqlConnectionStringBuilder

            connectString.DataSource = ServerName
            connectString.InitialCatalog = DatabaseName
            connectString.IntegratedSecurity = False
            connectString.UserID = UserName
            connectString.Password = Password
            myConnection.ConnectionString = connectString.ConnectionString
            myConnection.Open()


            sqlcommand = New SqlCommand("SELECT artikelnummer FROM artikel WHERE gruppe_id = (SELECT id FROM artikelgruppe WHERE name = '" + agkposartikelgruppecombo.SelectedItem + "')", myConnection)
            sqlreader = sqlcommand.ExecuteReader

            ' The list is cleared before filling, so numbers from the previously chosen group do
            ' not remain.
            agkposartikelnummercombo.Items.Clear()

            While sqlreader.Read
                agkposartikelnummercombo.Items.Add(sqlreader.Item("artikelnummer"))
            End While

            sqlreader.Close()

            ' Selecting the first number raises SelectedIndexChanged on agkposartikelnummercombo,
            ' which runs UpdatePositionPrices when IsReady is True. For a group with no articles,
            ' this assignment throws and the error goes to ReportError.
            agkposartikelnummercombo.SelectedIndex = 0

            myConnection.Close()

        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Copies the selected position's grid cells into the edit fields and recomputes its gross
    ''' total. The cell layout used here and in UpdatePositionPrices is: 1 quantity, 2 article
    ''' number, 3 name, 4 net line total, 5 gross line total, 7 description, 8 VAT percent, 9, 10
    ''' and 11 the three discount percents, and 12 unit price.
    ''' </summary>
    Private Sub LoadPositionDetails(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PositionGrid.SelectionChanged

        If PositionGrid.SelectedRows.Count = 0 Then
            agkposuntengroup.Visible = False
        Else
            agkposuntengroup.Visible = True


            Try

                Dim sqlcommand As SqlCommand
                Dim myConnection As New SqlConnection
                Dim connectString As New SqlConnectionStringBuilder

                connectString.DataSource = ServerName
                connectString.InitialCatalog = DatabaseName
                connectString.IntegratedSecurity = False
                connectString.UserID = UserName
                connectString.Password = Password
                myConnection.ConnectionString = connectString.ConnectionString
                myConnection.Open()

                ' IsReady is False while the fields and combos are filled, so the
                ' SelectedIndexChanged and TextChanged events raised below neither run
                ' UpdatePositionPrices nor show the save button. It is set back to True only after
                ' every field is loaded.
                IsReady = False


                Dim Menge As Decimal = CDec(PositionGrid.SelectedCells.Item(1).Value)

                PositionQuantityTextBox.Text = FormatDecimalTrimmed(CStr(Menge), 5, 3)


                NameTextBox.Text = PositionGrid.SelectedCells.Item(3).Value.ToString
                agkposbeschreibungtb.Text = PositionGrid.SelectedCells.Item(7).Value.ToString

                Dim Einzelpreis As Decimal = CDec(PositionGrid.SelectedCells.Item(12).Value)
                PositionUnitPriceTextBox.Text = FormatDecimal(CStr(Einzelpreis), 5, 2)


                Dim rechnungsrabatt As Decimal = CDec(PositionGrid.SelectedCells.Item(10).Value)
                DiscountPercentTextBox.Text = FormatDecimal(CStr(rechnungsrabatt), 5, 2)

                Dim auftragsrabatt As Decimal = CDec(PositionGrid.SelectedCells.Item(11).Value)
                OrderDiscountPercentTextBox.Text = FormatDecimal(CStr(auftragsrabatt), 5, 2)

                Dim lieferscheinrabatt As Decimal = CDec(PositionGrid.SelectedCells.Item(9).Value)
                DeliveryDiscountPercentTextBox.Text = FormatDecimal(CStr(lieferscheinrabatt), 5, 2)

                Dim mwst As Decimal = CDec(PositionGrid.SelectedCells.Item(8).Value)
                VatPercentTextBox.Text = FormatDecimal(CStr(mwst), 5, 2)


                ' Discounts compound rather than add, because each is taken from the already
                ' reduced amount. Example: quantity 2 at 10.00 gives 20.00. A 10 % discount leaves
                ' 18.00, 5 % leaves 17.10, and 0 % keeps 17.10. With 19 % VAT the gross is 20.349,
                ' which rounds to 20.35. The combined reduction is 14.5 %, not 15 %.
                Einzelpreis = Menge * Einzelpreis
                Einzelpreis -= (Einzelpreis * rechnungsrabatt) / 100
                Einzelpreis -= (Einzelpreis * auftragsrabatt) / 100
                Einzelpreis -= (Einzelpreis * lieferscheinrabatt) / 100

                Dim gesamtpreis As Decimal = Einzelpreis * (1 + (mwst / 100))
                gesamtpreis = Round(gesamtpreis, 2)
                GrossTotalTextBox.Text = FormatDecimal(CStr(gesamtpreis), 5, 2)

                ' The group is looked up from the article number and set first, because setting it
                ' runs LoadArticleNumbers, which clears and refills the number list. The number is
                ' selected afterwards so that it is found in the refilled list.
                sqlcommand = New SqlCommand("SELECT (SELECT name FROM artikelgruppe WHERE id = gruppe_id) FROM artikel WHERE artikelnummer = '" & PositionGrid.SelectedCells.Item(2).Value.ToString & "'", myConnection)
                agkposartikelgruppecombo.SelectedItem = sqlcommand.ExecuteScalar

                agkposartikelnummercombo.SelectedItem = PositionGrid.SelectedCells.Item(2).Value.ToString

                ' A stored image is shown when bild is not DBNull. Articles without an image, and
                ' bytes that BytesToImage cannot turn into an image, both fall back to the
                ' keinbild resource. The scalar query runs twice: once for the null test and once
                ' for the data.
                sqlcommand = New SqlCommand("SELECT bild FROM artikel WHERE artikelnummer = '" + agkposartikelnummercombo.SelectedItem + "'", myConnection)
                If IsDBNull(sqlcommand.ExecuteScalar) = False Then
                    Try
                        Dim byteBLOBData As Byte() = CType(sqlcommand.ExecuteScalar, Byte())
                        PositionPictureBox.Image = BytesToImage(byteBLOBData)
                    Catch ex As Exception
                        PositionPictureBox.Image = App.Resources.Resources2.keinbild
                    End Try
                Else
                    PositionPictureBox.Image = App.Resources.Resources2.keinbild
                End If


                myConnection.Close()

                IsReady = True

            Catch ex As Exception
                ReportError(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Runs when another article number is picked for the selected position. It copies that
    ''' article's price, VAT, name and description into the grid row, sets the customer discount,
    ''' and recomputes the net and gross line totals. The IsReady gate keeps it inactive while
    ''' LoadPositionDetails fills the combos.
    ''' </summary>
    Private Sub UpdatePositionPrices(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles agkposartikelnummercombo.SelectedIndexChanged

        If IsReady = True Then
            agkspeichernbutton.Visible = True

            Try


                Dim Rechnungsrabatttxt As Decimal
                Dim sqlcommand As SqlCommand
                Dim sqlreader As SqlDataReader
                Dim myConnection As New SqlConnection
                Dim connectString As New SqlConnectionStringBuilder

                connectString.DataSource = ServerName
                connectString.InitialCatalog = DatabaseName
                connectString.IntegratedSecurity = False
                connectString.UserID = UserName
                connectString.Password = Password
                myConnection.ConnectionString = connectString.ConnectionString
                myConnection.Open()

                sqlcommand = New SqlCommand("SELECT bild FROM artikel WHERE artikelnummer = '" + agkposartikelnummercombo.SelectedItem + "'", myConnection)
                If IsDBNull(sqlcommand.ExecuteScalar) = False Then
                    Try
                        Dim byteBLOBData As Byte() = CType(sqlcommand.ExecuteScalar, Byte())
                        PositionPictureBox.Image = BytesToImage(byteBLOBData)
                    Catch ex As Exception
                        PositionPictureBox.Image = App.Resources.Resources2.keinbild
                    End Try
                Else
                    PositionPictureBox.Image = App.Resources.Resources2.keinbild
                End If

                Dim siGrundPreis As Decimal = CDec(PositionGrid.SelectedCells.Item(1).Value)
                Dim AuftragsRabattp As Decimal = CDec(PositionGrid.SelectedCells.Item(10).Value) / 100
                Dim lieferscheinrabattp As Decimal = CDec(PositionGrid.SelectedCells.Item(11).Value) / 100
                Dim siTotalMwst As Decimal = CDec(PositionGrid.SelectedCells.Item(9).Value) / 100

                ' The computed netto column is '0' when the article's nettobrutto equals the
                ' @netto parameter. Such prices are taken as net; any other price is treated as
                ' including VAT.
                sqlcommand = New SqlCommand("SELECT *, preis AS vk, name AS kurzbeschreibung, CASE WHEN nettobrutto = @netto THEN '0' ELSE '' END AS netto FROM artikel WHERE artikelnummer = '" + agkposartikelnummercombo.SelectedItem + "'", myConnection)
                sqlcommand.Parameters.AddWithValue("@netto", StringDecoder.Decode("Pűɷͤ"))

                sqlreader = sqlcommand.ExecuteReader

                ' If several article rows share the number, the last one read sets the cells. If
                ' none is found, the cells keep their previous values.
                While sqlreader.Read
                    Dim artikelmwst As Decimal = CDec(sqlreader.Item("mwst"))
                    Dim vk As Decimal
                    ' A price that includes VAT is turned back into net by dividing by 1 +
                    ' VAT/100, so 119.00 at 19 % gives 100.00.
                    If sqlreader.Item("netto") = "0" Then
                        vk = CDec(sqlreader.Item("vk"))
                    Else
                        Dim vkvv As Decimal = CDec(sqlreader.Item("vk"))
                        vk = vkvv / (1 + (artikelmwst / 100))

                    End If
                    PositionGrid.SelectedCells.Item(12).Value = CStr(vk)
                    PositionGrid.SelectedCells.Item(8).Value = CStr(artikelmwst)

                    ' Cell 5 first receives the unit gross price rounded to two places. It is
                    ' overwritten with the gross line total further down.
                    PositionGrid.SelectedCells.Item(5).Value = CStr(Round(CDec(vk * (1 + (artikelmwst / 100))), 2))

                    PositionGrid.SelectedCells.Item(3).Value = sqlreader.Item("kurzbeschreibung")
                    PositionGrid.SelectedCells.Item(7).Value = sqlreader.Item("beschreibung")


                    PositionGrid.SelectedCells.Item(2).Value = agkposartikelnummercombo.SelectedItem

                End While
                sqlreader.Close()

                ' The discount cell gets the value looked up for the article only when
                ' HasMatchingRow is True for the customer number in agkkundennummerlab. Otherwise
                ' Rechnungsrabatttxt keeps its Decimal default, so the discount becomes 0.
                If HasMatchingRow(agkkundennummerlab.Text) = True Then
                    Rechnungsrabatttxt = QueryDecimalValue(ExecuteScalarLong(CStr(agkposartikelnummercombo.SelectedItem)))
                End If

                PositionGrid.SelectedCells.Item(10).Value = Rechnungsrabatttxt.ToString

                NameTextBox.Text = PositionGrid.SelectedCells.Item(3).Value.ToString
                agkposbeschreibungtb.Text = PositionGrid.SelectedCells.Item(7).Value.ToString

                Dim Menge As Decimal = CDec(PositionGrid.SelectedCells.Item(1).Value)
                PositionQuantityTextBox.Text = FormatDecimalTrimmed(CStr(Menge), 5, 3)

                Dim Einzelpreis As Decimal = CDec(PositionGrid.SelectedCells.Item(12).Value)
                PositionUnitPriceTextBox.Text = FormatDecimal(CStr(Einzelpreis), 5, 2)

                Dim rechnungsrabatt As Decimal = CDec(PositionGrid.SelectedCells.Item(10).Value)
                DiscountPercentTextBox.Text = FormatDecimal(CStr(rechnungsrabatt), 5, 2)

                Dim auftragsrabatt As Decimal = CDec(PositionGrid.SelectedCells.Item(11).Value)
                OrderDiscountPercentTextBox.Text = FormatDecimal(CStr(auftragsrabatt), 5, 2)

                Dim lieferscheinrabatt As Decimal = CDec(PositionGrid.SelectedCells.Item(9).Value)
                DeliveryDiscountPercentTextBox.Text = FormatDecimal(CStr(lieferscheinrabatt), 5, 2)

                Dim mwst As Decimal = CDec(PositionGrid.SelectedCells.Item(8).Value)
                VatPercentTextBox.Text = FormatDecimal(CStr(mwst), 5, 2)


                ' Same compounding computation as in LoadPositionDetails, based on the values just
                ' written back to the row.
                Einzelpreis = Menge * Einzelpreis
                Einzelpreis -= (Einzelpreis * rechnungsrabatt) / 100
                Einzelpreis -= (Einzelpreis * auftragsrabatt) / 100
                Einzelpreis -= (Einzelpreis * lieferscheinrabatt) / 100

                Dim gesamtpreis As Decimal = Einzelpreis * (1 + (mwst / 100))
                gesamtpreis = Round(gesamtpreis, 2)
                GrossTotalTextBox.Text = FormatDecimal(CStr(gesamtpreis), 5, 2)


                ' Cell 4 gets the discounted net line total and cell 5 the gross line total. Both
                ' are rounded to two places and formatted with FormatDecimal(…, 6, 2).
                PositionGrid.SelectedCells.Item(4).Value = FormatDecimal(CStr(Round(Einzelpreis, 2)), 6, 2)
                PositionGrid.SelectedCells.Item(5).Value = FormatDecimal(CStr(Round(gesamtpreis, 2)), 6, 2)

                myConnection.Close()


            Catch ex As Exception
                ReportError(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Quantity edits show the save button only once IsReady is True, so the quantity written by
    ''' LoadPositionDetails does not count as an edit.
    ''' </summary>
    Private Sub ShowSaveButtonIfReady(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PositionQuantityTextBox.TextChanged
        If IsReady = True Then
            agkspeichernbutton.Visible = True
        End If
    End Sub


End Class
