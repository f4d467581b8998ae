Imports System.Data.SqlClient
Imports App.Resources

Partial Module FormDataLoader

    ''' <summary>
    ''' Fills the contract form in two passes over one connection. A query keyed on id sets the
    ''' customer header fields, then a query keyed on the first selected ContractGrid cell sets the
    ''' article, billing-month, pricing and option controls, and CalculateInvoice runs once at the
    ''' end. Any exception, including one from an empty grid selection, goes to ReportError and
    ''' leaves the fields set so far in place.
    ''' </summary>
    Public Sub LoadInvoice2(ByVal id As Long)
        ' While AutoRefresh is False, UpdateContractDuration skips its CalculateInvoice call and
        ' UpdateDiscount does nothing, so the many control assignments below do not each trigger a
        ' recalculation; the flag is set back after the Try block whether loading succeeded or
        ' not.
        My.Forms.ContractForm.AutoRefresh = False
        Try

            Dim sqlCon As New SqlConnection
            Dim sqlConString As New SqlConnectionStringBuilder
            Dim sqlCom As SqlCommand
            Dim str, str0, str1, str2 As String
            str = ""
            str0 = ""
            str1 = ""
            Dim myreader As SqlDataReader
            Dim agvn As Integer
            Dim imageasnd As Byte()

            ' The connection string is built from the form's server, database, user and password
            ' with SQL Server authentication, the same way every method in this module connects.
            sqlConString.DataSource = My.Forms.ContractForm.ServerName
            sqlConString.InitialCatalog = My.Forms.ContractForm.DatabaseName
            sqlConString.IntegratedSecurity = False
            sqlConString.UserID = My.Forms.ContractForm.UserName
            sqlConString.Password = My.Forms.ContractForm.Password
            sqlCon.ConnectionString = sqlConString.ConnectionString
            sqlCon.Open()

            ' The id is appended as plain digits to a resource text to form the first query;
            ' because id is a Long, only a number can reach the command text here.
            str = App.Resources.Language.eClxrX + id.ToString

            sqlCom = New SqlCommand(str, sqlCon)
            myreader = sqlCom.ExecuteReader()


            ' If the query returns several rows, each one overwrites the same controls, so the
            ' last row wins; if it returns none, the header controls keep whatever they showed
            ' before.
            While myreader.Read()

                My.Forms.ContractForm.agvkundennummerlab.Text = myreader(App.Resources.Language.eCmHxrsI)
                My.Forms.ContractForm.agvnamelab.Text = myreader(App.Resources.Language.eCKDxdj)
                My.Forms.ContractForm.FirstNameLabel.Text = myreader(App.Resources.Language.eCXwdnmHd)
                My.Forms.ContractForm.agvanschriftlab.Text = myreader(App.Resources.Language.eCrxdt)
                ' The location label joins three columns with a comma and an exclamation mark
                ' between them, the same layout LoadCustomerDetails2 builds.
                My.Forms.ContractForm.agvortlab.Text = myreader(App.Resources.Language.eCGxr) + "," + myreader(App.Resources.Language.eCCkrtdmKsb) + "!" + myreader(App.Resources.Language.eCDldtiidK)
                My.Forms.ContractForm.agvdatumpicker.Value = myreader(App.Resources.Language.elxeNXb_)
                My.Forms.ContractForm.agvbemerkungentb.Text = myreader(App.Resources.Language.eBbrxseXmcI)
                My.Forms.ContractForm.ContentTextBox.Text = myreader(App.Resources.Language.exexxnB)

            End While

            ' The reader must be closed before the next command runs on the same connection, since
            ' SqlClient allows only one open reader per connection unless multiple active result
            ' sets are enabled.
            myreader.Close()

            ' The second query is assembled from resource fragments, one of them appended three
            ' times, and ends with a resource text followed by the selected grid cell value rather
            ' than the id parameter.
            str = App.Resources.Language.eClxrs

            str = str + App.Resources.Language.eCH

            str = str + App.Resources.Language.eCH

            str = str + App.Resources.Language.eCGt

            str = str + App.Resources.Language.eCukyddrsrI

            str = str + App.Resources.Language.eCusxr

            str = str + App.Resources.Language.elxxcX

            str = str + App.Resources.Language.eCH
            str = str + (App.Resources.Language.eC + My.Forms.ContractForm.ContractGrid.SelectedCells(0).Value)

            sqlCom = New SqlCommand(str, sqlCon)
            myreader = sqlCom.ExecuteReader()

            While myreader.Read()


                My.Forms.ContractForm.agvartikelgruppecombo.SelectedItem = myreader(App.Resources.Language.eBDHxIxMnsrI)
                My.Forms.ContractForm.agvartikelcombo.SelectedItem = myreader(App.Resources.Language.esI)
                My.Forms.ContractForm.NameTextBox2.Text = myreader(App.Resources.Language.exbcrI)
                My.Forms.ContractForm.agvbeschreibungtb.Text = myreader(App.Resources.Language.eCMnx)

                My.Forms.ContractForm.TermGroupComboBox.SelectedItem = myreader(App.Resources.Language.elenKxMnsrI)
                ' agvn first holds the stored begin month, 1 to 12, and the combo index is that
                ' month minus one, so month 3 selects index 2.
                agvn = myreader(App.Resources.Language.eKxNmxd)

                My.Forms.ContractForm.agvbeginnmonatcombo.SelectedIndex = agvn - 1

                ' The begin year is converted to text before it is matched against the combo's
                ' items.
                My.Forms.ContractForm.StartYearComboBox.SelectedItem = CStr(myreader(App.Resources.Language.elcBnkyr))

                ' The term length counts the months from begin to end inclusive and wraps over the
                ' year end: begin 11 and end 2 gives 2 - 11 + 1 = -8, plus 12 is 4 months (11, 12,
                ' 1, 2) and index 3; begin and end both 5 give 1 month and index 0.
                agvn = myreader(App.Resources.Language.elcBnkyd) - agvn + 1
                If agvn < 1 Then agvn = agvn + 12
                My.Forms.ContractForm.TermDurationComboBox.SelectedIndex = agvn - 1


                ' Each of the twelve month boxes is checked only when its column equals the same
                ' resource flag value; any other value clears it, so no box keeps a state from an
                ' earlier record.
                If myreader(App.Resources.Language.epxcB) = App.Resources.Language.eCYDpKW Then My.Forms.ContractForm.RowCheckBox01.Checked = True Else My.Forms.ContractForm.RowCheckBox01.Checked = False
                If myreader(App.Resources.Language.epxcd) = App.Resources.Language.eCYDpKW Then My.Forms.ContractForm.RowCheckBox02.Checked = True Else My.Forms.ContractForm.RowCheckBox02.Checked = False
                If myreader(App.Resources.Language.epxce) = App.Resources.Language.eCYDpKW Then My.Forms.ContractForm.RowCheckBox03.Checked = True Else My.Forms.ContractForm.RowCheckBox03.Checked = False
                If myreader(App.Resources.Language.epxcf) = App.Resources.Language.eCYDpKW Then My.Forms.ContractForm.RowCheckBox04.Checked = True Else My.Forms.ContractForm.RowCheckBox04.Checked = False
                If myreader(App.Resources.Language.epxcG) = App.Resources.Language.eCYDpKW Then My.Forms.ContractForm.RowCheckBox05.Checked = True Else My.Forms.ContractForm.RowCheckBox05.Checked = False
                If myreader(App.Resources.Language.epxcH) = App.Resources.Language.eCYDpKW Then My.Forms.ContractForm.RowCheckBox06.Checked = True Else My.Forms.ContractForm.RowCheckBox06.Checked = False
                If myreader(App.Resources.Language.epxcS) = App.Resources.Language.eCYDpKW Then My.Forms.ContractForm.RowCheckBox07.Checked = True Else My.Forms.ContractForm.RowCheckBox07.Checked = False
                If myreader(App.Resources.Language.epxcT) = App.Resources.Language.eCYDpKW Then My.Forms.ContractForm.RowCheckBox08.Checked = True Else My.Forms.ContractForm.RowCheckBox08.Checked = False
                If myreader(App.Resources.Language.epxd) = App.Resources.Language.eCYDpKW Then My.Forms.ContractForm.RowCheckBox09.Checked = True Else My.Forms.ContractForm.RowCheckBox09.Checked = False
                If myreader(App.Resources.Language.epxdd) = App.Resources.Language.eCYDpKW Then My.Forms.ContractForm.RowCheckBox10.Checked = True Else My.Forms.ContractForm.RowCheckBox10.Checked = False
                If myreader(App.Resources.Language.epxde) = App.Resources.Language.eCYDpKW Then My.Forms.ContractForm.RowCheckBox11.Checked = True Else My.Forms.ContractForm.RowCheckBox11.Checked = False
                If myreader(App.Resources.Language.epxdf) = App.Resources.Language.eCYDpKW Then My.Forms.ContractForm.RowCheckBox12.Checked = True Else My.Forms.ContractForm.RowCheckBox12.Checked = False

                My.Forms.ContractForm.VatLabel.Text = myreader(App.Resources.Language.eiBmx).ToString + App.Resources.Language.egIb

                My.Forms.ContractForm.QuantityTextBox.Text = myreader(App.Resources.Language.eCGh).ToString
                My.Forms.ContractForm.agvpreistb.Text = myreader(App.Resources.Language.eCur).ToString
                ' The two discount boxes, the rebate box and the shipping box all go through
                ' FormatFixedLengthCode with the same arguments 5 and 2.
                My.Forms.ContractForm.DiscountTextBox.Text = FormatFixedLengthCode(myreader(App.Resources.Language.egBCk).ToString, 5, 2)
                My.Forms.ContractForm.agvarabatttb.Text = FormatFixedLengthCode(myreader(App.Resources.Language.exK).ToString, 5, 2)
                My.Forms.ContractForm.SRebateTextBox.Text = FormatFixedLengthCode(myreader(App.Resources.Language.eSRbX).ToString, 5, 2)

                My.Forms.ContractForm.ShippingTextBox.Text = FormatFixedLengthCode(myreader(App.Resources.Language.eCscdKxb).ToString, 5, 2)


                ' A null image column and bytes that BytesToImage cannot turn into an image both
                ' fall back to the placeholder picture; the inner Catch keeps a bad image from
                ' aborting the rest of the row.
                If IsDBNull(myreader(App.Resources.Language.esFReq)) = False Then

                    Try

                        imageasnd = myreader(App.Resources.Language.esFReq)
                        My.Forms.ContractForm.agvartikelpb.Image = BytesToImage(imageasnd)

                    Catch ex As Exception
                        My.Forms.ContractForm.agvartikelpb.Image = Resources2.keinbild

                    End Try

                Else

                    My.Forms.ContractForm.agvartikelpb.Image = Resources2.keinbild

                End If

                ' The stored billing option is 1-based and the combo index is 0-based.
                My.Forms.ContractForm.agvrechnungslegungscombo.SelectedIndex = myreader(App.Resources.Language.ecEwtkH) - 1

                If IsDBNull(myreader(App.Resources.Language.eCtxwi_)) = False Then My.Forms.ContractForm.agvparametertb1.Text = myreader(App.Resources.Language.eKxWK) 'Wert Parameter1
                If IsDBNull(myreader(App.Resources.Language.esemcc)) = False Then My.Forms.ContractForm.agvparametertb2.Text = myreader(App.Resources.Language.edG) 'Wert Parameter2


                ' When the flag matches, the delivery-note radio is chosen and the enclosure box
                ' follows its own column; otherwise the other radio is chosen and the enclosure
                ' box is left as it was.
                If myreader(App.Resources.Language.ePxkqcm) = App.Resources.Language.eCYDpKW Then
                    My.Forms.ContractForm.DeliveryNoteRadioButton.Checked = True
                    If myreader(App.Resources.Language.exkBH) = App.Resources.Language.eCYDpKW Then My.Forms.ContractForm.EnclosureCheckBox.Checked = True Else My.Forms.ContractForm.EnclosureCheckBox.Checked = False
                Else
                    My.Forms.ContractForm.agvrgradio.Checked = True
                End If

                If myreader(App.Resources.Language.exkLwtkks) = App.Resources.Language.eCYDpKW Then My.Forms.ContractForm.CancellationCheckBox.Checked = True Else My.Forms.ContractForm.CancellationCheckBox.Checked = False

                If myreader(App.Resources.Language.exkeXpY) = App.Resources.Language.eCYDpKW Then
                    My.Forms.ContractForm.agvnettolab1.Text = ""
                    My.Forms.ContractForm.agvnettolab2.Text = ""
                    My.Forms.ContractForm.agvnettolab3.Text = ""
                    My.Forms.ContractForm.agvnettolab4.Text = ""

                Else
                    My.Forms.ContractForm.agvnettolab1.Text = ""
                    My.Forms.ContractForm.agvnettolab2.Text = ""
                    My.Forms.ContractForm.agvnettolab3.Text = ""
                    My.Forms.ContractForm.agvnettolab4.Text = ""

                End If

                ' The six parameter controls are shown only when ContractMode is 1 and the column
                ' matches one of the two resource values; every other case hides all six.
                If My.Forms.ContractForm.ContractMode = 1 Then

                    Select Case myreader(App.Resources.Language.ecme) 'Kuendigung
                        Case App.Resources.Language.eCmKWO, App.Resources.Language.eCmKWP

                            My.Forms.ContractForm.agvparameterlab1.Visible = True
                            My.Forms.ContractForm.agvparameterlab2.Visible = True
                            My.Forms.ContractForm.agvparameterlab3.Visible = True
                            My.Forms.ContractForm.agvparameterpb.Visible = True
                            My.Forms.ContractForm.agvparametertb1.Visible = True
                            My.Forms.ContractForm.agvparametertb2.Visible = True
                        Case Else

                            My.Forms.ContractForm.agvparameterlab1.Visible = False
                            My.Forms.ContractForm.agvparameterlab2.Visible = False
                            My.Forms.ContractForm.agvparameterlab3.Visible = False
                            My.Forms.ContractForm.agvparameterpb.Visible = False
                            My.Forms.ContractForm.agvparametertb1.Visible = False
                            My.Forms.ContractForm.agvparametertb2.Visible = False

                    End Select
                Else

                    My.Forms.ContractForm.agvparameterlab1.Visible = False
                    My.Forms.ContractForm.agvparameterlab2.Visible = False
                    My.Forms.ContractForm.agvparameterlab3.Visible = False
                    My.Forms.ContractForm.agvparameterpb.Visible = False
                    My.Forms.ContractForm.agvparametertb1.Visible = False
                    My.Forms.ContractForm.agvparametertb2.Visible = False

                End If

                ' A zero value unchecks the account box, hides its label and text box and resets
                ' the text to a resource default; any non-zero value shows them and fills the text
                ' from a second column.
                If CInt(myreader(App.Resources.Language.euKCxmkI)) = 0 Then
                    My.Forms.ContractForm.AccountCheckBox.Checked = False
                    My.Forms.ContractForm.agvskontolab.Visible = False
                    My.Forms.ContractForm.AccountTextBox2.Visible = False
                    My.Forms.ContractForm.AccountTextBox2.Text = App.Resources.Language.eCIBwfCgM
                Else
                    My.Forms.ContractForm.AccountCheckBox.Checked = True
                    My.Forms.ContractForm.agvskontolab.Visible = True
                    My.Forms.ContractForm.AccountTextBox2.Visible = True
                    My.Forms.ContractForm.AccountTextBox2.Text = myreader(App.Resources.Language.evmkdd)
                End If


                If myreader(App.Resources.Language.exkW) = App.Resources.Language.eCYDpKW Then
                    My.Forms.ContractForm.agvlieferscheincb.Checked = True
                Else
                    My.Forms.ContractForm.agvlieferscheincb.Checked = False
                End If

            End While

            myreader.Close()
            sqlCon.Close()

            ' CalculateInvoice runs once, after both readers and the connection are closed and
            ' while AutoRefresh is still False.
            CalculateInvoice()

        Catch ex As Exception
            ReportError(ex)
        End Try

        ' This sits after the Try block, so the flag comes back on after both a complete load and
        ' an error.
        My.Forms.ContractForm.AutoRefresh = True

    End Sub



End Module
