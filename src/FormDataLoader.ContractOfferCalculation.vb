Partial Module FormDataLoader
    ''' <summary>
    ''' Recomputes a contract offer from the current entries on ContractForm and writes the results
    ''' back to the form. It reads quantity, price, three rebate percentages, shipping, the VAT
    ''' label and the ticked row checkboxes, then gets one number from the database for the selected
    ''' article. From these it computes line sums, net and gross totals and a run-time end month,
    ''' and fills the twelve monthly net/gross label pairs according to the billing mode combo. It
    ''' takes no arguments and returns nothing.
    ''' </summary>
    Public Sub CalculateInvoice()
        ' agvfaktor is the share of checked rows out of the database maximum, and
        ' agvnetto/agvbrutto hold the final net and gross totals used by every label write below.
        Dim agvfaktor, agvbrutto, agvnetto As Decimal
        ' The VAT label text loses its last character and is trimmed before conversion, so "19 %"
        ' becomes "19 " and then 19. An empty label makes Substring(0, -1) throw, and because
        ' these conversions sit before the Try, that exception and any failed number conversion go
        ' to the caller instead of the handler below.
        Dim agvmwstzahl As Decimal = CType(ContractForm.VatLabel.Text.Substring(0, ContractForm.VatLabel.Text.Length - 1).Trim(), Decimal)
        ' CInt rounds half to even, so "2.5" gives 2. The result is then widened to Long, but
        ' values outside the Integer range already throw here.
        Dim agvartikelanzahl As Long = CInt(ContractForm.QuantityTextBox.Text)
        ' CType from String to Decimal parses with the current culture, so the decimal separator
        ' typed into these boxes must match the system settings.
        Dim agvpreis As Decimal = CType(ContractForm.agvpreistb.Text, Decimal)
        Dim agvarabatt As Decimal = CType(ContractForm.agvarabatttb.Text, Decimal)
        Dim agvsrabatt As Decimal = CType(ContractForm.SRebateTextBox.Text, Decimal)
        Dim agvmrabatt As Decimal = CType(ContractForm.DiscountTextBox.Text, Decimal)
        Dim agvversandt As Decimal = CType(ContractForm.ShippingTextBox.Text, Decimal)
        ' agvsum1 is the gross line value; agvsum2, agvsum3 and agvsum4 are three successive
        ' rebate amounts, each taken from what the earlier ones leave over.
        Dim agvsum1, agvsum2, agvsum3, agvsum4 As Decimal
        ' Any exception raised inside this block ends the method silently in the empty Catch.
        ' Labels already written before the failure keep their new text, and the rest keep their
        ' old text.
        Try

            ' This connection is used for just one scalar query, which fetches the maximum row
            ' count for the chosen article.
            Dim agvcon As New SqlClient.SqlConnection
            Dim agvcom As SqlClient.SqlCommand
            Dim agvconstring As New SqlClient.SqlConnectionStringBuilder
            ' The initial value is replaced by the combo selection before it is used in the query.
            Dim agvartikel As String = StringDecoder.Decode("")
            Dim agvMaxAnzahl As Integer
            Dim agvlzebool As Boolean = False
            Dim agvVarLaufzeit As Integer
            Dim agvAnzahlPos As Integer

            ' The connection string is built from server, database and login values held on the
            ' form, using SQL Server authentication with a user name and password instead of
            ' integrated Windows security.
            agvconstring.DataSource = ContractForm.ServerName
            agvconstring.InitialCatalog = ContractForm.DatabaseName
            agvconstring.IntegratedSecurity = False
            agvconstring.UserID = ContractForm.UserName
            agvconstring.Password = ContractForm.Password
            agvcon.ConnectionString = agvconstring.ConnectionString
            agvcon.Open()

            ' With no article selected, SelectedItem is Nothing and ToString throws, which ends
            ' the calculation in the Catch.
            agvartikel = ContractForm.agvartikelcombo.SelectedItem.ToString
            agvAnzahlPos = 0

            ' The article name is embedded in the command text between decoded fragments. Each
            ' single quote is doubled so that a name containing an apostrophe stays inside one SQL
            ' string literal.
            agvcom = New SqlClient.SqlCommand(StringDecoder.Decode("") & agvartikel.Replace("'", "''") & StringDecoder.Decode("&"), agvcon)
            ' The scalar result is converted implicitly to Integer. No row gives Nothing, which
            ' converts to 0. A DBNull value throws InvalidCastException, which is caught below.
            agvMaxAnzahl = agvcom.ExecuteScalar()

            ' The twelve checkboxes are counted into agvAnzahlPos, which ranges from 0 to 12. This
            ' count scales the price, multiplies the shipping and divides the totals in the
            ' per-row billing mode.
            If ContractForm.RowCheckBox01.Checked = True Then agvAnzahlPos += 1
            If ContractForm.RowCheckBox02.Checked = True Then agvAnzahlPos += 1
            If ContractForm.RowCheckBox03.Checked = True Then agvAnzahlPos += 1
            If ContractForm.RowCheckBox04.Checked = True Then agvAnzahlPos += 1
            If ContractForm.RowCheckBox05.Checked = True Then agvAnzahlPos += 1
            If ContractForm.RowCheckBox06.Checked = True Then agvAnzahlPos += 1
            If ContractForm.RowCheckBox07.Checked = True Then agvAnzahlPos += 1
            If ContractForm.RowCheckBox08.Checked = True Then agvAnzahlPos += 1
            If ContractForm.RowCheckBox09.Checked = True Then agvAnzahlPos += 1
            If ContractForm.RowCheckBox10.Checked = True Then agvAnzahlPos += 1
            If ContractForm.RowCheckBox11.Checked = True Then agvAnzahlPos += 1
            If ContractForm.RowCheckBox12.Checked = True Then agvAnzahlPos += 1

            ' Both operands are integers, but VB's / operator divides them as Double, and the
            ' result is converted to Decimal. For 6 checked rows out of a maximum of 12 the factor
            ' is 0.5. A maximum of 0 yields Infinity or NaN, and the conversion to Decimal then
            ' throws OverflowException into the Catch.
            agvfaktor = agvAnzahlPos / agvMaxAnzahl
            ' Example: quantity 2, price 100 and factor 0.5 give agvsum1 = 100.
            agvsum1 = agvartikelanzahl * agvpreis * agvfaktor
            ' This label and every other amount below go through FormatFixedLengthCode with the
            ' same arguments 5 and 2. Here the sum is passed as a String, while the other calls
            ' pass Decimal values.
            ContractForm.Sum1Label.Text = FormatFixedLengthCode(agvsum1.ToString, 5, 2)
            ' The first rebate is a percentage of the full line value: 10 percent of 100 gives 10.
            agvsum2 = agvsum1 * agvarabatt / 100
            ContractForm.Sum2Label.Text = StringDecoder.Decode("/ġ") & FormatFixedLengthCode(agvsum2, 5, 2)
            ' The second rebate applies only to what remains after the first: (100 - 10) * 5 / 100
            ' = 4.5.
            agvsum3 = (agvsum1 - agvsum2) * agvsrabatt / 100
            ContractForm.Sum3Label.Text = StringDecoder.Decode("/ġ") & FormatFixedLengthCode(agvsum3, 5, 2)
            ' The third rebate works the same way on the remainder after both earlier rebates.
            ' With 0 percent, agvsum4 is 0 and the discounted goods value stays 85.5.
            agvsum4 = (agvsum1 - agvsum2 - agvsum3) * agvmrabatt / 100
            ContractForm.Sum4Label.Text = StringDecoder.Decode("/ġ") & FormatFixedLengthCode(agvsum4, 5, 2)
            ' Shipping is charged once per checked row and overwrites the entered per-row value.
            ' The totals below therefore use the multiplied amount, for example 5 * 6 = 30.
            agvversandt = agvversandt * agvAnzahlPos
            ContractForm.Sum5Label.Text = FormatFixedLengthCode(agvversandt, 5, 2)


            ' This choice decides whether the entered price is treated as net or gross. When the
            ' label matches the decoded text, VAT is added to the goods; otherwise VAT is taken
            ' out. In both branches shipping counts as a gross amount, and its net share is found
            ' with the rate in ContractForm.Amount, which is a separate value from the VAT label
            ' rate.
            If ContractForm.agvnettolab1.Text = StringDecoder.Decode("") Then
                ' Worked example with Amount 19: 85.5 + 30 / 1.19 = 85.5 + 25.2100… = 110.7100…,
                ' which rounds to 110.71.
                agvnetto = System.Math.Round(agvsum1 - agvsum2 - agvsum3 - agvsum4 + (agvversandt / (1 + (ContractForm.Amount / 100))), 2)
                ContractForm.SumLabelN.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                ' Worked example with VAT 19: 85.5 * 1.19 = 101.745, plus 30 gives 131.745.
                ' Math.Round on Decimal rounds midpoints to even, so the result is 131.74, not
                ' 131.75.
                agvbrutto = System.Math.Round((agvsum1 - agvsum2 - agvsum3 - agvsum4) * (1 + (agvmwstzahl / 100)) + agvversandt, 2)
                ContractForm.SumLabelB.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
            Else
                ' Here the discounted goods value already includes VAT, so dividing by (1 +
                ' rate/100) extracts the net part. For example, 85.5 / 1.19 = 71.848…, and adding
                ' the netted shipping gives the total. This branch does no explicit rounding
                ' before formatting.
                agvnetto = (agvsum1 - agvsum2 - agvsum3 - agvsum4) / (1 + (agvmwstzahl / 100)) + (agvversandt / (1 + (ContractForm.Amount / 100)))
                ContractForm.SumLabelN.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                ' The gross total is just the discounted goods value plus the multiplied shipping,
                ' because both are already treated as gross amounts.
                agvbrutto = (agvsum1 - agvsum2 - agvsum3 - agvsum4) + agvversandt
                ContractForm.SumLabelB.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
            End If

            ' The thirteenth row takes the label text instead of the numbers, so it shows exactly
            ' what the summary labels display.
            ContractForm.NetAmountLabel13.Text = ContractForm.SumLabelN.Text
            ContractForm.GrossAmountLabel13.Text = ContractForm.SumLabelB.Text

            'laufzeit//////////////////////////////
            agvVarLaufzeit = ContractForm.agvbeginnmonatcombo.SelectedIndex + 1 + ContractForm.TermDurationComboBox.SelectedIndex

            ' agvVarLaufzeit is the start month position (index plus 1) plus the duration index,
            ' wrapped once past 12. For example, start index 10 and duration index 3 give 14,
            ' which becomes month row 2. With no selection in either combo the index is -1, and
            ' the value can fall below 1, so no row in the chain below matches.
            If agvVarLaufzeit > 12 Then agvVarLaufzeit = agvVarLaufzeit - 12

            ' All 24 monthly labels are first reset to the same decoded placeholder. The hiding
            ' step at the end compares against this placeholder to find rows that received no
            ' amount during this run.
            ContractForm.NetAmountLabel01.Text = StringDecoder.Decode("4įȲ̱")
            ContractForm.NetAmountLabel02.Text = StringDecoder.Decode("4įȲ̱")
            ContractForm.NetAmountLabel03.Text = StringDecoder.Decode("4įȲ̱")
            ContractForm.NetAmountLabel04.Text = StringDecoder.Decode("4įȲ̱")
            ContractForm.NetAmountLabel05.Text = StringDecoder.Decode("4įȲ̱")
            ContractForm.NetAmountLabel06.Text = StringDecoder.Decode("4įȲ̱")
            ContractForm.NetAmountLabel07.Text = StringDecoder.Decode("4įȲ̱")
            ContractForm.NetAmountLabel08.Text = StringDecoder.Decode("4įȲ̱")
            ContractForm.NetAmountLabel09.Text = StringDecoder.Decode("4įȲ̱")
            ContractForm.NetAmountLabel10.Text = StringDecoder.Decode("4įȲ̱")
            ContractForm.NetAmountLabel11.Text = StringDecoder.Decode("4įȲ̱")
            ContractForm.NetAmountLabel12.Text = StringDecoder.Decode("4įȲ̱")

            ContractForm.GrossAmountLabel01.Text = StringDecoder.Decode("4įȲ̱")
            ContractForm.GrossAmountLabel02.Text = StringDecoder.Decode("4įȲ̱")
            ContractForm.GrossAmountLabel03.Text = StringDecoder.Decode("4įȲ̱")
            ContractForm.GrossAmountLabel04.Text = StringDecoder.Decode("4įȲ̱")
            ContractForm.GrossAmountLabel05.Text = StringDecoder.Decode("4įȲ̱")
            ContractForm.GrossAmountLabel06.Text = StringDecoder.Decode("4įȲ̱")
            ContractForm.GrossAmountLabel07.Text = StringDecoder.Decode("4įȲ̱")
            ContractForm.GrossAmountLabel08.Text = StringDecoder.Decode("4įȲ̱")
            ContractForm.GrossAmountLabel09.Text = StringDecoder.Decode("4įȲ̱")
            ContractForm.GrossAmountLabel10.Text = StringDecoder.Decode("4įȲ̱")
            ContractForm.GrossAmountLabel11.Text = StringDecoder.Decode("4įȲ̱")
            ContractForm.GrossAmountLabel12.Text = StringDecoder.Decode("4įȲ̱")

            ' The billing mode combo picks how the monthly rows are filled. Index 0 fills the row
            ' for the current month, index 1 fills the row for the chosen start month, and index 3
            ' spreads the totals over the checked rows. Any other index, including 2 and -1, fills
            ' the row found from the run-time calculation.
            If ContractForm.agvrechnungslegungscombo.SelectedIndex = 0 Then

                ' Date.Now.Date.ToString formats the date with the current culture, and
                ' Substring(3, 2) takes characters 3 and 4. In a dd.MM.yyyy format these are the
                ' two month digits. Each of the twelve Select blocks tests that same substring
                ' against its own decoded value and fills one row pair only on a match.
                Select Case Date.Now.Date.ToString.Substring(3, 2)
                    Case StringDecoder.Decode("2İ")
                        ContractForm.NetAmountLabel01.Visible = True
                        ContractForm.NetAmountLabel01.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                        ContractForm.GrossAmountLabel01.Visible = True
                        ContractForm.GrossAmountLabel01.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End Select

                Select Case Date.Now.Date.ToString.Substring(3, 2)
                    Case StringDecoder.Decode("2ĳ")
                        ContractForm.NetAmountLabel02.Visible = True
                        ContractForm.NetAmountLabel02.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                        ContractForm.GrossAmountLabel02.Visible = True
                        ContractForm.GrossAmountLabel02.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End Select

                Select Case Date.Now.Date.ToString.Substring(3, 2)
                    Case StringDecoder.Decode("2Ĳ")
                        ContractForm.NetAmountLabel03.Visible = True
                        ContractForm.NetAmountLabel03.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                        ContractForm.GrossAmountLabel03.Visible = True
                        ContractForm.GrossAmountLabel03.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End Select

                Select Case Date.Now.Date.ToString.Substring(3, 2)
                    Case StringDecoder.Decode("2ĵ")
                        ContractForm.NetAmountLabel04.Visible = True
                        ContractForm.NetAmountLabel04.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                        ContractForm.GrossAmountLabel04.Visible = True
                        ContractForm.GrossAmountLabel04.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End Select

                Select Case Date.Now.Date.ToString.Substring(3, 2)
                    Case StringDecoder.Decode("2Ĵ")
                        ContractForm.NetAmountLabel05.Visible = True
                        ContractForm.NetAmountLabel05.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                        ContractForm.GrossAmountLabel05.Visible = True
                        ContractForm.GrossAmountLabel05.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End Select

                Select Case Date.Now.Date.ToString.Substring(3, 2)
                    Case StringDecoder.Decode("2ķ")
                        ContractForm.NetAmountLabel06.Visible = True
                        ContractForm.NetAmountLabel06.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                        ContractForm.GrossAmountLabel06.Visible = True
                        ContractForm.GrossAmountLabel06.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End Select


                Select Case Date.Now.Date.ToString.Substring(3, 2)
                    Case StringDecoder.Decode("2Ķ")
                        ContractForm.NetAmountLabel07.Visible = True
                        ContractForm.NetAmountLabel07.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                        ContractForm.GrossAmountLabel07.Visible = True
                        ContractForm.GrossAmountLabel07.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End Select


                Select Case Date.Now.Date.ToString.Substring(3, 2)
                    Case StringDecoder.Decode("2Ĺ")
                        ContractForm.NetAmountLabel08.Visible = True
                        ContractForm.NetAmountLabel08.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                        ContractForm.GrossAmountLabel08.Visible = True
                        ContractForm.GrossAmountLabel08.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End Select

                Select Case Date.Now.Date.ToString.Substring(3, 2)
                    Case StringDecoder.Decode("2ĸ")
                        ContractForm.NetAmountLabel09.Visible = True
                        ContractForm.NetAmountLabel09.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                        ContractForm.GrossAmountLabel09.Visible = True
                        ContractForm.GrossAmountLabel09.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End Select
                Select Case Date.Now.Date.ToString.Substring(3, 2)
                    Case StringDecoder.Decode("3ı")
                        ContractForm.NetAmountLabel10.Visible = True
                        ContractForm.NetAmountLabel10.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                        ContractForm.GrossAmountLabel10.Visible = True
                        ContractForm.GrossAmountLabel10.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End Select
                Select Case Date.Now.Date.ToString.Substring(3, 2)
                    Case StringDecoder.Decode("3İ")
                        ContractForm.NetAmountLabel11.Visible = True
                        ContractForm.NetAmountLabel11.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                        ContractForm.GrossAmountLabel11.Visible = True
                        ContractForm.GrossAmountLabel11.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End Select
                Select Case Date.Now.Date.ToString.Substring(3, 2)
                    Case StringDecoder.Decode("3ĳ")
                        ContractForm.NetAmountLabel12.Visible = True
                        ContractForm.NetAmountLabel12.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                        ContractForm.GrossAmountLabel12.Visible = True
                        ContractForm.GrossAmountLabel12.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End Select

            ElseIf ContractForm.agvrechnungslegungscombo.SelectedIndex = 1 Then
                ' SelectedItem is an Object compared with a String, so the comparison is late
                ' bound. Each row pair is filled only when the start month item equals that row's
                ' decoded value, using the same twelve values as the current-month branch.
                If ContractForm.agvbeginnmonatcombo.SelectedItem = StringDecoder.Decode("2İ") Then
                    ContractForm.NetAmountLabel01.Visible = True
                    ContractForm.NetAmountLabel01.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                    ContractForm.GrossAmountLabel01.Visible = True
                    ContractForm.GrossAmountLabel01.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End If
                If ContractForm.agvbeginnmonatcombo.SelectedItem = StringDecoder.Decode("2ĳ") Then
                    ContractForm.NetAmountLabel02.Visible = True
                    ContractForm.NetAmountLabel02.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                    ContractForm.GrossAmountLabel02.Visible = True
                    ContractForm.GrossAmountLabel02.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End If
                If ContractForm.agvbeginnmonatcombo.SelectedItem = StringDecoder.Decode("2Ĳ") Then
                    ContractForm.NetAmountLabel03.Visible = True
                    ContractForm.NetAmountLabel03.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                    ContractForm.GrossAmountLabel03.Visible = True
                    ContractForm.GrossAmountLabel03.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End If
                If ContractForm.agvbeginnmonatcombo.SelectedItem = StringDecoder.Decode("2ĵ") Then
                    ContractForm.NetAmountLabel04.Visible = True
                    ContractForm.NetAmountLabel04.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                    ContractForm.GrossAmountLabel04.Visible = True
                    ContractForm.GrossAmountLabel04.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End If
                If ContractForm.agvbeginnmonatcombo.SelectedItem = StringDecoder.Decode("2Ĵ") Then
                    ContractForm.NetAmountLabel05.Visible = True
                    ContractForm.NetAmountLabel05.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                    ContractForm.GrossAmountLabel05.Visible = True
                    ContractForm.GrossAmountLabel05.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End If
                If ContractForm.agvbeginnmonatcombo.SelectedItem = StringDecoder.Decode("2ķ") Then
                    ContractForm.NetAmountLabel06.Visible = True
                    ContractForm.NetAmountLabel06.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                    ContractForm.GrossAmountLabel06.Visible = True
                    ContractForm.GrossAmountLabel06.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End If
                If ContractForm.agvbeginnmonatcombo.SelectedItem = StringDecoder.Decode("2Ķ") Then
                    ContractForm.NetAmountLabel07.Visible = True
                    ContractForm.NetAmountLabel07.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                    ContractForm.GrossAmountLabel07.Visible = True
                    ContractForm.GrossAmountLabel07.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End If
                If ContractForm.agvbeginnmonatcombo.SelectedItem = StringDecoder.Decode("2Ĺ") Then
                    ContractForm.NetAmountLabel08.Visible = True
                    ContractForm.NetAmountLabel08.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                    ContractForm.GrossAmountLabel08.Visible = True
                    ContractForm.GrossAmountLabel08.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End If
                If ContractForm.agvbeginnmonatcombo.SelectedItem = StringDecoder.Decode("2ĸ") Then
                    ContractForm.NetAmountLabel09.Visible = True
                    ContractForm.NetAmountLabel09.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                    ContractForm.GrossAmountLabel09.Visible = True
                    ContractForm.GrossAmountLabel09.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End If
                If ContractForm.agvbeginnmonatcombo.SelectedItem = StringDecoder.Decode("3ı") Then
                    ContractForm.NetAmountLabel10.Visible = True
                    ContractForm.NetAmountLabel10.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                    ContractForm.GrossAmountLabel10.Visible = True
                    ContractForm.GrossAmountLabel10.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End If
                If ContractForm.agvbeginnmonatcombo.SelectedItem = StringDecoder.Decode("3İ") Then
                    ContractForm.NetAmountLabel11.Visible = True
                    ContractForm.NetAmountLabel11.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                    ContractForm.GrossAmountLabel11.Visible = True
                    ContractForm.GrossAmountLabel11.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End If
                If ContractForm.agvbeginnmonatcombo.SelectedItem = StringDecoder.Decode("3ĳ") Then
                    ContractForm.NetAmountLabel12.Visible = True
                    ContractForm.NetAmountLabel12.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                    ContractForm.GrossAmountLabel12.Visible = True
                    ContractForm.GrossAmountLabel12.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End If

            ElseIf ContractForm.agvrechnungslegungscombo.SelectedIndex = 3 Then

                ' Each checked row gets an equal share of the totals. For example, 110.71 / 6 =
                ' 18.4516…, which is passed on for formatting. The division runs only inside a
                ' checked row's If, so agvAnzahlPos is at least 1 here. Visible is not set in this
                ' branch, and since these rows are checked, the hiding step below leaves their
                ' visibility unchanged.
                If ContractForm.RowCheckBox01.Checked = True Then
                    ContractForm.NetAmountLabel01.Text = FormatFixedLengthCode((agvnetto / agvAnzahlPos), 5, 2)
                    ContractForm.GrossAmountLabel01.Text = FormatFixedLengthCode((agvbrutto / agvAnzahlPos), 5, 2)
                End If
                If ContractForm.RowCheckBox02.Checked = True Then
                    ContractForm.NetAmountLabel02.Text = FormatFixedLengthCode((agvnetto / agvAnzahlPos), 5, 2)
                    ContractForm.GrossAmountLabel02.Text = FormatFixedLengthCode((agvbrutto / agvAnzahlPos), 5, 2)
                End If
                If ContractForm.RowCheckBox03.Checked = True Then
                    ContractForm.NetAmountLabel03.Text = FormatFixedLengthCode((agvnetto / agvAnzahlPos), 5, 2)
                    ContractForm.GrossAmountLabel03.Text = FormatFixedLengthCode((agvbrutto / agvAnzahlPos), 5, 2)
                End If
                If ContractForm.RowCheckBox04.Checked = True Then
                    ContractForm.NetAmountLabel04.Text = FormatFixedLengthCode((agvnetto / agvAnzahlPos), 5, 2)
                    ContractForm.GrossAmountLabel04.Text = FormatFixedLengthCode((agvbrutto / agvAnzahlPos), 5, 2)
                End If
                If ContractForm.RowCheckBox05.Checked = True Then
                    ContractForm.NetAmountLabel05.Text = FormatFixedLengthCode((agvnetto / agvAnzahlPos), 5, 2)
                    ContractForm.GrossAmountLabel05.Text = FormatFixedLengthCode((agvbrutto / agvAnzahlPos), 5, 2)
                End If
                If ContractForm.RowCheckBox06.Checked = True Then
                    ContractForm.NetAmountLabel06.Text = FormatFixedLengthCode((agvnetto / agvAnzahlPos), 5, 2)
                    ContractForm.GrossAmountLabel06.Text = FormatFixedLengthCode((agvbrutto / agvAnzahlPos), 5, 2)
                End If
                If ContractForm.RowCheckBox07.Checked = True Then
                    ContractForm.NetAmountLabel07.Text = FormatFixedLengthCode((agvnetto / agvAnzahlPos), 5, 2)
                    ContractForm.GrossAmountLabel07.Text = FormatFixedLengthCode((agvbrutto / agvAnzahlPos), 5, 2)
                End If
                If ContractForm.RowCheckBox08.Checked = True Then
                    ContractForm.NetAmountLabel08.Text = FormatFixedLengthCode((agvnetto / agvAnzahlPos), 5, 2)
                    ContractForm.GrossAmountLabel08.Text = FormatFixedLengthCode((agvbrutto / agvAnzahlPos), 5, 2)
                End If
                If ContractForm.RowCheckBox09.Checked = True Then
                    ContractForm.NetAmountLabel09.Text = FormatFixedLengthCode((agvnetto / agvAnzahlPos), 5, 2)
                    ContractForm.GrossAmountLabel09.Text = FormatFixedLengthCode((agvbrutto / agvAnzahlPos), 5, 2)
                End If
                If ContractForm.RowCheckBox10.Checked = True Then
                    ContractForm.NetAmountLabel10.Text = FormatFixedLengthCode((agvnetto / agvAnzahlPos), 5, 2)
                    ContractForm.GrossAmountLabel10.Text = FormatFixedLengthCode((agvbrutto / agvAnzahlPos), 5, 2)
                End If
                If ContractForm.RowCheckBox11.Checked = True Then
                    ContractForm.NetAmountLabel11.Text = FormatFixedLengthCode((agvnetto / agvAnzahlPos), 5, 2)
                    ContractForm.GrossAmountLabel11.Text = FormatFixedLengthCode((agvbrutto / agvAnzahlPos), 5, 2)
                End If
                If ContractForm.RowCheckBox12.Checked = True Then
                    ContractForm.NetAmountLabel12.Text = FormatFixedLengthCode((agvnetto / agvAnzahlPos), 5, 2)
                    ContractForm.GrossAmountLabel12.Text = FormatFixedLengthCode((agvbrutto / agvAnzahlPos), 5, 2)
                End If

            ElseIf agvVarLaufzeit = 1 Then
                ContractForm.NetAmountLabel01.Visible = True
                ContractForm.NetAmountLabel01.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                ContractForm.GrossAmountLabel01.Visible = True
                ContractForm.GrossAmountLabel01.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
            ElseIf agvVarLaufzeit = 2 Then
                ContractForm.NetAmountLabel02.Visible = True
                ContractForm.NetAmountLabel02.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                ContractForm.GrossAmountLabel02.Visible = True
                ContractForm.GrossAmountLabel02.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
            ElseIf agvVarLaufzeit = 3 Then
                ContractForm.NetAmountLabel03.Visible = True
                ContractForm.NetAmountLabel03.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                ContractForm.GrossAmountLabel03.Visible = True
                ContractForm.GrossAmountLabel03.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
            ElseIf agvVarLaufzeit = 4 Then
                ContractForm.NetAmountLabel04.Visible = True
                ContractForm.NetAmountLabel04.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                ContractForm.GrossAmountLabel04.Visible = True
                ContractForm.GrossAmountLabel04.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
            ElseIf agvVarLaufzeit = 5 Then
                ContractForm.NetAmountLabel05.Visible = True
                ContractForm.NetAmountLabel05.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                ContractForm.GrossAmountLabel05.Visible = True
                ContractForm.GrossAmountLabel05.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
            ElseIf agvVarLaufzeit = 6 Then
                ContractForm.NetAmountLabel06.Visible = True
                ContractForm.NetAmountLabel06.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                ContractForm.GrossAmountLabel06.Visible = True
                ContractForm.GrossAmountLabel06.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
            ElseIf agvVarLaufzeit = 7 Then
                ContractForm.NetAmountLabel07.Visible = True
                ContractForm.NetAmountLabel07.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                ContractForm.GrossAmountLabel07.Visible = True
                ContractForm.GrossAmountLabel07.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
            ElseIf agvVarLaufzeit = 8 Then
                ContractForm.NetAmountLabel08.Visible = True
                ContractForm.NetAmountLabel08.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                ContractForm.GrossAmountLabel08.Visible = True
                ContractForm.GrossAmountLabel08.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
            ElseIf agvVarLaufzeit = 9 Then
                ContractForm.NetAmountLabel09.Visible = True
                ContractForm.NetAmountLabel09.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                ContractForm.GrossAmountLabel09.Visible = True
                ContractForm.GrossAmountLabel09.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
            ElseIf agvVarLaufzeit = 10 Then
                ContractForm.NetAmountLabel10.Visible = True
                ContractForm.NetAmountLabel10.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                ContractForm.GrossAmountLabel10.Visible = True
                ContractForm.GrossAmountLabel10.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
            ElseIf agvVarLaufzeit = 11 Then
                ContractForm.NetAmountLabel11.Visible = True
                ContractForm.NetAmountLabel11.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                ContractForm.GrossAmountLabel11.Visible = True
                ContractForm.GrossAmountLabel11.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
            ElseIf agvVarLaufzeit = 12 Then
                ContractForm.NetAmountLabel12.Visible = True
                ContractForm.NetAmountLabel12.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                ContractForm.GrossAmountLabel12.Visible = True
                ContractForm.GrossAmountLabel12.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
            End If

            ' A row pair is hidden only when its checkbox is clear and its net label still shows
            ' the placeholder. A row filled by one of the single-row branches therefore stays
            ' visible even when unchecked, and a checked row is never hidden here. VB's And
            ' evaluates both conditions every time.
            If ContractForm.RowCheckBox01.Checked = False And ContractForm.NetAmountLabel01.Text = StringDecoder.Decode("4įȲ̱") Then
                ContractForm.NetAmountLabel01.Visible = False
                ContractForm.GrossAmountLabel01.Visible = False
            End If
            If ContractForm.RowCheckBox02.Checked = False And ContractForm.NetAmountLabel02.Text = StringDecoder.Decode("4įȲ̱") Then
                ContractForm.NetAmountLabel02.Visible = False
                ContractForm.GrossAmountLabel02.Visible = False
            End If
            If ContractForm.RowCheckBox03.Checked = False And ContractForm.NetAmountLabel03.Text = StringDecoder.Decode("4įȲ̱") Then
                ContractForm.NetAmountLabel03.Visible = False
                ContractForm.GrossAmountLabel03.Visible = False
            End If
            If ContractForm.RowCheckBox04.Checked = False And ContractForm.NetAmountLabel04.Text = StringDecoder.Decode("4įȲ̱") Then
                ContractForm.NetAmountLabel04.Visible = False
                ContractForm.GrossAmountLabel04.Visible = False
            End If
            If ContractForm.RowCheckBox05.Checked = False And ContractForm.NetAmountLabel05.Text = StringDecoder.Decode("4įȲ̱") Then
                ContractForm.NetAmountLabel05.Visible = False
                ContractForm.GrossAmountLabel05.Visible = False
            End If
            If ContractForm.RowCheckBox06.Checked = False And ContractForm.NetAmountLabel06.Text = StringDecoder.Decode("4įȲ̱") Then
                ContractForm.NetAmountLabel06.Visible = False
                ContractForm.GrossAmountLabel06.Visible = False
            End If
            If ContractForm.RowCheckBox07.Checked = False And ContractForm.NetAmountLabel07.Text = StringDecoder.Decode("4įȲ̱") Then
                ContractForm.NetAmountLabel07.Visible = False
                ContractForm.GrossAmountLabel07.Visible = False
            End If
            If ContractForm.RowCheckBox08.Checked = False And ContractForm.NetAmountLabel08.Text = StringDecoder.Decode("4įȲ̱") Then
                ContractForm.NetAmountLabel08.Visible = False
                ContractForm.GrossAmountLabel08.Visible = False
            End If
            If ContractForm.RowCheckBox09.Checked = False And ContractForm.NetAmountLabel09.Text = StringDecoder.Decode("4įȲ̱") Then
                ContractForm.NetAmountLabel09.Visible = False
                ContractForm.GrossAmountLabel09.Visible = False
            End If
            If ContractForm.RowCheckBox10.Checked = False And ContractForm.NetAmountLabel10.Text = StringDecoder.Decode("4įȲ̱") Then
                ContractForm.NetAmountLabel10.Visible = False
                ContractForm.GrossAmountLabel10.Visible = False
            End If
            If ContractForm.RowCheckBox11.Checked = False And ContractForm.NetAmountLabel11.Text = StringDecoder.Decode("4įȲ̱") Then
                ContractForm.NetAmountLabel11.Visible = False
                ContractForm.GrossAmountLabel11.Visible = False
            End If
            If ContractForm.RowCheckBox12.Checked = False And ContractForm.NetAmountLabel12.Text = StringDecoder.Decode("4įȲ̱") Then
                ContractForm.NetAmountLabel12.Visible = False
                ContractForm.GrossAmountLabel12.Visible = False
            End If

            ' The connection served only the scalar query above, and this line runs only when
            ' nothing earlier in the block threw.
            agvcon.Close()

        Catch ex As Exception

        End Try
    End Sub
End Module
