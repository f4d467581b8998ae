Imports System.Data.SqlClient
Imports System
Imports System.Net.Mail
Imports ComponentFactory.Krypton.Toolkit
Imports ComponentFactory.Krypton.Navigator
Imports ComponentFactory.Krypton.Ribbon
Imports PdfSharp
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Imports Microsoft.VisualBasic.ApplicationServices

Partial Module FormDataLoader

    ''' <summary>
    ''' Recomputes the contract price from the form's item fields and a count read from the
    ''' database, writes the discount steps and net and gross totals to the summary labels, then
    ''' fills the twelve per-slot net/gross label pairs according to the selected billing mode.
    ''' Every input is read from ContractForm controls and every result is written back to them;
    ''' nothing is returned. Any failing conversion, query or division jumps to the empty Catch, and
    ''' labels written before that point keep their new text.
    ''' </summary>
    Public Sub RecalculateContractInvoice()
        Try
            ' Rate taken from the VAT label. It stays 0 when the label is empty, so the gross/net
            ' conversions below then use a factor of 1.
            Dim n101 As Decimal
            ' Drops the label's last character before parsing. For example, a text of "19%"
            ' becomes "19" and parses to 19. Text that still isn't numeric after the cut throws
            ' into the Catch before any label is written.
            If ContractForm.vertragartikelmwstlabel.Text <> ("") Then n101 = CType(ContractForm.vertragartikelmwstlabel.Text.Substring(0, ContractForm.vertragartikelmwstlabel.Text.Length - 1).Trim, Decimal)
            ' Quantity, price, three discount percentages and the per-unit extra amount are all
            ' parsed up front. An empty or non-numeric box fails here, before the connection is
            ' opened or any output changes.
            Dim n102 As Integer = CType(ContractForm.vertragartikelanzahlbox.Text, Integer)
            Dim n103 As Decimal = CType(ContractForm.vertragartikelpreisbox.Text, Decimal)
            Dim n104 As Decimal = CType(ContractForm.vertragartikelarabattbox.Text, Decimal)
            Dim n105 As Decimal = CType(ContractForm.vertragartikelsrabattbox.Text, Decimal)
            Dim n106 As Decimal = CType(ContractForm.vertragartikelmrabattbox.Text, Decimal)
            Dim n107 As Decimal = CType(ContractForm.vertragartikelversandbox.Text, Decimal)
            Dim cn03 As New SqlConnection
            Dim csb As New SqlConnectionStringBuilder
            Dim pn05 As String = ("")
            Dim b46 As Boolean = False
            ' The connection string is built from the server, database and SQL login stored on
            ' ContractForm, so the form must already hold valid credentials when this runs.
            csb.DataSource = ContractForm.ServerName
            csb.InitialCatalog = ContractForm.DatabaseName
            csb.IntegratedSecurity = False
            csb.UserID = ContractForm.UserName
            csb.Password = ContractForm.Password
            cn03.ConnectionString = csb.ConnectionString
            cn03.Open()
            ' Gets the item key used in the query. It comes from the combo's selected item when
            ' the combo is shown, otherwise from the label text. A visible combo with no selection
            ' throws on SelectedItem.
            If ContractForm.vertragartikelcombo.Visible = True Then
                pn05 = ContractForm.vertragartikelcombo.SelectedItem.ToString
            Else
                Dim str As String = ContractForm.vertragartikellabel.Text
                Dim i As Integer = 0
                ' Copies characters until the first "!" and ignores the rest, so "ABC!xyz" gives
                ' "ABC". A label with no "!" is copied whole, and an empty label leaves the key
                ' empty.
                Do While (i < str.Length)
                    ' Once the flag is set, the loop keeps running to the end of the string but
                    ' appends nothing more.
                    If b46 = False Then
                        If str.Substring(i, 1) = ("!") Then
                            b46 = True
                        Else
                            pn05 &= str.Substring(i, 1)
                        End If
                    End If
                    i += 1
                Loop
            End If
            Dim Zaehler As Integer = 0
            ' The command text is the item key placed between two literal pieces. The scalar
            ' result becomes the divisor used to turn the checked-box count into a fraction.
            Dim cmd As New SqlCommand(("") & pn05 & ("&"), cn03)
            ' The scalar is cast to Integer. A result that can't be converted throws into the
            ' Catch.
            Dim n109 As Integer = CType(cmd.ExecuteScalar, Integer)
            ' Counts how many of the twelve check boxes are ticked, giving a value from 0 to 12.
            ' The same twelve boxes, in the same order, map to slots 01 to 12 in the per-slot
            ' branch and the hiding pass further down.
            Dim n110 As Integer = 0
            If ContractForm.PrintHeaderCheckBox.Checked = True Then
                n110 += 1
            End If
            If ContractForm.PrintItemsCheckBox.Checked = True Then
                n110 += 1
            End If
            If ContractForm.PrintTermsCheckBox.Checked = True Then
                n110 += 1
            End If
            If ContractForm.PrintSignatureCheckBox.Checked = True Then
                n110 += 1
            End If
            If ContractForm.OptionCheckBox052.Checked = True Then
                n110 += 1
            End If
            If ContractForm.OptionCheckBox062.Checked = True Then
                n110 += 1
            End If
            If ContractForm.OptionCheckBox072.Checked = True Then
                n110 += 1
            End If
            If ContractForm.OptionCheckBox08.Checked = True Then
                n110 += 1
            End If
            If ContractForm.OptionCheckBox09.Checked = True Then
                n110 += 1
            End If
            If ContractForm.OptionCheckBox102.Checked = True Then
                n110 += 1
            End If
            If ContractForm.OptionCheckBox11.Checked = True Then
                n110 += 1
            End If
            If ContractForm.OptionCheckBox12.Checked = True Then
                n110 += 1
            End If
            ' Fraction of the database count that is covered by the ticked boxes. For example, 6
            ' ticked boxes against a count of 12 gives 0.5. A count of 0 yields a Double infinity
            ' or NaN, which cannot convert to Decimal, so the method ends in the Catch.
            Dim n111 As Decimal = (n110 / n109)
            ' Base amount is quantity × price × fraction. For example, 2 × 100 × 0.5 = 100.
            Dim n112 As Decimal = n102 * n103 * n111
            ContractForm.vertragartikelsumlab1.Text = FormatFixedLengthCode((n112).ToString, 5, 2)
            ' The first discount is a percentage of the base. With 10, 100 gives 10.
            Dim n113 As Decimal = (n112 * n104) / 100
            ContractForm.vertragartikelsumlab2.Text = ("/ġ") & FormatFixedLengthCode(n113, 5, 2)
            ' The second discount applies to what remains after the first, so the discounts
            ' compound rather than add. With 5, (100 − 10) × 5 / 100 = 4.5.
            Dim n114 As Decimal = ((n112 - n113) * n105) / 100
            ContractForm.vertragartikelsumlab3.Text = ("/ġ") & FormatFixedLengthCode(n114, 5, 2)
            ' The third discount applies to the amount left after the first two. With 2, 85.5 × 2
            ' / 100 = 1.71, which leaves 83.79 after all three discounts.
            Dim n115 As Decimal = (((n112 - n113) - n114) * n106) / 100
            ContractForm.vertragartikelsumlab4.Text = ("/ġ") & FormatFixedLengthCode(n115, 5, 2)
            ' The per-unit extra amount is multiplied by the ticked-box count, not by the
            ' fraction. For example, 3 × 6 = 18. The scaled value is reused in both total formulas
            ' below.
            n107 = (n107 * n110)
            ContractForm.vertragartikelsumlab5.Text = FormatFixedLengthCode(n107.ToString, 5, 2)
            Dim n116 As Decimal
            Dim n117 As Decimal
            ' An empty first net label selects the mode where the discounted amount is treated as
            ' net. Otherwise the discounted amount is treated as already including the VAT-label
            ' rate.
            If ContractForm.vertragartikelnettolabel1.Text = ("") Then
                ' Net is the discounted amount plus the extra amount divided by (1 + Amount/100),
                ' rounded to 2 places. With Amount 19: 83.79 + 18 / 1.19 = 98.9161, which rounds
                ' to 98.92.
                n116 = Math.Round((((n112 - n113) - n114) - n115) + (n107 / (1 + (ContractForm.Amount / 100))), 2)
                ContractForm.vertragartikelgsumlabn.Text = FormatFixedLengthCode(n116, 5, 2)
                ' Gross adds the VAT-label rate to the discounted amount only, then adds the extra
                ' amount unchanged. With a rate of 19: 83.79 × 1.19 + 18 = 117.7101, which rounds
                ' to 117.71.
                n117 = Math.Round((((((n112 - n113) - n114) - n115) * (1 + (n101 / 100))) + n107), 2)
                ContractForm.vertragartikelgsumlabb.Text = FormatFixedLengthCode(n117, 5, 2)
            Else
                ' Here both parts are divided back down, each by its own rate. With both rates at
                ' 19: 83.79 / 1.19 + 18 / 1.19 ≈ 85.54. Unlike the other branch, this result is
                ' not rounded before formatting.
                n116 = ((((n112 - n113) - n114) - n115) / (1 + (n101 / 100))) + (n107 / (1 + (ContractForm.Amount / 100)))
                ContractForm.vertragartikelgsumlabn.Text = FormatFixedLengthCode(n116, 5, 2)
                ' Gross is simply the discounted amount plus the extra amount: 83.79 + 18 =
                ' 101.79.
                n117 = (((n112 - n113) - n114) - n115) + n107
                ContractForm.vertragartikelgsumlabb.Text = FormatFixedLengthCode(n117, 5, 2)
            End If
            ' Slot 13 always mirrors the two overall totals, whatever billing mode is selected.
            ContractForm.NetValueLabel13.Text = ContractForm.vertragartikelgsumlabn.Text
            ContractForm.rlbruttobox13.Text = ContractForm.vertragartikelgsumlabb.Text
            ' Target slot is the start month's 1-based position plus the duration combo's index.
            ' For example, start index 10 with duration index 3 gives 14. One subtraction of 12
            ' then wraps it to 2.
            Dim n118 As Integer = ContractForm.vertragbeginnmonatcombo.SelectedIndex + 1 + ContractForm.vertraglaufzeitdauercombo.SelectedIndex
            If n118 > 12 Then n118 -= 12
            ' Resets all twelve net and gross slots to one fixed placeholder text. The hiding pass
            ' at the end compares against this exact literal, so changing it here means changing
            ' it there too.
            ContractForm.NetValueLabel01.Text = ("4įȲ̱")
            ContractForm.NetValueLabel02.Text = ("4įȲ̱")
            ContractForm.NetValueLabel03.Text = ("4įȲ̱")
            ContractForm.NetValueLabel04.Text = ("4įȲ̱")
            ContractForm.NetValueLabel05.Text = ("4įȲ̱")
            ContractForm.NetValueLabel06.Text = ("4įȲ̱")
            ContractForm.NetValueLabel07.Text = ("4įȲ̱")
            ContractForm.NetValueLabel08.Text = ("4įȲ̱")
            ContractForm.NetValueLabel09.Text = ("4įȲ̱")
            ContractForm.NetValueLabel10.Text = ("4įȲ̱")
            ContractForm.NetValueLabel11.Text = ("4įȲ̱")
            ContractForm.NetValueLabel12.Text = ("4įȲ̱")
            ContractForm.rlbruttobox01.Text = ("4įȲ̱")
            ContractForm.rlbruttobox02.Text = ("4įȲ̱")
            ContractForm.rlbruttobox03.Text = ("4įȲ̱")
            ContractForm.rlbruttobox04.Text = ("4įȲ̱")
            ContractForm.rlbruttobox05.Text = ("4įȲ̱")
            ContractForm.rlbruttobox06.Text = ("4įȲ̱")
            ContractForm.rlbruttobox07.Text = ("4įȲ̱")
            ContractForm.rlbruttobox08.Text = ("4įȲ̱")
            ContractForm.rlbruttobox09.Text = ("4įȲ̱")
            ContractForm.rlbruttobox10.Text = ("4įȲ̱")
            ContractForm.rlbruttobox11.Text = ("4įȲ̱")
            ContractForm.rlbruttobox12.Text = ("4įȲ̱")
            ' Billing mode 0 fills only the slot whose literal matches characters 3–4 of today's
            ' date string. That text depends on the current culture's date format, so the
            ' comparison depends on it as well.
            If ContractForm.vertragrechnungslegungscombo.SelectedIndex = 0 Then
                ' Each of the twelve checks is independent, so at most one matches. The matching
                ' slot is made visible and given the full net and gross totals rather than a
                ' share.
                If DateTime.Now.Date.ToString.Substring(3, 2) = ("2İ") Then
                    ContractForm.NetValueLabel01.Visible = True
                    ContractForm.NetValueLabel01.Text = FormatFixedLengthCode(n116, 5, 2)
                    ContractForm.rlbruttobox01.Visible = True
                    ContractForm.rlbruttobox01.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If DateTime.Now.Date.ToString.Substring(3, 2) = ("2ĳ") Then
                    ContractForm.NetValueLabel02.Visible = True
                    ContractForm.NetValueLabel02.Text = FormatFixedLengthCode(n116, 5, 2)
                    ContractForm.rlbruttobox02.Visible = True
                    ContractForm.rlbruttobox02.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If DateTime.Now.Date.ToString.Substring(3, 2) = ("2Ĳ") Then
                    ContractForm.NetValueLabel03.Visible = True
                    ContractForm.NetValueLabel03.Text = FormatFixedLengthCode(n116, 5, 2)
                    ContractForm.rlbruttobox03.Visible = True
                    ContractForm.rlbruttobox03.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If DateTime.Now.Date.ToString.Substring(3, 2) = ("2ĵ") Then
                    ContractForm.NetValueLabel04.Visible = True
                    ContractForm.NetValueLabel04.Text = FormatFixedLengthCode(n116, 5, 2)
                    ContractForm.rlbruttobox04.Visible = True
                    ContractForm.rlbruttobox04.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If DateTime.Now.Date.ToString.Substring(3, 2) = ("2Ĵ") Then
                    ContractForm.NetValueLabel05.Visible = True
                    ContractForm.NetValueLabel05.Text = FormatFixedLengthCode(n116, 5, 2)
                    ContractForm.rlbruttobox05.Visible = True
                    ContractForm.rlbruttobox05.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If DateTime.Now.Date.ToString.Substring(3, 2) = ("2ķ") Then
                    ContractForm.NetValueLabel06.Visible = True
                    ContractForm.NetValueLabel06.Text = FormatFixedLengthCode(n116, 5, 2)
                    ContractForm.rlbruttobox06.Visible = True
                    ContractForm.rlbruttobox06.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If DateTime.Now.Date.ToString.Substring(3, 2) = ("2Ķ") Then
                    ContractForm.NetValueLabel07.Visible = True
                    ContractForm.NetValueLabel07.Text = FormatFixedLengthCode(n116, 5, 2)
                    ContractForm.rlbruttobox07.Visible = True
                    ContractForm.rlbruttobox07.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If DateTime.Now.Date.ToString.Substring(3, 2) = ("2Ĺ") Then
                    ContractForm.NetValueLabel08.Visible = True
                    ContractForm.NetValueLabel08.Text = FormatFixedLengthCode(n116, 5, 2)
                    ContractForm.rlbruttobox08.Visible = True
                    ContractForm.rlbruttobox08.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If DateTime.Now.Date.ToString.Substring(3, 2) = ("2ĸ") Then
                    ContractForm.NetValueLabel09.Visible = True
                    ContractForm.NetValueLabel09.Text = FormatFixedLengthCode(n116, 5, 2)
                    ContractForm.rlbruttobox09.Visible = True
                    ContractForm.rlbruttobox09.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                ' Slots 10 to 12 are matched by literals with a different leading character from
                ' slots 1 to 9. These comparisons work on strings, not numbers.
                If DateTime.Now.Date.ToString.Substring(3, 2) = ("3ı") Then
                    ContractForm.NetValueLabel10.Visible = True
                    ContractForm.NetValueLabel10.Text = FormatFixedLengthCode(n116, 5, 2)
                    ContractForm.rlbruttobox10.Visible = True
                    ContractForm.rlbruttobox10.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If DateTime.Now.Date.ToString.Substring(3, 2) = ("3İ") Then
                    ContractForm.NetValueLabel11.Visible = True
                    ContractForm.NetValueLabel11.Text = FormatFixedLengthCode(n116, 5, 2)
                    ContractForm.rlbruttobox11.Visible = True
                    ContractForm.rlbruttobox11.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If DateTime.Now.Date.ToString.Substring(3, 2) = ("3ĳ") Then
                    ContractForm.NetValueLabel12.Visible = True
                    ContractForm.NetValueLabel12.Text = FormatFixedLengthCode(n116, 5, 2)
                    ContractForm.rlbruttobox12.Visible = True
                    ContractForm.rlbruttobox12.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
            ElseIf ContractForm.vertragrechnungslegungscombo.SelectedIndex = 1 Then
                ' Billing mode 1 uses the same twelve literals but compares them with the
                ' start-month combo's selected item instead of today's date.
                If ContractForm.vertragbeginnmonatcombo.SelectedItem = ("2İ") Then
                    ContractForm.NetValueLabel01.Visible = True
                    ContractForm.NetValueLabel01.Text = FormatFixedLengthCode(n116, 5, 2)
                    ContractForm.rlbruttobox01.Visible = True
                    ContractForm.rlbruttobox01.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If ContractForm.vertragbeginnmonatcombo.SelectedItem = ("2ĳ") Then
                    ContractForm.NetValueLabel02.Visible = True
                    ContractForm.NetValueLabel02.Text = FormatFixedLengthCode(n116, 5, 2)
                    ContractForm.rlbruttobox02.Visible = True
                    ContractForm.rlbruttobox02.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If ContractForm.vertragbeginnmonatcombo.SelectedItem = ("2Ĳ") Then
                    ContractForm.NetValueLabel03.Visible = True
                    ContractForm.NetValueLabel03.Text = FormatFixedLengthCode(n116, 5, 2)
                    ContractForm.rlbruttobox03.Visible = True
                    ContractForm.rlbruttobox03.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If ContractForm.vertragbeginnmonatcombo.SelectedItem = ("2ĵ") Then
                    ContractForm.NetValueLabel04.Visible = True
                    ContractForm.NetValueLabel04.Text = FormatFixedLengthCode(n116, 5, 2)
                    ContractForm.rlbruttobox04.Visible = True
                    ContractForm.rlbruttobox04.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If ContractForm.vertragbeginnmonatcombo.SelectedItem = ("2Ĵ") Then
                    ContractForm.NetValueLabel05.Visible = True
                    ContractForm.NetValueLabel05.Text = FormatFixedLengthCode(n116, 5, 2)
                    ContractForm.rlbruttobox05.Visible = True
                    ContractForm.rlbruttobox05.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If ContractForm.vertragbeginnmonatcombo.SelectedItem = ("2ķ") Then
                    ContractForm.NetValueLabel06.Visible = True
                    ContractForm.NetValueLabel06.Text = FormatFixedLengthCode(n116, 5, 2)
                    ContractForm.rlbruttobox06.Visible = True
                    ContractForm.rlbruttobox06.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If ContractForm.vertragbeginnmonatcombo.SelectedItem = ("2Ķ") Then
                    ContractForm.NetValueLabel07.Visible = True
                    ContractForm.NetValueLabel07.Text = FormatFixedLengthCode(n116, 5, 2)
                    ContractForm.rlbruttobox07.Visible = True
                    ContractForm.rlbruttobox07.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If ContractForm.vertragbeginnmonatcombo.SelectedItem = ("2Ĺ") Then
                    ContractForm.NetValueLabel08.Visible = True
                    ContractForm.NetValueLabel08.Text = FormatFixedLengthCode(n116, 5, 2)
                    ContractForm.rlbruttobox08.Visible = True
                    ContractForm.rlbruttobox08.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If ContractForm.vertragbeginnmonatcombo.SelectedItem = ("2ĸ") Then
                    ContractForm.NetValueLabel09.Visible = True
                    ContractForm.NetValueLabel09.Text = FormatFixedLengthCode(n116, 5, 2)
                    ContractForm.rlbruttobox09.Visible = True
                    ContractForm.rlbruttobox09.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If ContractForm.vertragbeginnmonatcombo.SelectedItem = ("3ı") Then
                    ContractForm.NetValueLabel10.Visible = True
                    ContractForm.NetValueLabel10.Text = FormatFixedLengthCode(n116, 5, 2)
                    ContractForm.rlbruttobox10.Visible = True
                    ContractForm.rlbruttobox10.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If ContractForm.vertragbeginnmonatcombo.SelectedItem = ("3İ") Then
                    ContractForm.NetValueLabel11.Visible = True
                    ContractForm.NetValueLabel11.Text = FormatFixedLengthCode(n116, 5, 2)
                    ContractForm.rlbruttobox11.Visible = True
                    ContractForm.rlbruttobox11.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If ContractForm.vertragbeginnmonatcombo.SelectedItem = ("3ĳ") Then
                    ContractForm.NetValueLabel12.Visible = True
                    ContractForm.NetValueLabel12.Text = FormatFixedLengthCode(n116, 5, 2)
                    ContractForm.rlbruttobox12.Visible = True
                    ContractForm.rlbruttobox12.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
            ElseIf ContractForm.vertragrechnungslegungscombo.SelectedIndex = 3 Then
                ' Billing mode 3 splits the totals evenly across every ticked box's slot. For
                ' example, 98.92 / 4 ticked boxes = 24.73 each. Visible is not set in this branch,
                ' so it is decided by the existing state and the hiding pass.
                If ContractForm.PrintHeaderCheckBox.Checked = True Then
                    ' Dividing a Decimal by a count of 0 throws DivideByZeroException. That case
                    ' is only reachable in this branch when a box is ticked, which makes the count
                    ' at least 1.
                    ContractForm.NetValueLabel01.Text = FormatFixedLengthCode((n116 / n110), 5, 2)
                    ContractForm.rlbruttobox01.Text = FormatFixedLengthCode((n117 / n110), 5, 2)
                End If
                If ContractForm.PrintItemsCheckBox.Checked = True Then
                    ContractForm.NetValueLabel02.Text = FormatFixedLengthCode((n116 / n110), 5, 2)
                    ContractForm.rlbruttobox02.Text = FormatFixedLengthCode((n117 / n110), 5, 2)
                End If
                If ContractForm.PrintTermsCheckBox.Checked = True Then
                    ContractForm.NetValueLabel03.Text = FormatFixedLengthCode((n116 / n110), 5, 2)
                    ContractForm.rlbruttobox03.Text = FormatFixedLengthCode((n117 / n110), 5, 2)
                End If
                If ContractForm.PrintSignatureCheckBox.Checked = True Then
                    ContractForm.NetValueLabel04.Text = FormatFixedLengthCode((n116 / n110), 5, 2)
                    ContractForm.rlbruttobox04.Text = FormatFixedLengthCode((n117 / n110), 5, 2)
                End If
                If ContractForm.OptionCheckBox052.Checked = True Then
                    ContractForm.NetValueLabel05.Text = FormatFixedLengthCode((n116 / n110), 5, 2)
                    ContractForm.rlbruttobox05.Text = FormatFixedLengthCode((n117 / n110), 5, 2)
                End If
                If ContractForm.OptionCheckBox062.Checked = True Then
                    ContractForm.NetValueLabel06.Text = FormatFixedLengthCode((n116 / n110), 5, 2)
                    ContractForm.rlbruttobox06.Text = FormatFixedLengthCode((n117 / n110), 5, 2)
                End If
                If ContractForm.OptionCheckBox072.Checked = True Then
                    ContractForm.NetValueLabel07.Text = FormatFixedLengthCode((n116 / n110), 5, 2)
                    ContractForm.rlbruttobox07.Text = FormatFixedLengthCode((n117 / n110), 5, 2)
                End If
                If ContractForm.OptionCheckBox08.Checked = True Then
                    ContractForm.NetValueLabel08.Text = FormatFixedLengthCode((n116 / n110), 5, 2)
                    ContractForm.rlbruttobox08.Text = FormatFixedLengthCode((n117 / n110), 5, 2)
                End If
                If ContractForm.OptionCheckBox09.Checked = True Then
                    ContractForm.NetValueLabel09.Text = FormatFixedLengthCode((n116 / n110), 5, 2)
                    ContractForm.rlbruttobox09.Text = FormatFixedLengthCode((n117 / n110), 5, 2)
                End If
                If ContractForm.OptionCheckBox102.Checked = True Then
                    ContractForm.NetValueLabel10.Text = FormatFixedLengthCode((n116 / n110), 5, 2)
                    ContractForm.rlbruttobox10.Text = FormatFixedLengthCode((n117 / n110), 5, 2)
                End If
                If ContractForm.OptionCheckBox11.Checked = True Then
                    ContractForm.NetValueLabel11.Text = FormatFixedLengthCode((n116 / n110), 5, 2)
                    ContractForm.rlbruttobox11.Text = FormatFixedLengthCode((n117 / n110), 5, 2)
                End If
                If ContractForm.OptionCheckBox12.Checked = True Then
                    ContractForm.NetValueLabel12.Text = FormatFixedLengthCode((n116 / n110), 5, 2)
                    ContractForm.rlbruttobox12.Text = FormatFixedLengthCode((n117 / n110), 5, 2)
                End If
            Else
                ' Any other billing mode puts the full totals into the single slot computed from
                ' start month plus duration. A value outside 1–12 fills no slot.
                If n118 = 1 Then
                    ContractForm.NetValueLabel01.Visible = True
                    ContractForm.NetValueLabel01.Text = FormatFixedLengthCode(n116, 5, 2)
                    ContractForm.rlbruttobox01.Visible = True
                    ContractForm.rlbruttobox01.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If n118 = 2 Then
                    ContractForm.NetValueLabel02.Visible = True
                    ContractForm.NetValueLabel02.Text = FormatFixedLengthCode(n116, 5, 2)
                    ContractForm.rlbruttobox02.Visible = True
                    ContractForm.rlbruttobox02.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If n118 = 3 Then
                    ContractForm.NetValueLabel03.Visible = True
                    ContractForm.NetValueLabel03.Text = FormatFixedLengthCode(n116, 5, 2)
                    ContractForm.rlbruttobox03.Visible = True
                    ContractForm.rlbruttobox03.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If n118 = 4 Then
                    ContractForm.NetValueLabel04.Visible = True
                    ContractForm.NetValueLabel04.Text = FormatFixedLengthCode(n116, 5, 2)
                    ContractForm.rlbruttobox04.Visible = True
                    ContractForm.rlbruttobox04.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If n118 = 5 Then
                    ContractForm.NetValueLabel05.Visible = True
                    ContractForm.NetValueLabel05.Text = FormatFixedLengthCode(n116, 5, 2)
                    ContractForm.rlbruttobox05.Visible = True
                    ContractForm.rlbruttobox05.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If n118 = 6 Then
                    ContractForm.NetValueLabel06.Visible = True
                    ContractForm.NetValueLabel06.Text = FormatFixedLengthCode(n116, 5, 2)
                    ContractForm.rlbruttobox06.Visible = True
                    ContractForm.rlbruttobox06.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If n118 = 7 Then
                    ContractForm.NetValueLabel07.Visible = True
                    ContractForm.NetValueLabel07.Text = FormatFixedLengthCode(n116, 5, 2)
                    ContractForm.rlbruttobox07.Visible = True
                    ContractForm.rlbruttobox07.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If n118 = 8 Then
                    ContractForm.NetValueLabel08.Visible = True
                    ContractForm.NetValueLabel08.Text = FormatFixedLengthCode(n116, 5, 2)
                    ContractForm.rlbruttobox08.Visible = True
                    ContractForm.rlbruttobox08.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If n118 = 9 Then
                    ContractForm.NetValueLabel09.Visible = True
                    ContractForm.NetValueLabel09.Text = FormatFixedLengthCode(n116, 5, 2)
                    ContractForm.rlbruttobox09.Visible = True
                    ContractForm.rlbruttobox09.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If n118 = 10 Then
                    ContractForm.NetValueLabel10.Visible = True
                    ContractForm.NetValueLabel10.Text = FormatFixedLengthCode(n116, 5, 2)
                    ContractForm.rlbruttobox10.Visible = True
                    ContractForm.rlbruttobox10.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If n118 = 11 Then
                    ContractForm.NetValueLabel11.Visible = True
                    ContractForm.NetValueLabel11.Text = FormatFixedLengthCode(n116, 5, 2)
                    ContractForm.rlbruttobox11.Visible = True
                    ContractForm.rlbruttobox11.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If n118 = 12 Then
                    ContractForm.NetValueLabel12.Visible = True
                    ContractForm.NetValueLabel12.Text = FormatFixedLengthCode(n116, 5, 2)
                    ContractForm.rlbruttobox12.Visible = True
                    ContractForm.rlbruttobox12.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
            End If
            ' A slot is hidden only when its box is unticked and it still holds the placeholder.
            ' Slots filled by any branch above stay visible even if their box is unticked.
            If ContractForm.PrintHeaderCheckBox.Checked = False And ContractForm.NetValueLabel01.Text = ("4įȲ̱") Then
                ContractForm.NetValueLabel01.Visible = False
                ContractForm.rlbruttobox01.Visible = False
            End If
            If ContractForm.PrintItemsCheckBox.Checked = False And ContractForm.NetValueLabel02.Text = ("4įȲ̱") Then
                ContractForm.NetValueLabel02.Visible = False
                ContractForm.rlbruttobox02.Visible = False
            End If
            If ContractForm.PrintTermsCheckBox.Checked = False And ContractForm.NetValueLabel03.Text = ("4įȲ̱") Then
                ContractForm.NetValueLabel03.Visible = False
                ContractForm.rlbruttobox03.Visible = False
            End If
            If ContractForm.PrintSignatureCheckBox.Checked = False And ContractForm.NetValueLabel04.Text = ("4įȲ̱") Then
                ContractForm.NetValueLabel04.Visible = False
                ContractForm.rlbruttobox04.Visible = False
            End If
            If ContractForm.OptionCheckBox052.Checked = False And ContractForm.NetValueLabel05.Text = ("4įȲ̱") Then
                ContractForm.NetValueLabel05.Visible = False
                ContractForm.rlbruttobox05.Visible = False
            End If
            If ContractForm.OptionCheckBox062.Checked = False And ContractForm.NetValueLabel06.Text = ("4įȲ̱") Then
                ContractForm.NetValueLabel06.Visible = False
                ContractForm.rlbruttobox06.Visible = False
            End If
            If ContractForm.OptionCheckBox072.Checked = False And ContractForm.NetValueLabel07.Text = ("4įȲ̱") Then
                ContractForm.NetValueLabel07.Visible = False
                ContractForm.rlbruttobox07.Visible = False
            End If
            If ContractForm.OptionCheckBox08.Checked = False And ContractForm.NetValueLabel08.Text = ("4įȲ̱") Then
                ContractForm.NetValueLabel08.Visible = False
                ContractForm.rlbruttobox08.Visible = False
            End If
            If ContractForm.OptionCheckBox09.Checked = False And ContractForm.NetValueLabel09.Text = ("4įȲ̱") Then
                ContractForm.NetValueLabel09.Visible = False
                ContractForm.rlbruttobox09.Visible = False
            End If
            If ContractForm.OptionCheckBox102.Checked = False And ContractForm.NetValueLabel10.Text = ("4įȲ̱") Then
                ContractForm.NetValueLabel10.Visible = False
                ContractForm.rlbruttobox10.Visible = False
            End If
            If ContractForm.OptionCheckBox11.Checked = False And ContractForm.NetValueLabel11.Text = ("4įȲ̱") Then
                ContractForm.NetValueLabel11.Visible = False
                ContractForm.rlbruttobox11.Visible = False
            End If
            If ContractForm.OptionCheckBox12.Checked = False And ContractForm.NetValueLabel12.Text = ("4įȲ̱") Then
                ContractForm.NetValueLabel12.Visible = False
                ContractForm.rlbruttobox12.Visible = False
            End If
            ' Closes the connection once every label has been updated.
            cn03.Close()
        Catch ex As Exception
        End Try
    End Sub

End Module
