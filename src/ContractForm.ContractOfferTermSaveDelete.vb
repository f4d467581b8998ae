Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit

Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checking the box shows the amount field. If the field equals the decoded comparison value, a
    ''' scalar query fills it in. Unchecking only hides the field.
    ''' </summary>
    Private Sub SkontoCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AccountCheckBox.CheckedChanged
        If AccountCheckBox.Checked = True Then
            agvskontolab.Visible = True
            AccountTextBox2.Visible = True
            If AccountTextBox2.Text = StringDecoder.Decode("") Then
                Try
                    Dim sqlycon As New SqlConnection
                    Dim sqlycsb As New SqlConnectionStringBuilder

                    sqlycsb.DataSource = ServerName
                    sqlycsb.InitialCatalog = DatabaseName
                    sqlycsb.IntegratedSecurity = False
                    sqlycsb.UserID = UserName
                    sqlycsb.Password = Password

                    sqlycon.ConnectionString = sqlycsb.ConnectionString
                    sqlycon.Open()

                    Dim sqlycmd As New SqlCommand(StringDecoder.Decode(""), sqlycon)
                    ' ExecuteScalar returns Nothing when no row matches, and calling ToString on
                    ' it throws. The exception goes to ReportError and the field keeps its text.
                    AccountTextBox2.Text = sqlycmd.ExecuteScalar.ToString

                    sqlycon.Close()
                Catch ex As Exception
                    FormDataLoader.ReportError(ex)
                End Try
            End If
        Else
            agvskontolab.Visible = False
            AccountTextBox2.Visible = False
        End If

        ' Every edit handler here shows agvspeichernbutton only when AutoRefresh is True. This
        ' keeps changes made in code during loading from marking the record as edited.
        If AutoRefresh = True Then agvspeichernbutton.Visible = True
    End Sub

    Private Sub EnableSaveButton(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AccountTextBox2.TextChanged
        If AutoRefresh = True Then agvspeichernbutton.Visible = True
    End Sub

    ''' <summary>
    ''' When focus leaves the field, its text is rewritten by FormatFixedLengthCode with the
    ''' arguments 5 and 2.
    ''' </summary>
    Private Sub FormatSkontoAmount(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AccountTextBox2.Leave
        AccountTextBox2.Text = FormDataLoader.FormatFixedLengthCode(AccountTextBox2.Text, 5, 2)
    End Sub

    ''' <summary>
    ''' Reads the settings for the selected term group and applies them. It sets the duration combo
    ''' and decides whether the pause label and the cancellation box are shown.
    ''' </summary>
    Private Sub LoadRuntimeDurations(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TermGroupComboBox.SelectedIndexChanged
        Try
            Dim hasRow As Boolean = False

            Dim sqlycon As New SqlConnection
            Dim sqlycsb As New SqlConnectionStringBuilder
            Dim sqlycmd As SqlCommand
            Dim sqlydat As SqlDataReader

            Dim zbplus As String = StringDecoder.Decode("")
            sqlycsb.DataSource = ServerName
            sqlycsb.InitialCatalog = DatabaseName
            sqlycsb.IntegratedSecurity = False
            sqlycsb.UserID = UserName
            sqlycsb.Password = Password

            sqlycon.ConnectionString = sqlycsb.ConnectionString
            sqlycon.Open()

            ' The cancellation box is cleared before the new group is read, so an old choice does
            ' not carry over. Clearing it also raises EnableSaveButtonOnInput.
            CancellationCheckBox.Checked = False
            ' The selected group text is placed directly into the query string.
            sqlycmd = New SqlCommand(StringDecoder.Decode("") + TermGroupComboBox.SelectedItem + StringDecoder.Decode(""), sqlycon)
            sqlydat = sqlycmd.ExecuteReader
            Do While sqlydat.Read
                ' The stored value counts from 1 and the combo index from 0. A value of 3 selects
                ' index 2, and a value of 0 gives -1, which clears the selection. Setting
                ' SelectedIndex also raises RefreshAndEnableSave.
                TermDurationComboBox.SelectedIndex = sqlydat(StringDecoder.Decode("")) - 1
                ' One column decides the mode. On a match, the pause label shows a value from the
                ' row and the cancellation box appears. Otherwise both are hidden.
                If sqlydat(StringDecoder.Decode("")) = StringDecoder.Decode("") Then
                    agvautoverlaengerunglab.Text = StringDecoder.Decode("")
                    agvpauselab.Visible = True
                    agvpauselab.Text = StringDecoder.Decode("") & sqlydat(StringDecoder.Decode("")).ToString & StringDecoder.Decode("")
                    CancellationCheckBox.Visible = True
                Else
                    agvautoverlaengerunglab.Text = StringDecoder.Decode("")
                    agvpauselab.Visible = False
                    CancellationCheckBox.Visible = False
                End If
            Loop
            sqlydat.Close()
            sqlycon.Close()
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try

        If AutoRefresh = True Then agvspeichernbutton.Visible = True
    End Sub

    ''' <summary>
    ''' Months are checked and the invoice recalculated only when IsCompressed is False. The
    ''' recalculation also needs AutoRefresh to be True.
    ''' </summary>
    Private Sub RefreshAndEnableSave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TermDurationComboBox.SelectedIndexChanged
        If AutoRefresh = True Then agvspeichernbutton.Visible = True
        If IsCompressed = False Then
            FormDataLoader.CheckRunMonths()
            If AutoRefresh = True Then FormDataLoader.CalculateInvoice()
        End If
    End Sub

    ''' <summary>
    ''' Unlike the duration handler, CheckRunMonths runs here whatever AutoRefresh is. Only the
    ''' recalculation and the save button depend on it.
    ''' </summary>
    Private Sub RefreshAndShowSave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles agvbeginnmonatcombo.SelectedIndexChanged
        FormDataLoader.CheckRunMonths()
        If AutoRefresh = True Then
            FormDataLoader.CalculateInvoice()
            agvspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub EnableSaveButtonOnEdit(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartYearComboBox.SelectedIndexChanged
        If AutoRefresh = True Then agvspeichernbutton.Visible = True
    End Sub

    Private Sub EnableSaveButtonOnInput(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancellationCheckBox.CheckedChanged
        If AutoRefresh = True Then agvspeichernbutton.Visible = True
    End Sub

    ''' <summary>
    ''' Builds one SQL statement from every field of the edit panel, runs it, refills ContractGrid
    ''' and selects the edited row again. Any exception before ExecuteNonQuery means nothing is
    ''' written.
    ''' </summary>
    Private Sub UpdateSelectedRecord(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles agvspeichernbutton.Click
        FormDataLoader.ResetSearchBox()

        Try
            Dim sqlycsb As New SqlConnectionStringBuilder
            Dim sqlycon As New SqlConnection
            Dim sqlycmd As SqlCommand
            Dim sqlyrue As String

            ' gewnr comes from the first cell of the first selected row. It is appended at the end
            ' as the row key and used again to find the row after the grid is refilled.
            Dim gewnr As Long = CLng(ContractGrid.SelectedCells.Item(0).Value)

            sqlycsb.DataSource = ServerName
            sqlycsb.InitialCatalog = DatabaseName
            sqlycsb.IntegratedSecurity = False
            sqlycsb.UserID = UserName
            sqlycsb.Password = Password

            sqlycon.ConnectionString = sqlycsb.ConnectionString
            sqlycon.Open()

            sqlyrue = StringDecoder.Decode("")

            ' Numeric fields pass through ReplaceDashesWithSlash. Free-text fields have each
            ' single quote doubled before they are placed in the SQL text.
            sqlyrue = sqlyrue & StringDecoder.Decode("") & FormDataLoader.ReplaceDashesWithSlash(agvpreistb.Text)
            sqlyrue = sqlyrue & StringDecoder.Decode("") & FormDataLoader.ReplaceDashesWithSlash(QuantityTextBox.Text)

            ' A delivery note adds one fragment plus one of two enclosure fragments. Any other
            ' choice adds a single different fragment.
            If DeliveryNoteRadioButton.Checked = True Then
                sqlyrue = sqlyrue & StringDecoder.Decode("")
                If EnclosureCheckBox.Checked = True Then
                    sqlyrue = sqlyrue & StringDecoder.Decode("")
                Else
                    sqlyrue = sqlyrue & StringDecoder.Decode("")
                End If
            Else
                sqlyrue = sqlyrue & StringDecoder.Decode("")
            End If

            sqlyrue = sqlyrue & StringDecoder.Decode("") & FormDataLoader.ReplaceDashesWithSlash(ShippingTextBox.Text)
            sqlyrue = sqlyrue & StringDecoder.Decode("") & agvbemerkungentb.Text.Replace("'", "''") & StringDecoder.Decode("")
            sqlyrue = sqlyrue & StringDecoder.Decode("") & ContentTextBox.Text.Replace("'", "''") & StringDecoder.Decode("")

            ' SelectedItem is an Object, so these + joins are late-bound string concatenations.
            sqlyrue = sqlyrue + (StringDecoder.Decode("") + agvbeginnmonatcombo.SelectedItem)
            sqlyrue = sqlyrue + (StringDecoder.Decode("") + StartYearComboBox.SelectedItem)

            ' End month = start month + duration index. With start 11 and index 3 the sum is 14,
            ' which becomes month 2 of the next year. With start 5 and index 3 the result is month
            ' 8 of the same year.
            Dim gewbmz As Long = CInt(agvbeginnmonatcombo.SelectedItem) + TermDurationComboBox.SelectedIndex
            If gewbmz <= 12 Then
                sqlyrue = sqlyrue & StringDecoder.Decode("") & gewbmz.ToString
                sqlyrue = sqlyrue + (StringDecoder.Decode("") + StartYearComboBox.SelectedItem)
            Else
                gewbmz = gewbmz - 12
                sqlyrue = sqlyrue & StringDecoder.Decode("") & gewbmz.ToString
                sqlyrue = sqlyrue + StringDecoder.Decode("") + (CInt(StartYearComboBox.SelectedItem) + 1).ToString
            End If

            If CancellationCheckBox.Checked = True Then
                sqlyrue = sqlyrue & StringDecoder.Decode("")
            Else
                sqlyrue = sqlyrue & StringDecoder.Decode("")
            End If

            sqlyrue = sqlyrue & StringDecoder.Decode("") & NameTextBox2.Text.Replace("'", "''") & StringDecoder.Decode("")
            sqlyrue = sqlyrue & StringDecoder.Decode("") & agvbeschreibungtb.Text.Replace("'", "''") & StringDecoder.Decode("")

            sqlyrue = sqlyrue & StringDecoder.Decode("") & FormDataLoader.ReplaceDashesWithSlash(DiscountTextBox.Text)
            sqlyrue = sqlyrue & StringDecoder.Decode("") & FormDataLoader.ReplaceDashesWithSlash(agvarabatttb.Text)
            sqlyrue = sqlyrue & StringDecoder.Decode("") & FormDataLoader.ReplaceDashesWithSlash(SRebateTextBox.Text)

            ' One of two fixed fragments is chosen by comparing agvnettolab1's text.
            If agvnettolab1.Text = StringDecoder.Decode("") Then
                sqlyrue = sqlyrue & StringDecoder.Decode("")
            Else
                sqlyrue = sqlyrue & StringDecoder.Decode("")
            End If

            ' The twelve row boxes each add one of two fragments, always in the order 01 to 12, so
            ' moving one changes where its value lands in the statement.
            If RowCheckBox01.Checked = True Then
                sqlyrue = sqlyrue & StringDecoder.Decode("")
            Else
                sqlyrue = sqlyrue & StringDecoder.Decode("")
            End If

            If RowCheckBox02.Checked = True Then
                sqlyrue = sqlyrue & StringDecoder.Decode("")
            Else
                sqlyrue = sqlyrue & StringDecoder.Decode("")
            End If

            If RowCheckBox03.Checked = True Then
                sqlyrue = sqlyrue & StringDecoder.Decode("")
            Else
                sqlyrue = sqlyrue & StringDecoder.Decode("")
            End If

            If RowCheckBox04.Checked = True Then
                sqlyrue = sqlyrue & StringDecoder.Decode("")
            Else
                sqlyrue = sqlyrue & StringDecoder.Decode("")
            End If

            If RowCheckBox05.Checked = True Then
                sqlyrue = sqlyrue & StringDecoder.Decode("")
            Else
                sqlyrue = sqlyrue & StringDecoder.Decode("")
            End If

            If RowCheckBox06.Checked = True Then
                sqlyrue = sqlyrue & StringDecoder.Decode("")
            Else
                sqlyrue = sqlyrue & StringDecoder.Decode("")
            End If

            If RowCheckBox07.Checked = True Then
                sqlyrue = sqlyrue & StringDecoder.Decode("")
            Else
                sqlyrue = sqlyrue & StringDecoder.Decode("")
            End If

            If RowCheckBox08.Checked = True Then
                sqlyrue = sqlyrue & StringDecoder.Decode("")
            Else
                sqlyrue = sqlyrue & StringDecoder.Decode("")
            End If

            If RowCheckBox09.Checked = True Then
                sqlyrue = sqlyrue & StringDecoder.Decode("")
            Else
                sqlyrue = sqlyrue & StringDecoder.Decode("")
            End If

            If RowCheckBox10.Checked = True Then
                sqlyrue = sqlyrue & StringDecoder.Decode("")
            Else
                sqlyrue = sqlyrue & StringDecoder.Decode("")
            End If

            If RowCheckBox11.Checked = True Then
                sqlyrue = sqlyrue & StringDecoder.Decode("")
            Else
                sqlyrue = sqlyrue & StringDecoder.Decode("")
            End If

            If RowCheckBox12.Checked = True Then
                sqlyrue = sqlyrue & StringDecoder.Decode("")
            Else
                sqlyrue = sqlyrue & StringDecoder.Decode("")
            End If

            ' The stored value counts from 1: the first entry in agvrechnungslegungscombo is
            ' written as 1.
            sqlyrue = sqlyrue & StringDecoder.Decode("") & (agvrechnungslegungscombo.SelectedIndex + 1).ToString

            Dim gewddt As Date = agvdatumpicker.Value
            ' The date is cut to the first ten characters of its culture-dependent text, as in the
            ' invoice run.
            sqlyrue = sqlyrue & StringDecoder.Decode("") & gewddt.ToString.Substring(0, 10) & StringDecoder.Decode("")

            ' The parameter texts are written only while agvparametertb1 is visible. Otherwise two
            ' fixed fragments take their place.
            If agvparametertb1.Visible = True Then
                sqlyrue = sqlyrue & StringDecoder.Decode("") & agvparametertb1.Text.Replace("'", "''") & StringDecoder.Decode("")
                sqlyrue = sqlyrue & StringDecoder.Decode("") & agvparametertb2.Text.Replace("'", "''") & StringDecoder.Decode("")
            Else
                sqlyrue = sqlyrue & StringDecoder.Decode("")
                sqlyrue = sqlyrue & StringDecoder.Decode("")
            End If

            ' The amount field is included only when AccountCheckBox is checked. Otherwise a fixed
            ' fragment is used.
            If AccountCheckBox.Checked = True Then
                sqlyrue = sqlyrue & StringDecoder.Decode("") & FormDataLoader.ReplaceDashesWithSlash(AccountTextBox2.Text)
            Else
                sqlyrue = sqlyrue & StringDecoder.Decode("")
            End If

            If agvlieferscheincb.Checked = True Then
                sqlyrue = sqlyrue & StringDecoder.Decode("")
            Else
                sqlyrue = sqlyrue & StringDecoder.Decode("")
            End If

            ' The customer number label is turned into a numeric value by ExecuteLongQuery before
            ' it is appended.
            sqlyrue = sqlyrue & StringDecoder.Decode("") & FormDataLoader.ExecuteLongQuery(agvkundennummerlab.Text).ToString

            ' gewartl, the value for the chosen article, is appended and also keys the two scalar
            ' queries below.
            Dim gewartl As Long = FormDataLoader.ExecuteScalarLong(agvartikelcombo.SelectedItem)
            sqlyrue = sqlyrue & StringDecoder.Decode("") & gewartl.ToString

            ' Each scalar result is joined with ToString, so a query that finds no row throws. The
            ' error is reported and no update runs.
            sqlycmd = New SqlCommand(StringDecoder.Decode("") & gewartl.ToString, sqlycon)
            sqlyrue = sqlyrue & StringDecoder.Decode("") & sqlycmd.ExecuteScalar.ToString

            sqlycmd = New SqlCommand(StringDecoder.Decode("") + TermGroupComboBox.SelectedItem + StringDecoder.Decode(""), sqlycon)
            sqlyrue = sqlyrue & StringDecoder.Decode("") & sqlycmd.ExecuteScalar.ToString

            sqlycmd = New SqlCommand(StringDecoder.Decode("") & gewartl.ToString, sqlycon)
            sqlyrue = sqlyrue & StringDecoder.Decode("") & sqlycmd.ExecuteScalar.ToString

            sqlyrue = sqlyrue & StringDecoder.Decode("") & gewnr.ToString

            ' The full statement runs in a single ExecuteNonQuery. Its row count replaces the SQL
            ' text in sqlyrue.
            sqlycmd = New SqlCommand(sqlyrue, sqlycon)
            sqlyrue = sqlycmd.ExecuteNonQuery

            ' FillContractGrid rebuilds the rows and loses the selection. The loop selects only
            ' the row whose first cell equals gewnr and clears all others.
            FormDataLoader.FillContractGrid()

            For Each gewrz As DataGridViewRow In ContractGrid.Rows
                If CLng(gewrz.Cells.Item(0).Value) = gewnr Then
                    gewrz.Selected = True
                Else
                    gewrz.Selected = False
                End If
            Next

            sqlycon.Close()
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' After confirmation, deletes each selected contract unless Rechnungen still holds rows for it
    ''' with Wiederholung above 0. Such contracts are skipped, counted, and reported at the end.
    ''' </summary>
    Private Sub DeleteSelectedRecords2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles agvloeschenbutton.Click
        FormDataLoader.ResetSearchBox()

        Dim antool As Boolean
        antool = KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode(""), MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes

        If antool = True Then
            Try
                Dim antolz As Long = 0
                Dim sqlycsb As New SqlConnectionStringBuilder
                Dim sqlycon As New SqlConnection
                Dim sqlycmd As SqlCommand
                Dim sqlyrue As String

                sqlycsb.DataSource = ServerName
                sqlycsb.InitialCatalog = DatabaseName
                sqlycsb.IntegratedSecurity = False
                sqlycsb.UserID = UserName
                sqlycsb.Password = Password

                sqlycon.ConnectionString = sqlycsb.ConnectionString
                sqlycon.Open()

                ' Each row's first cell is passed as a string parameter to the check and to both
                ' deletes.
                For Each gewz As DataGridViewRow In ContractGrid.SelectedRows
                    sqlycmd = New SqlCommand("SELECT COUNT(*) FROM Rechnungen WHERE Wiederholung > 0 AND Rechnungnummer = @id", sqlycon)
                    sqlycmd.Parameters.AddWithValue("@id", gewz.Cells(0).Value.ToString)
                    ' The scalar result is an Object, so the comparison with 0 is late-bound. Any
                    ' count above 0 keeps the contract.
                    If sqlycmd.ExecuteScalar > 0 Then
                        antolz = antolz + 1
                    Else
                        ' Angebot is deleted before Rechnungen. Each delete runs on its own with
                        ' no transaction, so if the second fails the first stays done.
                        sqlycmd = New SqlCommand("DELETE FROM Angebot WHERE id = @id", sqlycon)
                        sqlycmd.Parameters.AddWithValue("@id", gewz.Cells(0).Value.ToString)
                        sqlyrue = sqlycmd.ExecuteNonQuery

                        sqlycmd = New SqlCommand("DELETE FROM Rechnungen WHERE Rechnungnummer = @id", sqlycon)
                        sqlycmd.Parameters.AddWithValue("@id", gewz.Cells(0).Value.ToString)
                        sqlyrue = sqlycmd.ExecuteNonQuery
                    End If
                Next

                sqlycon.Close()

                ' The message depends on the count. More than one skipped contract gives a message
                ' that starts with the number. Exactly one gives a fixed message. None gives no
                ' message.
                If antolz > 0 Then
                    If antolz > 1 Then
                        KryptonMessageBox.Show(antolz.ToString & StringDecoder.Decode(""), StringDecoder.Decode(""), MessageBoxButtons.OK)
                    Else
                        KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode(""), MessageBoxButtons.OK)
                    End If
                End If

                ' The grid and ribbon counts are refreshed after the loop, even when every
                ' selected contract was skipped.
                FormDataLoader.FillContractGrid()
                FormDataLoader.RefreshRibbonCounts()
            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            End Try
        End If
    End Sub

End Class
