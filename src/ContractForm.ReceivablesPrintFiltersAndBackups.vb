Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit

Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form


    Private Sub BookSelectedRows(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InvoicePrintButton.Click
        ' Resets the search box before anything else, as several other action handlers in this
        ' class also do.
        FormDataLoader.ResetSearchBox()

        Dim result As DialogResult

        ' Only an explicit Yes continues. Any other answer leaves the database and the grid
        ' untouched.
        result = KryptonMessageBox.Show("Sollen Kopien der markierten Rechnungen zum Druck vorgemerkt werden?", StringDecoder.Decode("!"), MessageBoxButtons.YesNo)
        If result = DialogResult.Yes Then

            ' Any exception from the connection, the conversions or the commands jumps to the
            ' Catch. The remaining selected rows are then skipped, but rows already inserted stay,
            ' because no transaction wraps the loop.
            Try
                Dim conn As New SqlConnection
                Dim sqlbuilder As New SqlClient.SqlConnectionStringBuilder
                Dim sqlfullstring As String
                Dim sqlcmd As SqlClient.SqlCommand
                Dim IDNummer As Long


                ' sqlfullstring is reused only as a sink for the ExecuteNonQuery row count below.
                ' VB implicitly converts that count to text, and nothing reads it afterwards.
                IDNummer = 0
                sqlfullstring = StringDecoder.Decode("")

                'Sql-Verbindungsaufbau
                sqlbuilder.DataSource = ServerName
                sqlbuilder.InitialCatalog = DatabaseName
                ' With integrated security off, the login uses the UserName and Password values
                ' held by the form.
                sqlbuilder.IntegratedSecurity = False
                sqlbuilder.UserID = UserName
                sqlbuilder.Password = Password

                conn.ConnectionString = sqlbuilder.ConnectionString
                conn.Open()

                ' Each selected grid row produces exactly one INSERT, run on the single connection
                ' opened above.
                For Each Row As DataGridViewRow In rwngrid.SelectedRows

                    ' Cell 0 must hold a value CLng can convert. An empty or DBNull cell throws
                    ' and ends the loop through the Catch.
                    IDNummer = CLng(Row.Cells(0).Value) 'enthält die ID des Rechnungsobjekts

                    ' Several columns get fixed literals in the statement text. The current date
                    ' text is the first 10 characters of Date.Now.Date.ToString, so its format
                    ' follows the current culture. The row ID is appended to the text directly
                    ' rather than passed as a parameter.
                    sqlcmd = New SqlClient.SqlCommand("INSERT INTO rechnung (geschaeft, versandfertig, bezahlt, bezahltebox, rechnungsnummer, rechnungsjahr, ps, lieferdatum, Datum, rechnungsart, Kunde) VALUES ('GS3-P und 5-L', 'false', 0, 'Ne', @nr, @jahres, @jahr, GETDATE(), '" &
                                                               Date.Now.Date.ToString.Substring(0, 10) &
                                                               StringDecoder.Decode("#įȳ̭") &
                                                               IDNummer & StringDecoder.Decode("("), conn)
                    ' Cell 8 supplies @nr as text. Cell 9 must contain a "-"; its part before the
                    ' first dash becomes @jahres and the part after becomes @jahr. For example,
                    ' "24-5" yields "24" and "5", while a value without a dash makes index 1
                    ' throw.
                    sqlcmd.Parameters.AddWithValue("@nr", Row.Cells(8).Value.ToString)
                    sqlcmd.Parameters.AddWithValue("@jahres", Row.Cells(9).Value.ToString.Split("-"c)(0))
                    sqlcmd.Parameters.AddWithValue("@jahr", Row.Cells(9).Value.ToString.Split("-"c)(1))

                    ' ExecuteNonQuery returns the number of affected rows, which is 1 for a
                    ' single-row INSERT.
                    sqlfullstring = sqlcmd.ExecuteNonQuery

                    ' Runs once per inserted row, keyed by the same row ID, after that row's
                    ' INSERT has succeeded.
                    FormDataLoader.AppendDatedNote(IDNummer, StringDecoder.Decode(""))

                    ' The log text wraps the document number that GenerateDocumentNumber derives
                    ' from the row ID.
                    FormDataLoader.InsertLogEntry(StringDecoder.Decode("") & FormDataLoader.GenerateDocumentNumber(IDNummer) & StringDecoder.Decode(""))
                Next

                ' This point is reached only if every row succeeded, so the selection count equals
                ' the number of inserts. With zero selected rows, the Else branch reports a count
                ' of 0.
                If rwngrid.SelectedRows.Count = 1 Then
                    KryptonMessageBox.Show("Eine Rechnungskopie wurde zum Druck vorgemerkt.", StringDecoder.Decode("!"), MessageBoxButtons.OK)
                Else
                    Dim counter As Integer
                    counter = CInt(rwngrid.SelectedRows.Count)
                    KryptonMessageBox.Show(counter.ToString & " Rechnungskopien wurden zum Druck vorgemerkt.", StringDecoder.Decode("!"), MessageBoxButtons.OK)

                End If

                conn.Close()

                ' The ribbon counts are refreshed only after all inserts and the success message,
                ' so they include the new rows.
                FormDataLoader.RefreshRibbonCounts()

            Catch ex As Exception

                ' On failure, no success message appears and the ribbon counts are not refreshed.
                FormDataLoader.ReportError(ex)

            End Try

        End If
    End Sub

    ''' <summary>
    ''' Clears the due-date box only when the form is in archived mode and the checkbox has just
    ''' become checked. Unchecking it keeps the current text.
    ''' </summary>
    Private Sub ClearDueDateForDirectDebit(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rwnruecklastschriftcb.CheckedChanged
        If IsArchived Then
            If rwnruecklastschriftcb.Checked Then
                rwnzedatumbox.Text = StringDecoder.Decode("")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs when focus leaves the due-date box. It filters the typed text character by character,
    ''' parses what remains as a date, and writes either the reformatted date or a fallback text
    ''' back into the box.
    ''' </summary>
    Private Sub NormalizeDueDateInput(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rwnzedatumbox.Leave
        'Prüfung, ob Eingabe ok....

        Dim temp As String = rwnzedatumbox.Text
        Dim result As String = StringDecoder.Decode("")
        Dim counter As Integer = 0

        For counter = 0 To temp.Length - 1

            ' A character is kept if it equals the decoded separator or falls between the two
            ' decoded bounds. The bounds are compared as strings, under the file's Option Compare
            ' setting. Or and And evaluate all three comparisons every time.
            If (temp.Substring(counter, 1) = StringDecoder.Decode("/") Or (temp.Substring(counter, 1) >= StringDecoder.Decode("1") And temp.Substring(counter, 1) <= StringDecoder.Decode("8"))) Then
                result &= temp.Substring(counter, 1)
            End If

        Next

        Try
            ' CDate parses with the current culture, and CStr formats the result back with it. The
            ' first 10 characters keep the date part. A result shorter than 10 characters throws,
            ' which lands in the Catch like a parse failure.
            temp = CStr(CDate(result)).Substring(0, 10)

        Catch ex As Exception

            ' Both an unparsable input and an empty filtered result end up here.
            temp = StringDecoder.Decode("")

        End Try

        rwnzedatumbox.Text = temp
    End Sub

    Private Sub ReloadOverview(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rwnmahnbutton.Click
        FormDataLoader.ResetSearchBox()

        ' All the work of this button is delegated to PostSelectedInvoices after the search reset.
        FormDataLoader.PostSelectedInvoices()

    End Sub

    Private Sub ShowPrintInvoiceList(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rwnlistedruckenbutton.Click
        'Rechnungsliste erzeugen
        FormDataLoader.ResetSearchBox()

        ' The print form's default instance is shown first, and then the current invoice grid is
        ' handed to it for printing.
        InvoicePrintForm5.Show()

        InvoicePrintForm5.PrintFromGrid(rwngrid)

    End Sub

    ''' <summary>
    ''' Two connections are opened because a data reader stays open on conn while each of its rows
    ''' triggers an INSERT. A connection with an open reader cannot run another command unless
    ''' multiple active result sets are enabled, so those writes and the type-2 statements go
    ''' through conn2.
    ''' </summary>
    Private Sub BookAndArchiveSelectedRows(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rwnlieferscheinbutton.Click
        'Lieferschein erzeugen
        Dim result As DialogResult

        FormDataLoader.ResetSearchBox()

        result = KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.YesNo)

        If result = DialogResult.Yes Then

            Try
                Dim conn As New SqlConnection
                Dim conn2 As New SqlConnection
                Dim sqlbuilder As New SqlClient.SqlConnectionStringBuilder
                Dim sqlfullstring As String
                Dim sqlcmd, sqlcmd2 As SqlClient.SqlCommand
                Dim sqlreader As SqlDataReader
                Dim IDNummer As Long
                Dim Lieferscheinnummer As Long
                Dim Dokumenttyp As Long

                IDNummer = 0
                Lieferscheinnummer = 0
                sqlfullstring = StringDecoder.Decode("")

                'Sql-Verbindungsaufbau
                sqlbuilder.DataSource = ServerName
                sqlbuilder.InitialCatalog = DatabaseName
                sqlbuilder.IntegratedSecurity = False
                sqlbuilder.UserID = UserName
                sqlbuilder.Password = Password

                conn.ConnectionString = sqlbuilder.ConnectionString
                conn.Open()
                conn2.ConnectionString = sqlbuilder.ConnectionString
                conn2.Open()


                'Dokumenttyp auswählen
                sqlcmd = New SqlClient.SqlCommand(StringDecoder.Decode(""), conn)
                ' Read once, before the loop, and applied to every row. If the query returns no
                ' row, CLng(Nothing) gives 0, so the type-2 branch is skipped. A DBNull result
                ' throws instead.
                Dokumenttyp = CLng(sqlcmd.ExecuteScalar())

                For Each Row As DataGridViewRow In rwngrid.SelectedRows

                    IDNummer = CLng(Row.Cells(0).Value) 'enthält die ID des Rechnungsobjekts

                    ' This scalar query is keyed by the row ID. If it returns no row, the ToString
                    ' call below throws and the loop stops in the Catch.
                    sqlcmd = New SqlClient.SqlCommand(StringDecoder.Decode("") & IDNummer.ToString, conn)


                    ' The first 10 characters of Date.Now.ToString (culture dependent) are
                    ' combined with the scalar result into one statement, which then runs on conn.
                    sqlfullstring = StringDecoder.Decode("") &
                                           Date.Now.ToString.Substring(0, 10) &
                                           StringDecoder.Decode("""ĨȤ̥Э") &
                                           sqlcmd.ExecuteScalar().ToString &
                                           StringDecoder.Decode("")

                    sqlcmd = New SqlClient.SqlCommand(sqlfullstring, conn)
                    sqlfullstring = sqlcmd.ExecuteNonQuery


                    ' Runs for every row after the statement above. The number it returns is used
                    ' by the type-2 branch, the per-line inserts and the log entry.
                    sqlcmd = New SqlClient.SqlCommand(StringDecoder.Decode(""), conn)

                    Lieferscheinnummer = CLng(sqlcmd.ExecuteScalar())

                    ' Only when Dokumenttyp is exactly 2 do two extra statements run on conn2,
                    ' both keyed by Lieferscheinnummer. For any other value they are skipped.
                    If Dokumenttyp = 2 Then

                        sqlcmd = New SqlClient.SqlCommand(StringDecoder.Decode("") &
                                           Date.Now.ToString.Substring(0, 10) &
                                           StringDecoder.Decode("#įȱ̭") &
                                           Lieferscheinnummer.ToString &
                                           StringDecoder.Decode("("), conn2)

                        sqlfullstring = sqlcmd.ExecuteNonQuery


                        sqlcmd = New SqlClient.SqlCommand(StringDecoder.Decode("") &
                                           Lieferscheinnummer.ToString, conn2)

                        sqlfullstring = sqlcmd.ExecuteNonQuery

                    End If

                    sqlcmd = New SqlClient.SqlCommand(StringDecoder.Decode("") & IDNummer.ToString, conn)

                    ' The reader occupies conn until it is closed below. That is why nothing
                    ' inside the While loop uses conn.
                    sqlreader = sqlcmd.ExecuteReader

                    While sqlreader.Read
                        ' Each reader row produces one statement. It combines one date column
                        ' passed through ReplaceDashesWithSlash, three further column values,
                        ' Lieferscheinnummer and the row ID. That statement is executed on conn2
                        ' right away.
                        sqlfullstring = StringDecoder.Decode("") &
                        FormDataLoader.ReplaceDashesWithSlash(sqlreader(StringDecoder.Decode("hšɭͥѤ")).ToString) &
                        StringDecoder.Decode("-") &
                        (StringDecoder.Decode("&") +
                        sqlreader(StringDecoder.Decode("")) +
                        StringDecoder.Decode("$ĮȦ") +
                        sqlreader(StringDecoder.Decode("")) +
                        StringDecoder.Decode("$ĮȦ") +
                        sqlreader(StringDecoder.Decode("jŢɯͤ")) +
                        StringDecoder.Decode("%ĭ") +
                        Lieferscheinnummer.ToString +
                        StringDecoder.Decode("-") +
                        IDNummer.ToString +
                        StringDecoder.Decode("("))

                        sqlcmd2 = New SqlClient.SqlCommand(sqlfullstring, conn2)

                        sqlfullstring = sqlcmd2.ExecuteNonQuery


                    End While

                    ' The reader must be closed before the next iteration, because the next row's
                    ' commands run on conn again.
                    sqlreader.Close()


                    ' The log line contains Lieferscheinnummer and the document number generated
                    ' from the row ID.
                    FormDataLoader.InsertLogEntry(StringDecoder.Decode("") &
                           Lieferscheinnummer.ToString &
                           StringDecoder.Decode("") &
                           FormDataLoader.GenerateDocumentNumber(IDNummer) &
                           StringDecoder.Decode(""))


                Next

                ' Same singular or plural choice as in BookSelectedRows. This point is reached
                ' only when no row failed.
                If rwngrid.SelectedRows.Count = 1 Then
                    KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.OK)
                Else
                    Dim counter As Integer
                    counter = CInt(rwngrid.SelectedRows.Count)
                    KryptonMessageBox.Show(counter.ToString & StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.OK)

                End If

                conn2.Close()
                conn.Close()


                ' Ribbon counts are refreshed last, after both connections are closed.
                FormDataLoader.RefreshRibbonCounts()

            Catch ex As Exception

                FormDataLoader.ReportError(ex)

            End Try


        End If

    End Sub

    ''' <summary>
    ''' CheckedChanged also fires for the radio that is being unchecked, so only the newly checked
    ''' radio reloads the view. IsChecked is False while the period handlers below adjust the filter
    ''' controls, and during that time no reload happens here.
    ''' </summary>
    Private Sub RadioNormalChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rwnradio.CheckedChanged
        If IsChecked And rwnradio.Checked Then
            'RWN Liste erzeugen
            FormDataLoader.ApplyReminderViewMode()
        End If


    End Sub

    ''' <summary>
    ''' Same guard as RadioNormalChanged. Every radio in the group calls the same
    ''' ApplyReminderViewMode, which presumably reads the checked radio itself.
    ''' </summary>
    Private Sub RadioOm1Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rwom1radio.CheckedChanged
        If IsChecked And rwom1radio.Checked Then
            'RWN Liste erzeugen
            FormDataLoader.ApplyReminderViewMode()
        End If


    End Sub

    ''' <summary>
    ''' Same guard and call as the other reminder view radios.
    ''' </summary>
    Private Sub RadioOm2Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rwom2radio.CheckedChanged
        If IsChecked And rwom2radio.Checked Then
            'RWN Liste erzeugen
            FormDataLoader.ApplyReminderViewMode()
        End If


    End Sub

    ''' <summary>
    ''' Same guard and call as the other reminder view radios.
    ''' </summary>
    Private Sub RadioOiChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rwoiradio.CheckedChanged
        If IsChecked And rwoiradio.Checked Then
            'RWN Liste erzeugen
            FormDataLoader.ApplyReminderViewMode()
        End If


    End Sub

    ''' <summary>
    ''' Same guard and call as the other reminder view radios.
    ''' </summary>
    Private Sub RadioOaChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rwoaradio.CheckedChanged
        If IsChecked And rwoaradio.Checked Then
            'RWN Liste erzeugen
            FormDataLoader.ApplyReminderViewMode()
        End If


    End Sub

    ''' <summary>
    ''' Same guard and call as the other reminder view radios.
    ''' </summary>
    Private Sub RadioEChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rweradio.CheckedChanged
        If IsChecked And rweradio.Checked Then
            'RWN Liste erzeugen
            FormDataLoader.ApplyReminderViewMode()
        End If


    End Sub

    ''' <summary>
    ''' Same guard and call as the other reminder view radios.
    ''' </summary>
    Private Sub RadioAChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rwaradio.CheckedChanged
        If IsChecked And rwaradio.Checked Then
            'RWN Liste erzeugen
            FormDataLoader.ApplyReminderViewMode()
        End If


    End Sub

    ''' <summary>
    ''' Toggles the current-month period. The from and to filters are switched on and the pickers
    ''' are shown. Outside draft mode, the pickers are set to a range inside the current month and
    ''' the grid is reloaded.
    ''' </summary>
    Private Sub CurrentMonthChecked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonCheckButton1.CheckedChanged
        FormDataLoader.ResetSearchBox()


        ' IsChecked stays False while the controls are changed, so the reminder radio handlers
        ' stay inactive. It is restored at the end.
        IsChecked = False
        If KryptonCheckButton1.Checked = True Then

            FromCheckBox2.Checked = True
            ToCheckBox2.Checked = True
            rwnvonpicker.Visible = True
            rwnbispicker.Visible = True
            If IsDraft = False Then

                rwnvonpicker.Value = CDate(StringDecoder.Decode("3ĳȯ") & Date.Now.Month.ToString & StringDecoder.Decode("/") & Date.Now.Year.ToString)

                ' The day part is the length of the current month, so the range ends on its last
                ' day. For example, month 2 of a leap year gives 29. The string is parsed by CDate
                ' using the current culture.
                rwnbispicker.Value = CDate(DateTime.DaysInMonth(Date.Now.Year, Date.Now.Month).ToString & StringDecoder.Decode("/") & Date.Now.Month.ToString & StringDecoder.Decode("/") & Date.Now.Year.ToString)

                ' In draft mode, the pickers become visible but keep their values and the grid is
                ' not reloaded.
                FormDataLoader.RefreshInvoiceGrid()
            End If

            ' Unchecking the year toggle fires CurrentYearChecked. Because that toggle is now
            ' unchecked, the handler only resets IsChecked and recomputes the button visibility,
            ' so the two toggles stay mutually exclusive.
            KryptonCheckButton2.Checked = False
        End If

        IsChecked = True

        ' The back and forward buttons are shown only while one of the two period toggles is
        ' active.
        If KryptonCheckButton1.Checked = True Or KryptonCheckButton2.Checked = True Then
            KryptonButton112.Visible = True
            KryptonButton113.Visible = True
        Else
            KryptonButton112.Visible = False
            KryptonButton113.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Mirror of CurrentMonthChecked for the current year. The two picker values come from decoded
    ''' prefixes followed by the current year.
    ''' </summary>
    Private Sub CurrentYearChecked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonCheckButton2.CheckedChanged
        FormDataLoader.ResetSearchBox()


        IsChecked = False
        If KryptonCheckButton2.Checked = True Then

            FromCheckBox2.Checked = True
            ToCheckBox2.Checked = True
            rwnvonpicker.Visible = True
            rwnbispicker.Visible = True
            If IsDraft = False Then


                rwnvonpicker.Value = CDate(StringDecoder.Decode("6ĴȪ̳гԯ") & Date.Now.Year.ToString)

                rwnbispicker.Value = CDate(StringDecoder.Decode("5ĴȪ̲аԯ") & Date.Now.Year.ToString)

                ' As in the month handler, the grid is reloaded only outside draft mode.
                FormDataLoader.RefreshInvoiceGrid()
            End If

            ' Unchecks the month toggle, which fires its handler with an unchecked state.
            KryptonCheckButton1.Checked = False
        End If

        IsChecked = True

        If KryptonCheckButton1.Checked = True Or KryptonCheckButton2.Checked = True Then
            KryptonButton112.Visible = True
            KryptonButton113.Visible = True
        Else
            KryptonButton112.Visible = False
            KryptonButton113.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Clicking a picker means the user is choosing dates by hand, so both period toggles are
    ''' cleared. Their handlers then hide the back and forward buttons.
    ''' </summary>
    Private Sub ResetPeriodChecks(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rwnvonpicker.MouseClick
        KryptonCheckButton1.Checked = False
        KryptonCheckButton2.Checked = False

    End Sub

    ''' <summary>
    ''' Same reset as for the from-picker.
    ''' </summary>
    Private Sub ResetPeriodCheckSecondary(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rwnbispicker.MouseClick
        KryptonCheckButton1.Checked = False
        KryptonCheckButton2.Checked = False

    End Sub

    ''' <summary>
    ''' Moves the period forward by one step. In month mode, it moves to the following month and
    ''' recomputes that month's last day. Otherwise, both pickers shift by one year.
    ''' </summary>
    Private Sub AdvancePeriodForward(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton113.Click
        FormDataLoader.ResetSearchBox()


        IsChecked = False
        If KryptonCheckButton1.Checked = True Then

            Dim monat As Long
            Dim jahr As Long
            Dim tag As Long

            monat = rwnvonpicker.Value.Month + 1

            ' December rolls over into January of the next year. For example, month 12 of year Y
            ' becomes month 1 of year Y+1.
            If monat = 13 Then
                monat = 1
                jahr = rwnvonpicker.Value.Year + 1
            Else

                jahr = rwnvonpicker.Value.Year
            End If

            ' tag is the number of days in the new month, which is used as the end day so that
            ' months of 28 to 31 days are covered completely.
            tag = DateTime.DaysInMonth(jahr, monat)

            rwnvonpicker.Value = CDate(StringDecoder.Decode("3ĳȯ") & monat.ToString & StringDecoder.Decode("/") & jahr.ToString)

            rwnbispicker.Value = CDate(tag.ToString & StringDecoder.Decode("/") & monat.ToString & StringDecoder.Decode("/") & jahr.ToString)

        Else
            ' Year mode, and also any state without the month toggle. AddYears keeps the day and
            ' month, except that February 29 becomes February 28 in a non-leap year.
            rwnvonpicker.Value = rwnvonpicker.Value.AddYears(1)

            rwnbispicker.Value = rwnbispicker.Value.AddYears(1)
        End If

        IsChecked = True

        ' One reload after both pickers are set, with IsChecked already True again.
        FormDataLoader.RefreshInvoiceGrid()
    End Sub

    ''' <summary>
    ''' Mirror of AdvancePeriodForward, going back by one month or one year.
    ''' </summary>
    Private Sub AdvancePeriodBack(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton112.Click
        FormDataLoader.ResetSearchBox()


        IsChecked = False
        If KryptonCheckButton1.Checked = True Then

            Dim monat As Long
            Dim jahr As Long
            Dim tag As Long

            monat = rwnvonpicker.Value.Month - 1

            ' January rolls back to December of the previous year. For example, month 1 of year Y
            ' becomes month 12 of year Y-1.
            If monat = 0 Then
                monat = 12
                jahr = rwnvonpicker.Value.Year - 1
            Else

                jahr = rwnvonpicker.Value.Year
            End If

            tag = DateTime.DaysInMonth(jahr, monat)

            rwnvonpicker.Value = CDate(StringDecoder.Decode("3ĳȯ") & monat.ToString & StringDecoder.Decode("/") & jahr.ToString)

            rwnbispicker.Value = CDate(tag.ToString & StringDecoder.Decode("/") & monat.ToString & StringDecoder.Decode("/") & jahr.ToString)

        Else
            rwnvonpicker.Value = rwnvonpicker.Value.AddYears(-1)
            rwnbispicker.Value = rwnbispicker.Value.AddYears(-1)

        End If

        IsChecked = True

        FormDataLoader.RefreshInvoiceGrid()
    End Sub

    ''' <summary>
    ''' Closes the backup panel and enables the ribbon again.
    ''' </summary>
    Private Sub HideBackupPanel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSpecHeaderGroup17.Click
        sicherungspanel.Visible = False

        EnableRibbon()
    End Sub

    ''' <summary>
    ''' Deletes each selected backup file. The path is the folder shown in KryptonWrapLabel1, the
    ''' decoded separator, and the file name from cell 0.
    ''' </summary>
    Private Sub DeleteSelectedBackupFiles(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton93.Click
        FormDataLoader.ResetSearchBox()

        Dim column As Windows.Forms.DataGridViewRow


        If KryptonMessageBox.Show("Sollen die ausgewählten Sicherungsdateien gelöscht werden?", StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            ' Each file is handled separately. A failure only shows a message and the loop
            ' continues with the next file. File.Delete does not throw for a file that does not
            ' exist.
            For Each column In sicherungsgrid.SelectedRows
                Try
                    System.IO.File.Delete(KryptonWrapLabel1.Text & StringDecoder.Decode("]") & column.Cells(0).Value.ToString)
                Catch ex As Exception

                    KryptonMessageBox.Show("Die Datei " & KryptonWrapLabel1.Text & StringDecoder.Decode("]") & column.Cells(0).Value.ToString & " konnte nicht gelöscht werden.", StringDecoder.Decode("!"), MessageBoxButtons.OK)

                End Try

            Next

            ' Reloads the backup list after all deletions, so the grid matches the folder again.
            FormDataLoader.LoadBackupList()

        End If

    End Sub

    ''' <summary>
    ''' The delete button needs at least one selected row, while KryptonButton96 is offered only
    ''' when exactly one row is selected.
    ''' </summary>
    Private Sub UpdateBackupButtonsVisibility(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sicherungsgrid.SelectionChanged
        Select Case sicherungsgrid.SelectedRows.Count
            Case 0
                KryptonButton93.Visible = False
                KryptonButton96.Visible = False
            Case 1
                KryptonButton93.Visible = True
                KryptonButton96.Visible = True
            Case Else
                KryptonButton93.Visible = True
                KryptonButton96.Visible = False
        End Select

    End Sub

End Class
