Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' IsChecked is set False while RefreshInvoiceGrid runs, so handlers guarded by it ignore
    ''' changes the refresh causes. It is set True again afterwards.
    ''' </summary>
    Private Sub HandleGridRefresh(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rwnvonpicker.ValueChanged
        If IsChecked = True Then
            IsChecked = False
            FormDataLoader.RefreshInvoiceGrid()
            IsChecked = True
        End If

    End Sub

    ''' <summary>
    ''' The same guard as for the start picker, applied to the end date picker.
    ''' </summary>
    Private Sub HandleGridReload(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rwnbispicker.ValueChanged
        If IsChecked = True Then
            IsChecked = False
            FormDataLoader.RefreshInvoiceGrid()
            IsChecked = True
        End If
    End Sub

    ''' <summary>
    ''' Selects every row whose cells 6, 8 and 9, joined with a decoded separator, contain the
    ''' search text. Both sides are lowercased, so the match ignores case. When the text equals the
    ''' decoded comparison value, the selection is cleared and only row 0 is selected.
    ''' </summary>
    Private Sub FilterGridRows(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rwnsuchbox.TextChanged
        If IsChecked = True Then
            Dim vergleichswert As String = rwnsuchbox.Text.ToLower
            Dim veroben As String = StringDecoder.Decode("")
            Dim erster As Boolean = False
            If vergleichswert <> StringDecoder.Decode("") Then
                For Each row As DataGridViewRow In rwngrid.Rows
                    ' Every row is deselected first, so only the current matches stay selected.
                    row.Selected = False
                    Dim wert As String = row.Cells(6).Value.ToString & StringDecoder.Decode("/") & row.Cells(8).Value.ToString & StringDecoder.Decode("/") & row.Cells(9).Value.ToString
                    wert = wert.ToLower
                    If wert.Contains(vergleichswert) = True Then
                        row.Selected = True
                    End If
                Next
            Else
                For Each row As DataGridViewRow In rwngrid.Rows
                    row.Selected = False
                Next
                If rwngrid.RowCount > 0 Then
                    rwngrid.Rows.Item(0).Selected = True
                End If
            End If
            ' Only the first row that the SelectedRows enumeration yields is scrolled to the top.
            ' The erster flag blocks later rows.
            If rwngrid.SelectedRows.Count > 0 Then
                For Each rows As DataGridViewRow In rwngrid.SelectedRows
                    If erster = False Then
                        erster = True
                        rwngrid.FirstDisplayedScrollingRowIndex = rows.Index
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' A double-click below the column headers on a non-empty grid sends cell 0 of the current row
    ''' to ArchiveRecord. And does not short-circuit, so both conditions are always evaluated.
    ''' </summary>
    Private Sub OnGridRowMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rwngrid.MouseDoubleClick
        If e.Y > rwngrid.ColumnHeadersHeight And rwngrid.RowCount > 0 Then
            FormDataLoader.ArchiveRecord(rwngrid.Rows.Item(rwngrid.CurrentRow.Index).Cells.Item(0).Value)
        End If
    End Sub

    ''' <summary>
    ''' Clearing the text with IsChecked set False makes FilterGridRows ignore the TextChanged event
    ''' this raises, so the current selection is kept.
    ''' </summary>
    Private Sub ClearSearchBox(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rwngrid.MouseClick
        IsChecked = False
        rwnsuchbox.Text = StringDecoder.Decode("")
        IsChecked = True
    End Sub

    ''' <summary>
    ''' Hovering gives the grid focus, so keyboard input reaches it without a click.
    ''' </summary>
    Private Sub FocusGrid(ByVal sender As Object, ByVal e As System.EventArgs) Handles rwngrid.MouseHover
        rwngrid.Focus()
    End Sub

    ''' <summary>
    ''' The selection count decides the groups: 0 hides both, 1 shows both, and more than 1 shows
    ''' only the multi-row group.
    ''' </summary>
    Private Sub UpdateSelectionState(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rwngrid.SelectionChanged
        rwnmarkiertbox.Text = StringDecoder.Decode("") & rwngrid.SelectedRows.Count.ToString
        If rwngrid.SelectedRows.Count = 0 Then
            rwnmultigroup.Visible = False
            rwnsinglegroup.Visible = False
        ElseIf rwngrid.SelectedRows.Count = 1 Then
            rwnmultigroup.Visible = True
            rwnsinglegroup.Visible = True
        Else
            rwnmultigroup.Visible = True
            rwnsinglegroup.Visible = False
        End If
        ' An invoice loads only for a single selection. IsPinned is False during the load, so
        ' Leave and CheckedChanged handlers guarded by it stay idle while the fields are filled.
        If rwngrid.SelectedRows.Count = 1 Then
            IsPinned = False
            FormDataLoader.LoadInvoice(rwngrid.SelectedCells.Item(0).Value)
            IsPinned = True
        End If
    End Sub

    Private Sub OpenEmailLink(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rwnemaillab.LinkClicked
        ' The label text becomes a mailto address handed to xdg-open, which picks the mail
        ' program.
        System.Diagnostics.Process.Start("xdg-open", "mailto:" & rwnemaillab.Text)
    End Sub

    ''' <summary>
    ''' Fills the holder, account, bank code and bank name fields from the Kunden row whose nr
    ''' matches the first selected cell. IsPinned stays False until the end and is set True again
    ''' even after an error is reported.
    ''' </summary>
    Private Sub LoadBankDetails(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rwnbankbutton.Click
        FormDataLoader.ResetSearchBox()
        IsPinned = False
        Try
            Dim sqlConnection1 As New SqlClient.SqlConnection
            Dim bsb1 = New SqlClient.SqlConnectionStringBuilder
            bsb1.DataSource = ServerName
            bsb1.InitialCatalog = DatabaseName
            bsb1.IntegratedSecurity = False
            bsb1.UserID = UserName
            bsb1.Password = Password
            sqlConnection1.ConnectionString = bsb1.ConnectionString
            sqlConnection1.Open()
            Dim sqlCommand = New SqlClient.SqlCommand("SELECT * FROM Kunden WHERE nr = " & CLng(rwngrid.SelectedCells.Item(0).Value), sqlConnection1)
            Dim reader As SqlClient.SqlDataReader = sqlCommand.ExecuteReader()
            ' If no row matches, the fields keep their old text. If several match, the last one
            ' wins.
            While reader.Read()
                rwninhaberbox.Text = reader("kdinhaber")
                AccountNoBox.Text = reader(StringDecoder.Decode("hŶɮ"))
                BankCodeBox3.Text = reader(StringDecoder.Decode("aŮɻ"))
                rwnbanklab.Text = reader(StringDecoder.Decode("fŢɬͪ"))
            End While
            reader.Close()
            sqlConnection1.Close()
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
        IsPinned = True
    End Sub

    Private Sub ReloadSelectedRecord(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rwnreloadbutton.Click
        FormDataLoader.ResetSearchBox()
        FormDataLoader.LoadInvoice(rwngrid.SelectedCells.Item(0).Value)
    End Sub

    ''' <summary>
    ''' The holder text is passed through RemoveAmpersands each time focus leaves the box.
    ''' </summary>
    Private Sub FormatHolderBox(ByVal sender As Object, ByVal e As System.EventArgs) Handles rwninhaberbox.Leave
        rwninhaberbox.Text = FormDataLoader.RemoveAmpersands(rwninhaberbox.Text)
    End Sub

    Private Sub FormatAccountBox(ByVal sender As Object, ByVal e As System.EventArgs) Handles AccountNoBox.Leave
        AccountNoBox.Text = FormDataLoader.RemoveAmpersands(AccountNoBox.Text)
    End Sub

    ''' <summary>
    ''' The bank code is normalised first. The name lookup runs only while IsPinned is True, and
    ''' IsPinned is held False during the lookup.
    ''' </summary>
    Private Sub LookupBankName(ByVal sender As Object, ByVal e As System.EventArgs) Handles BankCodeBox3.Leave
        BankCodeBox3.Text = FormDataLoader.RemoveAmpersands(BankCodeBox3.Text)
        If IsPinned = True Then
            IsPinned = False
            Try
                Dim sqlConnection1 As New SqlClient.SqlConnection
                Dim bsb1 = New SqlClient.SqlConnectionStringBuilder
                bsb1.DataSource = ServerName
                bsb1.InitialCatalog = DatabaseName
                bsb1.IntegratedSecurity = False
                bsb1.UserID = UserName
                bsb1.Password = Password
                sqlConnection1.ConnectionString = bsb1.ConnectionString
                sqlConnection1.Open()
                ' Apostrophes in the code are doubled so that the value stays inside the SQL
                ' literal.
                Dim sqlCommand = New SqlClient.SqlCommand("SELECT bezeichnung FROM blz WHERE blz = '" & BankCodeBox3.Text.Replace("'", "''") & StringDecoder.Decode("&"), sqlConnection1)
                ' The scalar is executed twice, once for the Nothing check and once for the value.
                ' If no row exists, the label gets the decoded default.
                If Not IsNothing(sqlCommand.ExecuteScalar) Then
                    rwnbanklab.Text = sqlCommand.ExecuteScalar
                Else
                    rwnbanklab.Text = StringDecoder.Decode("")
                End If
                sqlConnection1.Close()
            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            End Try
            IsPinned = True
        End If
    End Sub

    ''' <summary>
    ''' Checking shows the direct debit fields, clears them and unchecks the return debit box.
    ''' Unchecking only hides the fields and keeps their text. IsPinned makes guarded handlers
    ''' ignore these programmatic changes.
    ''' </summary>
    Private Sub ToggleDirectDebitFields(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rwnlastschriftcb.CheckedChanged
        If IsPinned = True Then
            IsPinned = False
            If rwnlastschriftcb.Checked = True Then
                rwnruecklastschriftcb.Visible = True
                rwninhaberlab.Visible = True
                rwninhaberbox.Visible = True
                rwnktolab.Visible = True
                AccountNoBox.Visible = True
                BankCodeLabel.Visible = True
                BankCodeBox3.Visible = True
                rwnbanklab.Visible = True
                rwnbankbutton.Visible = True
                rwnruecklastschriftcb.Checked = False
                rwninhaberbox.Text = StringDecoder.Decode("")
                AccountNoBox.Text = StringDecoder.Decode("")
                BankCodeBox3.Text = StringDecoder.Decode("")
                rwnbanklab.Text = StringDecoder.Decode("")
            Else
                rwnruecklastschriftcb.Visible = False
                rwninhaberlab.Visible = False
                rwninhaberbox.Visible = False
                rwnktolab.Visible = False
                AccountNoBox.Visible = False
                BankCodeLabel.Visible = False
                BankCodeBox3.Visible = False
                rwnbanklab.Visible = False
                rwnbankbutton.Visible = False
            End If
            IsPinned = True
        End If
    End Sub

    ''' <summary>
    ''' The remarks text goes through RemoveAmpersands when focus leaves the box.
    ''' </summary>
    Private Sub FormatRemarksBox(ByVal sender As Object, ByVal e As System.EventArgs) Handles RemarkBox.Leave
        RemarkBox.Text = FormDataLoader.RemoveAmpersands(RemarkBox.Text)
    End Sub

    ''' <summary>
    ''' Recomputes the total and the open amount when discount validity is toggled. The call must
    ''' keep IsPinned off while it updates the labels.
    ''' </summary>
    Private Sub RecalculateBalanceLabels(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rwnskontowirksamcb.CheckedChanged
        If IsPinned = True Then
            IsPinned = False
            If rwnskontowirksamcb.Checked = True Then
                ' And binds tighter than Or, so the warning shows when fees plus bank charge plus
                ' extra amount exceed 0, or when the date is past and the done box is unchecked.
                ' Because Or and And do not short-circuit, the last ten characters of rwnskontolab
                ' must always parse as a date. This branch only shows the warning and never hides
                ' it.
                If CDec(DunningFeeBox.Text) + CDec(rwnbankgeblab.Text) + CDec(rwnfabox.Text) > 0 Or CDate(rwnskontolab.Text.Substring(rwnskontolab.Text.Length - 10, 10)).Date < Date.Now.Date And rwnerledigtcb.Checked = False Then
                    rwnskontopicbox.Visible = True
                End If
                ' The total is CalculateTaxTotal for the selected id plus the dunning fee, rounded
                ' to 2 places and formatted with 5 and 2. Without the check,
                ' CalculateDiscountedTotal is used instead.
                rwnbetraglab.Text = FormDataLoader.FormatFixedLengthCode(Math.Round(FormDataLoader.CalculateTaxTotal(rwngrid.SelectedCells.Item(0).Value) + CDec(DunningFeeBox.Text), 2), 5, 2)
            Else
                rwnskontopicbox.Visible = False
                rwnbetraglab.Text = FormDataLoader.FormatFixedLengthCode(Math.Round(FormDataLoader.CalculateDiscountedTotal(rwngrid.SelectedCells.Item(0).Value) + CDec(DunningFeeBox.Text), 2), 5, 2)
            End If
            ' The open amount is the total minus paid amount, payment and extra amount, floored at
            ' 0. Example: 120 - 50 - 30 - 0 = 40, while 120 - 100 - 30 would give -10 and becomes
            ' 0.
            Dim offi As Decimal = CDec(rwnbetraglab.Text) - CDec(PaidAmountBox.Text) - CDec(PeriodBox.Text) - CDec(rwnfabox.Text)
            If offi < 0 Then
                offi = 0
            End If
            rwnoffenlab.Text = FormDataLoader.FormatFixedLengthCode(offi, 5, 2)
            IsPinned = True
        End If
    End Sub

    ''' <summary>
    ''' Only the warning visibility is re-evaluated, with the same rule as the discount toggle. It
    ''' is always hidden when the discount is not valid.
    ''' </summary>
    Private Sub UpdateDiscountWarning(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rwnerledigtcb.CheckedChanged
        If IsPinned = True Then
            IsPinned = False
            If rwnskontowirksamcb.Checked = True Then
                If CDec(DunningFeeBox.Text) + CDec(rwnbankgeblab.Text) + CDec(rwnfabox.Text) > 0 Or CDate(rwnskontolab.Text.Substring(rwnskontolab.Text.Length - 10, 10)).Date < Date.Now.Date And rwnerledigtcb.Checked = False Then
                    rwnskontopicbox.Visible = True
                Else
                    rwnskontopicbox.Visible = False
                End If
            Else
                rwnskontopicbox.Visible = False
            End If
            IsPinned = True
        End If
    End Sub

    ''' <summary>
    ''' Runs only while exactly one row is selected, which is when the single group is visible, and
    ''' when IsPinned is True.
    ''' </summary>
    Private Sub RecalculateAllAmounts(ByVal sender As Object, ByVal e As System.EventArgs) Handles DunningFeeBox.Leave
        If rwnsinglegroup.Visible = True And IsPinned = True Then
            IsPinned = False
            ' The fee is reformatted before it is used, so the total below uses the normalised
            ' value.
            DunningFeeBox.Text = FormDataLoader.FormatFixedLengthCode(DunningFeeBox.Text, 5, 2)
            If rwnskontowirksamcb.Checked = True Then
                rwnbetraglab.Text = FormDataLoader.FormatFixedLengthCode(Math.Round(FormDataLoader.CalculateTaxTotal(rwngrid.SelectedCells.Item(0).Value) + CDec(DunningFeeBox.Text), 2), 5, 2)
            Else
                rwnbetraglab.Text = FormDataLoader.FormatFixedLengthCode(Math.Round(FormDataLoader.CalculateDiscountedTotal(rwngrid.SelectedCells.Item(0).Value) + CDec(DunningFeeBox.Text), 2), 5, 2)
            End If
            Dim offi As Decimal = CDec(rwnbetraglab.Text) - CDec(PaidAmountBox.Text) - CDec(PeriodBox.Text) - CDec(rwnfabox.Text)
            If offi < 0 Then
                offi = 0
            End If
            rwnoffenlab.Text = FormDataLoader.FormatFixedLengthCode(offi, 5, 2)
            ' Here the warning check also requires the discount box to be visible. If it is not,
            ' the warning keeps its current state.
            If rwnskontowirksamcb.Visible = True And rwnskontowirksamcb.Checked = True Then
                If CDec(rwnfabox.Text) + CDec(DunningFeeBox.Text) + CDec(rwnbankgeblab.Text) > 0 Or CDate(rwnskontolab.Text.Substring(rwnskontolab.Text.Length - 10, 10)).Date < Date.Now.Date And rwnerledigtcb.Checked = False Then
                    rwnskontopicbox.Visible = True
                Else
                    rwnskontopicbox.Visible = False
                End If
            End If
            IsPinned = True
        End If
    End Sub

    ''' <summary>
    ''' Reformats the paid amount and recomputes the open amount with the same floor at 0. There is
    ''' no IsPinned guard here.
    ''' </summary>
    Private Sub OnPaidAmountChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PaidAmountBox.Leave
        PaidAmountBox.Text = FormDataLoader.FormatFixedLengthCode(PaidAmountBox.Text, 5, 2)
        Dim offi As Decimal = CDec(rwnbetraglab.Text) - CDec(PaidAmountBox.Text) - CDec(PeriodBox.Text) - CDec(rwnfabox.Text)
        If offi < 0 Then
            offi = 0
        End If
        rwnoffenlab.Text = FormDataLoader.FormatFixedLengthCode(offi, 5, 2)
    End Sub

    ''' <summary>
    ''' Besides the recomputation, the payment date box gets the first ten characters of the current
    ''' date-time string, even when the value did not change.
    ''' </summary>
    Private Sub OnPaymentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PeriodBox.Leave
        PeriodBox.Text = FormDataLoader.FormatFixedLengthCode(PeriodBox.Text, 5, 2)
        Dim offi As Decimal = CDec(rwnbetraglab.Text) - CDec(PaidAmountBox.Text) - CDec(PeriodBox.Text) - CDec(rwnfabox.Text)
        If offi < 0 Then
            offi = 0
        End If
        rwnoffenlab.Text = FormDataLoader.FormatFixedLengthCode(offi, 5, 2)
        rwnzedatumbox.Text = Date.Now.ToString.Substring(0, 10)
    End Sub

    Private Sub OnExtraFeeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rwnfabox.Leave
        rwnfabox.Text = FormDataLoader.FormatFixedLengthCode(rwnfabox.Text, 5, 2)
        Dim offi As Decimal = CDec(rwnbetraglab.Text) - CDec(PaidAmountBox.Text) - CDec(PeriodBox.Text) - CDec(rwnfabox.Text)
        If offi < 0 Then
            offi = 0
        End If
        rwnoffenlab.Text = FormDataLoader.FormatFixedLengthCode(offi, 5, 2)
        If rwnskontowirksamcb.Visible = True And rwnskontowirksamcb.Checked = True Then
            If CDec(rwnfabox.Text) + CDec(DunningFeeBox.Text) + CDec(rwnbankgeblab.Text) > 0 Or CDate(rwnskontolab.Text.Substring(rwnskontolab.Text.Length - 10, 10)).Date < Date.Now.Date And rwnerledigtcb.Checked = False Then
                rwnskontopicbox.Visible = True
            Else
                rwnskontopicbox.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves the whole open amount into the payment. Example: a payment of 30 with 40 open becomes
    ''' 70, and with total 120 and paid 50 the open amount drops to 0. The payment date is stamped
    ''' as well.
    ''' </summary>
    Private Sub AddOpenAmountToPayment(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rwnzebutton.Click
        FormDataLoader.ResetSearchBox()
        Dim t As Decimal = CDec(PeriodBox.Text) + CDec(rwnoffenlab.Text)
        PeriodBox.Text = FormDataLoader.FormatFixedLengthCode(t, 5, 2)
        Dim offi As Decimal = CDec(rwnbetraglab.Text) - CDec(PaidAmountBox.Text) - CDec(PeriodBox.Text) - CDec(rwnfabox.Text)
        If offi < 0 Then
            offi = 0
        End If
        rwnoffenlab.Text = FormDataLoader.FormatFixedLengthCode(offi, 5, 2)
        rwnzedatumbox.Text = Date.Now.ToString.Substring(0, 10)
    End Sub

    ''' <summary>
    ''' Moves the open amount into the extra amount instead. The warning is checked again
    ''' afterwards, because any extra amount above 0 meets the warning rule.
    ''' </summary>
    Private Sub AddOpenAmountToExtraFee(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rwnfabutton.Click
        FormDataLoader.ResetSearchBox()
        Dim t As Decimal = CDec(rwnfabox.Text) + CDec(rwnoffenlab.Text)
        rwnfabox.Text = FormDataLoader.FormatFixedLengthCode(t, 5, 2)
        Dim offi As Decimal = CDec(rwnbetraglab.Text) - CDec(PaidAmountBox.Text) - CDec(PeriodBox.Text) - CDec(rwnfabox.Text)
        If offi < 0 Then
            offi = 0
        End If
        rwnoffenlab.Text = FormDataLoader.FormatFixedLengthCode(offi, 5, 2)
        If rwnskontowirksamcb.Visible = True And rwnskontowirksamcb.Checked = True Then
            If CDec(rwnfabox.Text) + CDec(DunningFeeBox.Text) + CDec(rwnbankgeblab.Text) > 0 Or CDate(rwnskontolab.Text.Substring(rwnskontolab.Text.Length - 10, 10)).Date < Date.Now.Date And rwnerledigtcb.Checked = False Then
                rwnskontopicbox.Visible = True
            Else
                rwnskontopicbox.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Works like the sender-based customer link, but is keyed on Kunden.nr of the first selected
    ''' cell. The query returns that nr itself, or Nothing when no customer exists.
    ''' </summary>
    Private Sub OpenCustomerRecord(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rwnvornamelab.MouseClick
        If FormDataLoader.IsFeatureBitSet(BatchId, 1) = True Then
            Try
                Dim sqlConnection1 As New SqlClient.SqlConnection
                Dim bsb1 = New SqlClient.SqlConnectionStringBuilder
                bsb1.DataSource = ServerName
                bsb1.InitialCatalog = DatabaseName
                bsb1.IntegratedSecurity = False
                bsb1.UserID = UserName
                bsb1.Password = Password
                sqlConnection1.ConnectionString = bsb1.ConnectionString
                sqlConnection1.Open()
                Dim sqlCommand = New SqlClient.SqlCommand("SELECT nr FROM Kunden WHERE nr = " & CLng(rwngrid.SelectedCells.Item(0).Value), sqlConnection1)
                Dim idd As Long = FormDataLoader.FindNumberByKey(FormDataLoader.ExecuteStringQuery(sqlCommand.ExecuteScalar))
                ' On -1, pending changes are cleared and SaveInvoiceRecord runs, then the lookup
                ' is repeated once.
                If idd = -1 Then
                    HasPendingChanges = False
                    FormDataLoader.SaveInvoiceRecord()
                    idd = FormDataLoader.FindNumberByKey(FormDataLoader.ExecuteStringQuery(sqlCommand.ExecuteScalar))
                End If
                rwpanel.Visible = False
                kundenpanel.Visible = True
                If kdstammdatenpage.Visible = True Then
                    KryptonNavigator1.SelectedPage = kdstammdatenpage
                End If
                verlagspanel.ValuesSecondary.Heading = StringDecoder.Decode("")
                kundenpanel.ValuesPrimary.Heading = StringDecoder.Decode("")
                FormDataLoader.LoadFormLists()
                ' PositionId must be set before ShowCustomerInvoices receives it.
                PositionId = idd
                FormDataLoader.ShowCustomerInvoices(PositionId)
                sqlConnection1.Close()
            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            End Try
        End If
    End Sub

End Class
