Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit
Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the selected manual invoice (schrnr, from fakrgmangrid) and then brings its stored
    ''' positions in line with fakrgmanposgrid. The steps run in order: header, removed positions,
    ''' changed positions, new positions. A second connection exists because conn is occupied by an
    ''' open SqlDataReader while the per-position commands run.
    ''' </summary>
    Private Sub SaveDirectDebitBatch(sender As System.Object, e As System.EventArgs) Handles manfakspeichernbutton.Click
        Call FormDataLoader.ResetSearchBox()
        Try
            Dim schrnr As Long, query As String, sqlstr As String
            Dim cmd As SqlCommand, i As Long, newrnr As Boolean, reader As SqlDataReader
            Dim row, orow As DataGridViewRow, indx, testrnr As Long, newdate As Long
            Dim conn As New SqlConnection, conn2 As New SqlConnection
            Dim builder As New SqlConnectionStringBuilder, items As String, scsr As String
            scsr = StringDecoder.Decode("")
            items = StringDecoder.Decode("")

            schrnr = fakrgmangrid.SelectedCells(0).Value
            builder.DataSource = ServerName

            builder.InitialCatalog = DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = UserName
            builder.Password = Password
            conn.ConnectionString = builder.ConnectionString
            conn.Open()
            conn2.ConnectionString = builder.ConnectionString
            conn2.Open()

            query = StringDecoder.Decode("0")

            ' Every date picker contributes the first ten characters of its Value.ToString(), so
            ' the text written depends on the current culture's date format.
            query = query & StringDecoder.Decode("") & manfakrgpicker1.Value.ToString().Substring(0, 10) & StringDecoder.Decode("&")

            ' indx is looked up from the same 8-character customer number slice of
            ' CustomerNumberLabel2. It is reused in every position command below.
            cmd = New SqlCommand(StringDecoder.Decode("") & CustomerNumberLabel2.Text.Substring(15, 8) & StringDecoder.Decode("&"), conn)
            indx = cmd.ExecuteScalar()
            query = query & StringDecoder.Decode("") & indx
            query = query & StringDecoder.Decode("") & manfakrgpicker1.Value.Year.ToString
            query = query & StringDecoder.Decode("") & manfakrgpicker1.Value.Month.ToString

            ' The direct-debit branch adds a flag taken from RuleCheckBox, then the account, bank
            ' code, bank name and holder from the text boxes. The other branch writes fixed
            ' fragments in those places, so both branches produce the same sequence of fields.
            If manfaklsradio.Checked = True Then
                query = query & StringDecoder.Decode("FAT_Lastschrift")
                If RuleCheckBox.Checked = True Then
                    query = query & StringDecoder.Decode("1")
                Else
                    query = query & StringDecoder.Decode("0")
                End If
                query = query & StringDecoder.Decode("") & manfakktotb.Text & StringDecoder.Decode("&")
                query = query & StringDecoder.Decode("") & BankCodeTextBox.Text & StringDecoder.Decode("&")
                query = query & StringDecoder.Decode("") & manfakbanktb.Text & StringDecoder.Decode("&")
                query = query & StringDecoder.Decode("") & manfakinhabertb.Text & StringDecoder.Decode("&")
            Else
                query = query & StringDecoder.Decode("FAT_Rechnung")
                query = query & StringDecoder.Decode("0")
                query = query & StringDecoder.Decode("")
                query = query & StringDecoder.Decode("")
                query = query & StringDecoder.Decode("")
                query = query & StringDecoder.Decode("")
            End If

            query = query & StringDecoder.Decode("") & manfakrgpicker2.Value.ToString().Substring(0, 10) & StringDecoder.Decode("&")
            query = query & StringDecoder.Decode("") & manfakrgpicker3.Value.ToString().Substring(0, 10) & StringDecoder.Decode("&")
            query = query & StringDecoder.Decode("") & manfakrgpicker4.Value.ToString().Substring(0, 10) & StringDecoder.Decode("&")
            query = query & StringDecoder.Decode("") & manfakrgpicker5.Value.ToString().Substring(0, 10) & StringDecoder.Decode("&")
            query = query & StringDecoder.Decode("") & manfakbembox.Text & StringDecoder.Decode("&")
            ' Without discount terms a fixed fragment is written. Otherwise the percentage passes
            ' through ReplaceDashesWithSlash and is followed by the number of days.
            If manfaknoskontoradio.Checked = True Then
                query = query & StringDecoder.Decode("FAT_keinSkonto")
            Else
                query = query & StringDecoder.Decode("FAT_Skonto") & FormDataLoader.ReplaceDashesWithSlash(manfakskontoprozenttb.Text) & StringDecoder.Decode("0") & manfakskontotagetb.Text
            End If
            query = query & StringDecoder.Decode("")
            query = query & StringDecoder.Decode("") & manfakfussbox.Text & StringDecoder.Decode("&")
            ' schrnr is appended last, after the remark and footer texts, and the finished command
            ' runs on conn.
            query = query & StringDecoder.Decode("") & schrnr
            cmd = New SqlCommand(query, conn)
            sqlstr = cmd.ExecuteNonQuery()

            ' For each stored position of this invoice, newrnr records whether its id still
            ' appears in column 0 of any grid row. Ids no longer in the grid get twelve commands
            ' on conn2, one per value of i from 1 to 12, with a fixed prefix for i below 10, and
            ' then one final command keyed by the id.
            cmd = New SqlCommand(StringDecoder.Decode("0") & schrnr, conn)
            reader = cmd.ExecuteReader()
            While reader.Read()
                newrnr = False
                For Each row In fakrgmanposgrid.Rows
                    If CLng(row.Cells(0).Value) = reader.Item(StringDecoder.Decode("kť")) Then
                        newrnr = True
                    End If
                Next
                If newrnr = False Then
                    For i = 1 To 12
                        items = i
                        If i < 10 Then
                            items = StringDecoder.Decode("1") & items
                        End If
                        cmd = New SqlCommand(StringDecoder.Decode("0") & items & StringDecoder.Decode("-") & items & StringDecoder.Decode("-") & items & StringDecoder.Decode("<") & reader.Item(StringDecoder.Decode("kť")).ToString(), conn2)
                        sqlstr = cmd.ExecuteNonQuery()
                    Next
                    cmd = New SqlCommand(StringDecoder.Decode("") & reader.Item(StringDecoder.Decode("kť")).ToString(), conn2)
                    sqlstr = cmd.ExecuteNonQuery()
                End If
            End While
            reader.Close()

            ' Rows with a positive id in column 0 already exist and get a command keyed by that
            ' id. A scalar looked up by the article number supplies newdate. Numeric cells pass
            ' through ReplaceDashesWithSlash before being joined into the text. Rows whose id is 0
            ' are touched by neither this loop nor the next.
            For Each row In fakrgmanposgrid.Rows
                testrnr = row.Cells(0).Value
                If testrnr > 0 Then
                    cmd = New SqlCommand(StringDecoder.Decode("") + row.Cells(2).Value + StringDecoder.Decode("&"), conn)
                    newdate = cmd.ExecuteScalar()
                    query = StringDecoder.Decode("")
                    query = query & StringDecoder.Decode("") & indx.ToString()
                    query = query & StringDecoder.Decode("0") & newdate.ToString()
                    query = query & StringDecoder.Decode("") & FormDataLoader.ReplaceDashesWithSlash(row.Cells(1).Value.ToString())
                    query = query & StringDecoder.Decode("") & row.Cells(2).Value.ToString() & StringDecoder.Decode("&")
                    query = query & StringDecoder.Decode("") & row.Cells(3).Value.ToString() & StringDecoder.Decode("&")
                    query = query & StringDecoder.Decode("") & row.Cells(6).Value.ToString() & StringDecoder.Decode("&")
                    query = query & StringDecoder.Decode("") & FormDataLoader.ReplaceDashesWithSlash(row.Cells(11).Value.ToString())
                    query = query & StringDecoder.Decode("") & FormDataLoader.ReplaceDashesWithSlash(row.Cells(7).Value.ToString())
                    query = query & StringDecoder.Decode("") & FormDataLoader.ReplaceDashesWithSlash(row.Cells(8).Value.ToString())
                    query = query & StringDecoder.Decode("") & FormDataLoader.ReplaceDashesWithSlash(row.Cells(9).Value.ToString())
                    query = query & StringDecoder.Decode("") & FormDataLoader.ReplaceDashesWithSlash(row.Cells(10).Value.ToString())
                    query = query & StringDecoder.Decode("") & testrnr.ToString()
                    cmd = New SqlCommand(query, conn)
                    sqlstr = cmd.ExecuteNonQuery()
                End If
            Next

            ' Rows with a negative id are new. Their command has the same fields but ends with
            ' schrnr to tie the position to this invoice.
            For Each row In fakrgmanposgrid.Rows
                testrnr = row.Cells(0).Value
                If testrnr < 0 Then
                    cmd = New SqlCommand(StringDecoder.Decode("") + row.Cells(2).Value + StringDecoder.Decode("&"), conn)
                    newdate = cmd.ExecuteScalar()
                    query = StringDecoder.Decode("")
                    query = query & indx.ToString()
                    query = query & StringDecoder.Decode("-") & newdate.ToString()
                    query = query & StringDecoder.Decode("-") & FormDataLoader.ReplaceDashesWithSlash(row.Cells(1).Value.ToString())
                    query = query & StringDecoder.Decode(".Ħ") & row.Cells(2).Value.ToString() & StringDecoder.Decode("&")
                    query = query & StringDecoder.Decode(".Ħ") & row.Cells(3).Value.ToString() & StringDecoder.Decode("&")
                    query = query & StringDecoder.Decode(".Ħ") & row.Cells(6).Value.ToString() & StringDecoder.Decode("&")
                    query = query & StringDecoder.Decode("-") & FormDataLoader.ReplaceDashesWithSlash(row.Cells(11).Value.ToString())
                    query = query & StringDecoder.Decode("-") & FormDataLoader.ReplaceDashesWithSlash(row.Cells(7).Value.ToString())
                    query = query & StringDecoder.Decode("-") & FormDataLoader.ReplaceDashesWithSlash(row.Cells(8).Value.ToString())
                    query = query & StringDecoder.Decode("-") & FormDataLoader.ReplaceDashesWithSlash(row.Cells(9).Value.ToString())
                    query = query & StringDecoder.Decode("-") & FormDataLoader.ReplaceDashesWithSlash(row.Cells(10).Value.ToString())
                    query = query & StringDecoder.Decode("-") & schrnr.ToString & StringDecoder.Decode("(")
                    cmd = New SqlCommand(query, conn)
                    sqlstr = cmd.ExecuteNonQuery()
                End If
            Next


            conn.Close()
            ' After the invoice grid is reloaded, the saved invoice is found again by its id in
            ' column 0 and becomes the only selected row. Hiding the save button marks the data as
            ' stored.
            Call FormDataLoader.LoadInvoiceGrid2()

            For Each orow In fakrgmangrid.Rows
                If CLng(orow.Cells(0).Value) = schrnr Then
                    orow.Selected = True
                Else
                    orow.Selected = False
                End If
            Next
            manfakspeichernbutton.Visible = False
        Catch ex As Exception
            Call FormDataLoader.ReportError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the direct-debit fields from the record selected in lastschriftgrid. IsSelected stays
    ''' False while the fields are filled, so the ShowSaveButton handlers ignore these programmatic
    ''' changes.
    ''' </summary>
    Private Sub LoadDebitDetails(sender As System.Object, e As System.EventArgs) Handles lastschriftgrid.SelectionChanged
        IsSelected = False
        Try
            Dim schrnr As Long, conn As New SqlConnection, builder As New SqlConnectionStringBuilder, cmd As SqlCommand, reader As SqlDataReader
            schrnr = lastschriftgrid.SelectedCells(0).Value
            builder.DataSource = ServerName
            builder.InitialCatalog = DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = UserName
            builder.Password = Password
            conn.ConnectionString = builder.ConnectionString
            conn.Open()
            cmd = New SqlCommand(StringDecoder.Decode("0") & schrnr, conn)
            reader = cmd.ExecuteReader()
            While reader.Read()
                lspicker.Value = reader.Item(StringDecoder.Decode("datum"))
                lsinhaberbox.Text = reader.Item(StringDecoder.Decode("inhaber"))
                ' The holder is cut to 27 characters, the account to 10 and the bank code to 8.
                ' The purpose is also cut to 27, and the amount is rounded to 2 places.
                If lsinhaberbox.Text.Length > 27 Then
                    lsinhaberbox.Text = lsinhaberbox.Text.Substring(0, 27)
                End If
                AccountNumberBox2.Text = reader.Item(StringDecoder.Decode("hŶɮ"))
                If AccountNumberBox2.Text.Length > 10 Then
                    AccountNumberBox2.Text = AccountNumberBox2.Text.Substring(0, 10)
                End If
                BankCodeBox2.Text = reader.Item(StringDecoder.Decode("aŮɻ"))
                If BankCodeBox2.Text.Length > 8 Then
                    BankCodeBox2.Text = BankCodeBox2.Text.Substring(0, 8)
                End If
                lsbetragbox.Text = Math.Round(reader.Item(StringDecoder.Decode("")), 2)
                PurposeBox.Text = reader.Item(StringDecoder.Decode(""))
                If PurposeBox.Text.Length > 27 Then
                    PurposeBox.Text = PurposeBox.Text.Substring(0, 27)
                End If
            End While
            reader.Close()
            ' The bank name is looked up by the bank code just loaded. When the lookup returns no
            ' row, ExecuteScalar returns Nothing and the label gets a fixed default text.
            cmd = New SqlCommand(StringDecoder.Decode("0") & BankCodeBox2.Text & StringDecoder.Decode("&"), conn)
            If Not IsNothing(cmd.ExecuteScalar()) Then
                lsbanklab.Text = cmd.ExecuteScalar().ToString()
            Else
                lsbanklab.Text = StringDecoder.Decode("")
            End If
            conn.Close()
        Catch ex As Exception
        End Try
        ' Placed after the Try, so even a failed load hides the save button and turns change
        ' tracking back on.
        lastschriftspeichernbutton.Visible = False
        IsSelected = True
    End Sub
    ''' <summary>
    ''' This and the five handlers below it show lastschriftspeichernbutton only when a field is
    ''' edited after LoadDebitDetails has finished, which is when IsSelected is True.
    ''' </summary>
    Private Sub ShowSaveButtonFirst(sender As System.Object, e As System.EventArgs) Handles lspicker.ValueChanged
        If IsSelected = True Then
            lastschriftspeichernbutton.Visible = True
        End If
    End Sub
    Private Sub ShowSaveButtonSecond(sender As System.Object, e As System.EventArgs) Handles lsinhaberbox.TextChanged
        If IsSelected = True Then
            lastschriftspeichernbutton.Visible = True
        End If
    End Sub
    Private Sub ShowSaveButtonThird(sender As System.Object, e As System.EventArgs) Handles AccountNumberBox2.TextChanged
        If IsSelected = True Then
            lastschriftspeichernbutton.Visible = True
        End If
    End Sub
    Private Sub ShowSaveButtonFourth(sender As System.Object, e As System.EventArgs) Handles BankCodeBox2.TextChanged
        If IsSelected = True Then
            lastschriftspeichernbutton.Visible = True
        End If
    End Sub
    Private Sub ShowSaveButtonFifth(sender As System.Object, e As System.EventArgs) Handles lsbetragbox.TextChanged
        If IsSelected = True Then
            lastschriftspeichernbutton.Visible = True
        End If
    End Sub
    Private Sub ShowSaveButtonSixth(sender As System.Object, e As System.EventArgs) Handles PurposeBox.TextChanged
        If IsSelected = True Then
            lastschriftspeichernbutton.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Runs the report export and then records a log entry, in that order.
    ''' </summary>
    Private Sub ResetAndNotify(sender As System.Object, e As System.EventArgs) Handles KryptonButton85.Click
        Call FormDataLoader.ResetSearchBox()
        Call FormDataLoader.ExportReport()
        Call FormDataLoader.InsertLogEntry(StringDecoder.Decode("Ť"))
    End Sub
    ''' <summary>
    ''' After a Yes confirmation, runs one command with the id from the first selected cell of
    ''' lastschriftgrid. It then refreshes the debit grid and the ribbon counts.
    ''' </summary>
    Private Sub DeleteSelectedDebit(sender As System.Object, e As System.EventArgs) Handles KryptonButton79.Click
        Call FormDataLoader.ResetSearchBox()
        If KryptonMessageBox.Show(StringDecoder.Decode("xh"), StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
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

                Dim cmd As SqlCommand
                Dim sqlstr As String
                cmd = New SqlCommand(StringDecoder.Decode("0") & CStr(lastschriftgrid.SelectedCells(0).Value), conn)
                sqlstr = cmd.ExecuteNonQuery()

                conn.Close()
                Call FormDataLoader.RefreshDebitGrid()
                Call FormDataLoader.RefreshRibbonCounts()

            Catch ex As Exception
                Call FormDataLoader.ReportError(ex)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' After a Yes confirmation, runs one fixed command with no id appended. It then refreshes the
    ''' same grid and counts as DeleteSelectedDebit.
    ''' </summary>
    Private Sub DeleteAllDebits(sender As System.Object, e As System.EventArgs) Handles KryptonButton80.Click
        Call FormDataLoader.ResetSearchBox()
        If KryptonMessageBox.Show(StringDecoder.Decode("gi"), StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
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

                Dim cmd As SqlCommand
                Dim sqlstr As String
                cmd = New SqlCommand(StringDecoder.Decode("0"), conn)
                sqlstr = cmd.ExecuteNonQuery()

                conn.Close()
                Call FormDataLoader.RefreshDebitGrid()
                Call FormDataLoader.RefreshRibbonCounts()

            Catch ex As Exception
                Call FormDataLoader.ReportError(ex)
            End Try
        End If
    End Sub

    Private Sub OpenPrintAccompanyingList(sender As System.Object, e As System.EventArgs) Handles KryptonButton86.Click
        Call FormDataLoader.ResetSearchBox()
        My.Forms.InvoicePrintForm3.Show()
    End Sub
    ''' <summary>
    ''' Calls FillBankDetails and then hides the button, as LoadDebitDetails does after a load.
    ''' </summary>
    Private Sub ResetLastschriftView(sender As System.Object, e As System.EventArgs) Handles lastschriftspeichernbutton.Click
        Call FormDataLoader.ResetSearchBox()
        Call FormDataLoader.FillBankDetails()

        lastschriftspeichernbutton.Visible = False
    End Sub
    Private Sub HideRevenuePanel(sender As System.Object, e As System.EventArgs) Handles ButtonSpecHeaderGroup16.Click
        rwpanel.Visible = False
        Call EnableRibbon()
    End Sub
    ''' <summary>
    ''' Clearing IsChecked during the refresh makes any check-state change raised while the grid
    ''' reloads skip this handler and its sibling, so the refresh never nests.
    ''' </summary>
    Private Sub RefreshViewFirst(sender As System.Object, e As System.EventArgs) Handles rwnstornofiltercb.CheckStateChanged
        If IsChecked = True Then
            IsChecked = False
            Call FormDataLoader.RefreshInvoiceGrid()
            IsChecked = True
        End If
    End Sub
    Private Sub RefreshViewSecond(sender As System.Object, e As System.EventArgs) Handles rwnlastschriftfiltercb.CheckStateChanged
        If IsChecked = True Then
            IsChecked = False
            Call FormDataLoader.RefreshInvoiceGrid()
            IsChecked = True
        End If
    End Sub
    ''' <summary>
    ''' Shows the from-date picker only while its checkbox is ticked, and refreshes under the same
    ''' IsChecked guard. KryptonButton112 and KryptonButton113 are hidden and both check buttons are
    ''' cleared only after IsChecked is True again.
    ''' </summary>
    Private Sub ToggleNvOnPicker(sender As System.Object, e As System.EventArgs) Handles FromCheckBox2.CheckedChanged
        If IsChecked = True Then
            IsChecked = False
            If FromCheckBox2.Checked = True Then
                rwnvonpicker.Visible = True
            Else
                rwnvonpicker.Visible = False

            End If
            Call FormDataLoader.RefreshInvoiceGrid()
            IsChecked = True
            KryptonButton112.Visible = False
            KryptonButton113.Visible = False
            KryptonCheckButton1.Checked = False
            KryptonCheckButton2.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as ToggleNvOnPicker for the to-date picker.
    ''' </summary>
    Private Sub ToggleBisPicker(sender As System.Object, e As System.EventArgs) Handles ToCheckBox2.CheckedChanged
        If IsChecked = True Then
            IsChecked = False
            If ToCheckBox2.Checked = True Then
                rwnbispicker.Visible = True
            Else
                rwnbispicker.Visible = False
            End If
            Call FormDataLoader.RefreshInvoiceGrid()
            IsChecked = True
            KryptonButton112.Visible = False
            KryptonButton113.Visible = False
            KryptonCheckButton1.Checked = False
            KryptonCheckButton2.Checked = False
        End If
    End Sub
End Class
