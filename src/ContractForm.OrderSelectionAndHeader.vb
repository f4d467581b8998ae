Imports System.Data.SqlClient
Partial Public Class ContractForm

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reloads the order grid when this radio button changes, but only while AutoRefresh is True.
    ''' Changes made while it is False cause no query.
    ''' </summary>
    Private Sub ReloadIfLoadedOnNumberChange(sender As Object, e As EventArgs) Handles abkombiradio.CheckedChanged
        If AutoRefresh = True Then
            FormDataLoader.LoadOrderGrid()
        End If
    End Sub

    ''' <summary>
    ''' Same rule as the handler above, for the second radio button.
    ''' </summary>
    Private Sub ReloadIfLoadedOnNameChange(sender As Object, e As EventArgs) Handles abegalradio.CheckedChanged
        If AutoRefresh = True Then
            FormDataLoader.LoadOrderGrid()
        End If
    End Sub

    ''' <summary>
    ''' Same AutoRefresh-guarded reload, for a change in the check state of DeliveryCreatedCheckBox.
    ''' </summary>
    Private Sub ReloadIfLoadedOnDateChange(sender As Object, e As EventArgs) Handles DeliveryCreatedCheckBox.CheckStateChanged
        If AutoRefresh = True Then
            FormDataLoader.LoadOrderGrid()
        End If
    End Sub

    ''' <summary>
    ''' Same AutoRefresh-guarded reload, for a change in the check state of DocumentCreatedCheckBox.
    ''' </summary>
    Private Sub ReloadIfLoadedOnStatusChange(sender As Object, e As EventArgs) Handles DocumentCreatedCheckBox.CheckStateChanged
        If AutoRefresh = True Then
            FormDataLoader.LoadOrderGrid()
        End If
    End Sub

    ''' <summary>
    ''' Any change of order selection hides the save button, including the reselection done after
    ''' SaveOrder. With no row selected, every action is hidden. With one row, the navigator is
    ''' shown and that order's customer details and positions are loaded. With several rows, the
    ''' action buttons stay available but the navigator is hidden, because details are loaded only
    ''' for a single order.
    ''' </summary>
    Private Sub OnOrderGridSelectionChanged(sender As Object, e As EventArgs) Handles auftragsgrid.SelectionChanged

        auftragspeichernbutton.Visible = False

        If auftragsgrid.SelectedRows.Count = 0 Then
            KryptonNavigator16.Visible = False
            abdruckenbutton.Visible = False
            abloeschenbutton.Visible = False
            ablserzeugenbutton.Visible = False
            abrgerzeugenbutton.Visible = False
        ElseIf auftragsgrid.SelectedRows.Count = 1 Then
            KryptonNavigator16.Visible = True
            abdruckenbutton.Visible = True
            abloeschenbutton.Visible = True
            ablserzeugenbutton.Visible = True
            abrgerzeugenbutton.Visible = True
            ' The first selected cell is read as the order id, which relies on full-row selection.
            FormDataLoader.LoadCustomerDetails(CLng(auftragsgrid.SelectedCells(0).Value))
            FormDataLoader.LoadPositionGrid2()
        Else
            KryptonNavigator16.Visible = False
            abdruckenbutton.Visible = True
            abloeschenbutton.Visible = True
            ablserzeugenbutton.Visible = True
            abrgerzeugenbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Disables this whole form while CustomerSearchForm4 is shown without blocking. The form stays
    ''' disabled until something sets Enabled back to True.
    ''' </summary>
    Private Sub OpenSearchForm3(sender As Object, e As EventArgs) Handles abanschriftaendernbutton.Click
        FormDataLoader.ResetSearchBox()
        Me.Enabled = False
        CustomerSearchForm4.Show()
    End Sub

    ''' <summary>
    ''' Fills the item-number combo with every artikeltabelle entry whose group column equals the
    ''' selected group. The column names come from App2 fields, and quotes in the group name are
    ''' doubled. If no entry matches, SelectedIndex = 0 throws and the error is reported, leaving
    ''' the combo empty.
    ''' </summary>
    Private Sub LoadItemNumbers(sender As Object, e As EventArgs) Handles abposartikelgruppecombo.SelectedIndexChanged

        Try
            Dim erg As SqlDataReader
            Dim comm As SqlCommand

            Dim conn As New SqlConnection
            Dim builder As New SqlConnectionStringBuilder
            builder.DataSource = ServerName
            builder.InitialCatalog = DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = UserName
            builder.Password = Password
            conn.ConnectionString = builder.ConnectionString
            conn.Open()

            comm = New SqlCommand("select " + App2.dateinummer + " from artikeltabelle where " + App2.dateiartikelgruppe + " = '" + Replace(CStr(abposartikelgruppecombo.SelectedItem), "'", "''") + "'", conn)
            erg = comm.ExecuteReader

            abposartikelnummercombo.Items.Clear()

            Do While erg.Read
                abposartikelnummercombo.Items.Add(erg.Item(App2.dateinummer))
            Loop
            erg.Close()
            ' Selecting index 0 raises SelectedIndexChanged on the number combo.
            ' CalculatePositionTotals then acts only if IsReady is True.
            abposartikelnummercombo.SelectedIndex = 0

            conn.Close()

        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the position boxes from the selected abposgrid row, shows the computed total, and sets
    ''' the group and number combos and the picture from artikeltabelle. With no row selected, only
    ''' the lower group is hidden.
    ''' </summary>
    Private Sub OnPositionGridSelectionChanged(sender As Object, e As EventArgs) Handles abposgrid.SelectionChanged
        If abposgrid.SelectedRows.Count = 0 Then
            abposuntengroup.Visible = False
        Else
            abposuntengroup.Visible = True

            Try
                Dim conn As New SqlConnection
                Dim builder As New SqlConnectionStringBuilder
                builder.DataSource = ServerName
                builder.InitialCatalog = DatabaseName
                builder.IntegratedSecurity = False
                builder.UserID = UserName
                builder.Password = Password
                conn.ConnectionString = builder.ConnectionString
                conn.Open()
                ' IsReady is set to False so that the box and combo changes below do not show the
                ' save button or start a recalculation. If anything throws before IsReady is set
                ' back, it stays False, and all IsReady-guarded handlers do nothing.
                IsReady = False
                Dim menge7 As Decimal = abposgrid.SelectedCells(1).Value
                abpostb1.Text = FormDataLoader.FormatDecimalTrimmed(menge7, 5, 3)
                abposnametb.Text = abposgrid.SelectedCells(3).Value.ToString
                abposbeschreibungtb.Text = abposgrid.SelectedCells(7).Value.ToString
                Dim preis8 As Decimal = abposgrid.SelectedCells(12).Value
                abpostb2.Text = FormDataLoader.FormatDecimal(preis8, 5, 2)
                Dim rabattb12 As Decimal = abposgrid.SelectedCells(10).Value
                abpostb3.Text = FormDataLoader.FormatDecimal(rabattb12, 5, 2)
                Dim rabatta13 As Decimal = abposgrid.SelectedCells(11).Value
                abpostb4.Text = FormDataLoader.FormatDecimal(rabatta13, 5, 2)

                Dim rabatt14 As Decimal = abposgrid.SelectedCells(9).Value
                abpostb5.Text = FormDataLoader.FormatDecimal(rabatt14, 5, 2)
                Dim mwst As Decimal = abposgrid.SelectedCells(8).Value
                abpostb6.Text = FormDataLoader.FormatDecimal(mwst, 5, 2)

                ' This is the same compounding chain as the Leave handlers. Here only the total
                ' box is set, and cells 4 and 5 are left unchanged.
                preis8 = menge7 * preis8
                preis8 = preis8 - preis8 * rabattb12 / 100
                preis8 = preis8 - preis8 * rabatta13 / 100

                preis8 = preis8 - preis8 * rabatt14 / 100

                Dim gesamt9 As Decimal = preis8 * (1 + (mwst / 100))
                gesamt9 = Math.Round(gesamt9, 2)
                abpostb7.Text = FormDataLoader.FormatDecimal(gesamt9, 5, 2)
                Dim comma As New SqlCommand("select istlager from artikeltabelle where " + App2.dateinummer + " = '" + abposgrid.SelectedCells(2).Value.ToString.Replace("'", "''") + StringDecoder.Decode("&"), conn)
                ' The group combo gets the istlager value of the row's item. If that changes the
                ' group, LoadItemNumbers refills the number combo before the next line selects the
                ' row's own item number.
                abposartikelgruppecombo.SelectedItem = comma.ExecuteScalar
                abposartikelnummercombo.SelectedItem = abposgrid.SelectedCells(2).Value.ToString

                comma = New SqlCommand("select image from artikeltabelle where " + App2.dateinummer + " = '" + Replace(CStr(abposartikelnummercombo.SelectedItem), "'", "''") + StringDecoder.Decode("&"), conn)
                ' ExecuteScalar runs once to test for DBNull and once more to fetch the bytes. Any
                ' failure to convert or decode the bytes shows the keinbild resource instead.
                If IsDBNull(comma.ExecuteScalar) = False Then
                    Try
                        Dim image1 As Byte() = comma.ExecuteScalar
                        PosPictureBox.Image = FormDataLoader.BytesToImage(image1)
                    Catch exc As Exception
                        PosPictureBox.Image = App.Resources.Resources2.keinbild
                    End Try
                Else
                    PosPictureBox.Image = App.Resources.Resources2.keinbild
                End If

                conn.Close()
                IsReady = True

            Catch exc As Exception
                FormDataLoader.ReportError(exc)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' The header fields below show the save button under AutoRefresh, not IsReady, so position
    ''' recalculation does not affect them.
    ''' </summary>
    Private Sub ShowSaveButtonOnClick2(sender As Object, e As EventArgs) Handles abdatumpicker.ValueChanged

        If AutoRefresh = True Then
            auftragspeichernbutton.Visible = True
        End If

    End Sub

    Private Sub ShowSaveButtonOnTextChange(sender As Object, e As EventArgs) Handles abskontoprozenttb.TextChanged
        If AutoRefresh = True Then
            auftragspeichernbutton.Visible = True
        End If

    End Sub

    Private Sub ShowSaveButtonOnValueChange(sender As Object, e As EventArgs) Handles abskontotagetb.TextChanged
        If AutoRefresh = True Then
            auftragspeichernbutton.Visible = True
        End If

    End Sub

    Private Sub ShowSaveButtonOnLeave2(sender As Object, e As EventArgs) Handles abbemerkungentb.TextChanged
        If AutoRefresh = True Then
            auftragspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowSaveButtonOnEnter2(sender As Object, e As EventArgs) Handles abtexttb.TextChanged
        If AutoRefresh = True Then
            auftragspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Removes ampersands when leaving the box, so text saved by SaveOrder has been cleaned
    ''' whenever the box lost focus.
    ''' </summary>
    Private Sub FormatFreeTextOnLeave(sender As Object, e As EventArgs) Handles abtexttb.Leave
        abtexttb.Text = FormDataLoader.RemoveAmpersands(abtexttb.Text)
    End Sub

    Private Sub FormatRemarksOnLeave(sender As Object, e As EventArgs) Handles abbemerkungentb.Leave
        abbemerkungentb.Text = FormDataLoader.RemoveAmpersands(abbemerkungentb.Text)
    End Sub

    ''' <summary>
    ''' The days box is reduced by ExtractDigitsKey, and a result equal to one decoded constant is
    ''' replaced by another.
    ''' </summary>
    Private Sub FormatDiscountDaysOnLeave(sender As Object, e As EventArgs) Handles abskontotagetb.Leave
        abskontotagetb.Text = FormDataLoader.ExtractDigitsKey(abskontotagetb.Text)
        If abskontotagetb.Text = StringDecoder.Decode("1") Then
            abskontotagetb.Text = StringDecoder.Decode("0")
        End If

    End Sub

    ''' <summary>
    ''' The percentage is formatted, and a value at or above a decoded limit is replaced by a
    ''' decoded value. There is no Try here, so text that CDec cannot convert raises an exception
    ''' out of this handler.
    ''' </summary>
    Private Sub FormatDiscountPercentOnLeave(sender As Object, e As EventArgs) Handles abskontoprozenttb.Leave
        abskontoprozenttb.Text = FormDataLoader.FormatFixedLengthCode(abskontoprozenttb.Text, 5, 2)
        If CDec(abskontoprozenttb.Text) >= StringDecoder.Decode("2Ĳȱ") Then
            abskontoprozenttb.Text = StringDecoder.Decode("<Ľȯ̲б")
        End If
    End Sub

    ''' <summary>
    ''' When the user picks an item number, the item's picture, price, tax rate and texts are loaded
    ''' into the selected grid row. Discount 1 is taken from the customer lookup, or 0 if there is
    ''' none. The boxes and cells 4 and 5 are then recomputed in the same way as the Leave handlers.
    ''' </summary>
    Private Sub CalculatePositionTotals(sender As Object, e As EventArgs) Handles abposartikelnummercombo.SelectedIndexChanged

        If IsReady = True Then
            auftragspeichernbutton.Visible = True
            Try
                Dim rabatt11 As Decimal = 0
                Dim comm As SqlCommand

                Dim conn As New SqlConnection
                Dim builder As New SqlConnectionStringBuilder
                builder.DataSource = ServerName
                builder.InitialCatalog = DatabaseName
                builder.IntegratedSecurity = False
                builder.UserID = UserName
                builder.Password = Password
                conn.ConnectionString = builder.ConnectionString
                conn.Open()
                comm = New SqlCommand("select image from artikeltabelle where " + App2.dateinummer + " = '" + Replace(CStr(abposartikelnummercombo.SelectedItem), "'", "''") + StringDecoder.Decode("&"), conn)

                If IsDBNull(comm.ExecuteScalar) = False Then
                    Try
                        Dim image1 As Byte() = comm.ExecuteScalar
                        PosPictureBox.Image = FormDataLoader.BytesToImage(image1)
                    Catch exc As Exception
                        PosPictureBox.Image = App.Resources.Resources2.keinbild
                    End Try
                Else
                    PosPictureBox.Image = App.Resources.Resources2.keinbild
                End If

                Dim tb1 As Decimal = abposgrid.SelectedCells(1).Value
                Dim rabattb12 As Decimal = CDec(abposgrid.SelectedCells(10).Value) / 100
                Dim rabatta13 As Decimal = CDec(abposgrid.SelectedCells(11).Value) / 100
                Dim rabatt14 As Decimal = CDec(abposgrid.SelectedCells(9).Value) / 100

                comm = New SqlCommand("select preis, preis2, endpreis, lager, artikelgruppe, beschreibung from artikeltabelle where " + App2.dateinummer + " = '" + Replace(CStr(abposartikelnummercombo.SelectedItem), "'", "''") + StringDecoder.Decode("&"), conn)
                Dim erg As SqlDataReader
                erg = comm.ExecuteReader
                Do While erg.Read
                    Dim mwst As Decimal = erg.Item(StringDecoder.Decode("iŴɱ͵"))
                    Dim tb2 As Decimal
                    ' The price is either taken as it stands or treated as a gross amount and
                    ' divided back to net. For example, 119.00 at 19% gives 100.00. The preis2
                    ' column decides which case applies.
                    If erg.Item("preis2") = StringDecoder.Decode("Pűɷͤ") Then
                        tb2 = erg.Item(StringDecoder.Decode("uŶɦͫѲ"))
                    Else
                        Dim geldeinheit As Decimal = erg.Item(StringDecoder.Decode("uŶɦͫѲ"))
                        tb2 = geldeinheit / (1 + (mwst / 100))
                    End If

                    ' CStr keeps the unit price at full precision. Cell 5 briefly holds the
                    ' rounded unit gross and is overwritten further down with the position total.
                    abposgrid.SelectedCells(12).Value = CStr(tb2)
                    abposgrid.SelectedCells(8).Value = CStr(mwst)
                    abposgrid.SelectedCells(5).Value = CStr(Math.Round(tb2 * (1 + (mwst / 100)), 2))
                    abposgrid.SelectedCells(3).Value = erg.Item(StringDecoder.Decode("jŢɯͤ"))
                    abposgrid.SelectedCells(7).Value = erg.Item("artikelgruppe")
                    abposgrid.SelectedCells(2).Value = abposartikelnummercombo.SelectedItem

                Loop
                erg.Close()

                ' Discount 1 is reset to 0 unless HasMatchingRow accepts the customer number, so a
                ' discount from the previous item never carries over.
                If FormDataLoader.HasMatchingRow(abkundennummerlab.Text) = True Then
                    rabatt11 = FormDataLoader.QueryDecimalValue(FormDataLoader.ExecuteScalarLong(abposartikelnummercombo.SelectedItem))
                End If

                abposgrid.SelectedCells(10).Value = rabatt11.ToString

                'hier werden die felder ausgefüllt

                abposnametb.Text = abposgrid.SelectedCells(3).Value.ToString
                abposbeschreibungtb.Text = abposgrid.SelectedCells(7).Value.ToString
                tb1 = abposgrid.SelectedCells(1).Value
                abpostb1.Text = FormDataLoader.FormatDecimalTrimmed(tb1, 5, 3)
                Dim tb2b As Decimal = abposgrid.SelectedCells(12).Value
                abpostb2.Text = FormDataLoader.FormatDecimal(tb2b, 5, 2)
                rabattb12 = abposgrid.SelectedCells(10).Value
                abpostb3.Text = FormDataLoader.FormatDecimal(rabattb12, 5, 2)
                rabatta13 = abposgrid.SelectedCells(11).Value
                abpostb4.Text = FormDataLoader.FormatDecimal(rabatta13, 5, 2)
                rabatt14 = abposgrid.SelectedCells(9).Value
                abpostb5.Text = FormDataLoader.FormatDecimal(rabatt14, 5, 2)
                Dim mwst8 As Decimal = abposgrid.SelectedCells(8).Value
                abpostb6.Text = FormDataLoader.FormatDecimal(mwst8, 5, 2)

                ' Example: quantity 2 at 10.00 with no discounts and 19% gives net 20.00 and gross
                ' 23.80.
                tb2b = tb1 * tb2b
                tb2b = tb2b - tb2b * rabattb12 / 100
                tb2b = tb2b - tb2b * rabatta13 / 100
                tb2b = tb2b - tb2b * rabatt14 / 100
                Dim gesamt9 As Decimal = tb2b * (1 + (mwst8 / 100))
                gesamt9 = Math.Round(gesamt9, 2)
                abpostb7.Text = FormDataLoader.FormatDecimal(gesamt9, 5, 2)

                abposgrid.SelectedCells(4).Value = FormDataLoader.FormatDecimal(Math.Round(tb2b, 2), 6, 2)
                abposgrid.SelectedCells(5).Value = FormDataLoader.FormatDecimal(Math.Round(gesamt9, 2), 6, 2)

                conn.Close()
            Catch exc As Exception
                FormDataLoader.ReportError(exc)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' A quantity edit shows the save button only while IsReady is True, that is, not while a
    ''' handler is filling the boxes.
    ''' </summary>
    Private Sub ShowSaveButtonOnPositionChange(sender As Object, e As EventArgs) Handles abpostb1.TextChanged
        If IsReady = True Then
            auftragspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Formats the quantity to at most three decimals, stores it in cell 1, reloads every box from
    ''' the grid, and writes the rounded net and gross into cells 4 and 5. IsReady stays False
    ''' throughout, so the box updates made here do not run the TextChanged or Leave handlers.
    ''' </summary>
    Private Sub RecalculatePositionOnQuantityLeave(sender As Object, e As EventArgs) Handles abpostb1.Leave
        If IsReady = True Then
            IsReady = False
            abpostb1.Text = FormDataLoader.FormatDecimalTrimmed(abpostb1.Text, 5, 3)
            abposgrid.SelectedCells(1).Value = abpostb1.Text
            Dim tb1 As Decimal = abposgrid.SelectedCells(1).Value
            abpostb1.Text = FormDataLoader.FormatDecimalTrimmed(tb1, 5, 3)
            Dim preis8 As Decimal = abposgrid.SelectedCells(12).Value
            abpostb2.Text = FormDataLoader.FormatDecimal(preis8, 5, 2)
            Dim rabattb12 As Decimal = abposgrid.SelectedCells(10).Value
            abpostb3.Text = FormDataLoader.FormatDecimal(rabattb12, 5, 2)
            Dim rabatta13 As Decimal = abposgrid.SelectedCells(11).Value
            abpostb4.Text = FormDataLoader.FormatDecimal(rabatta13, 5, 2)
            Dim rabatt14 As Decimal = abposgrid.SelectedCells(9).Value
            abpostb5.Text = FormDataLoader.FormatDecimal(rabatt14, 5, 2)
            Dim mwst As Decimal = abposgrid.SelectedCells(8).Value
            abpostb6.Text = FormDataLoader.FormatDecimal(mwst, 5, 2)

            preis8 = tb1 * preis8
            preis8 = preis8 - preis8 * rabattb12 / 100
            preis8 = preis8 - preis8 * rabatta13 / 100
            preis8 = preis8 - preis8 * rabatt14 / 100

            Dim gesamt9 As Decimal = preis8 * (1 + (mwst / 100))
            gesamt9 = Math.Round(gesamt9, 2)
            abpostb7.Text = FormDataLoader.FormatDecimal(gesamt9, 6, 2)

            abposgrid.SelectedCells(4).Value = FormDataLoader.FormatDecimal(Math.Round(preis8, 2), 6, 2)
            abposgrid.SelectedCells(5).Value = FormDataLoader.FormatDecimal(Math.Round(gesamt9, 2), 6, 2)
            IsReady = True
        End If

    End Sub

    ''' <summary>
    ''' Same guard as the quantity box, for edits of the unit price.
    ''' </summary>
    Private Sub ShowSaveButtonOnPriceChange(sender As Object, e As EventArgs) Handles abpostb2.TextChanged
        If IsReady = True Then
            auftragspeichernbutton.Visible = True
        End If
    End Sub

End Class
