Imports ComponentFactory.Krypton.Toolkit

Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' For a batch with invoices, this asks for confirmation and can optionally alter a column of
    ''' #r4. It then runs one statement per printable r1 row on a second connection, and finally
    ''' marks the batch's r4 rows with drucken = 1.
    ''' </summary>
    Private Sub SaveSchedule(ByVal sender As Object, ByVal e As System.EventArgs) Handles bdkletikettendruckbutton.Click
        FormDataLoader.ResetSearchBox()
        FormDataLoader.ApplyReportFilters()
        Try
            Dim invoiceCount As Integer
            Dim collectionText As String
            Dim command As SqlClient.SqlCommand
            Dim connectionBuilder As SqlClient.SqlConnectionStringBuilder
            Dim sqlText As String
            Dim reader As SqlClient.SqlDataReader
            Dim connection As New SqlClient.SqlConnection
            Dim updateConnection As New SqlClient.SqlConnection
            Dim babValue As String
            Dim babNameValue As String
            Dim nmmValue As String
            Dim fullName As String
            Dim countryCode As String
            connectionBuilder = New SqlClient.SqlConnectionStringBuilder

            sqlText = ""
            collectionText = ""
            connectionBuilder.DataSource = ServerName
            connectionBuilder.InitialCatalog = DatabaseName
            connectionBuilder.IntegratedSecurity = False
            connectionBuilder.UserID = UserName
            connectionBuilder.Password = Password
            connection.ConnectionString = connectionBuilder.ConnectionString
            connection.Open()
            ' A second connection is needed because the reader below keeps the first one busy; a
            ' SqlConnection without multiple active result sets cannot run another command while a
            ' reader is open on it.
            updateConnection.ConnectionString = connectionBuilder.ConnectionString
            updateConnection.Open()
            command = New SqlClient.SqlCommand("SELECT COUNT (pnr) FROM r1 WHERE hnr = " + BatchId.ToString, connection)
            invoiceCount = command.ExecuteScalar
            ' With no r1 rows for the batch, only the message is shown and nothing is changed.
            If invoiceCount = 0 Then
                KryptonMessageBox.Show("Keine Rechnungen vorhanden.", "Fehler!", MessageBoxButtons.OK)
            Else
                ' Answering No ends the handler with no changes. The count shown covers every r1
                ' row of the batch, including rows the query below filters out.
                If KryptonMessageBox.Show("" + invoiceCount.ToString + " Rechnung(en) gefunden. Druck fortsetzen?", "Fehler!", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                    ' This second question only controls the ALTER TABLE step; the per-row
                    ' processing runs whichever answer is given.
                    If KryptonMessageBox.Show("Rechnungsinhalt erhält mit erhöhtem Speicherkosten Verbesserte Effizenz." + vbCrLf + "Effizenzsteigerung fortsetzen? (Kann auch später ausgeführt werden)", "Fehler!", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                        command = New SqlClient.SqlCommand("ALTER TABLE #r4 ALTER COLUMN direkt smalldatetime", connection)
                        sqlText = command.ExecuteNonQuery
                    End If
                    ' Only rows whose sand is 0 or NULL and whose pnr is marked rechnungdrucken =
                    ' 1 in #r4 for the same batch are read, and they are ordered by seite.
                    command = New SqlClient.SqlCommand("SELECT lkz, bnr, pnr, iv, nmnr, rdm, rg, endp, zp, zs, nm, pd, ng, d, rt FROM r1 WHERE hnr = " + BatchId.ToString + " AND (sand IS NULL OR sand = 0) AND r1.pnr IN (SELECT pnr FROM #r4 WHERE hnr = " + BatchId.ToString + " AND rechnungdrucken = 1) ORDER BY seite ASC",
                    connection)
                    reader = command.ExecuteReader()
                    While reader.Read
                        ' collectionText is "Inkasso" only for lkz "E" and is set again for every
                        ' row, so one row's value never carries into the next.
                        If reader.Item("lkz") = "E" Then
                            collectionText = "Inkasso"
                        Else
                            collectionText = ""
                        End If

                        ' An empty code, "E" and several other listed codes map to an empty
                        ' string, two listed codes map to fixed values, and any unlisted code is
                        ' passed through unchanged.
                        Select Case reader.Item("lkz")
                            Case "", "E"
                                countryCode = ""
                            Case "EŃ"
                                countryCode = ""
                            Case "@"
                                countryCode = ""
                            Case "Vőɀ"
                                countryCode = "Vőɀ"
                            Case "Lō"
                                countryCode = ""
                            Case "G"
                                countryCode = ""
                            Case "Aś"
                                countryCode = ""
                            Case "M"
                                countryCode = ""
                            Case "FŊ"
                                countryCode = ""
                            Case "Aŉ"
                                countryCode = ""
                            Case "Rō"
                                countryCode = "Uŋɏ͇я"
                            Case "C"
                                countryCode = ""
                            Case Else
                                countryCode = reader.Item("lkz")
                        End Select

                        ' For nr "V", "L" or "@", babValue becomes "BAB V", "BAB L" or empty, and
                        ' babNameValue joins nr and nms with "!"; for example, nr "V" with nms "X"
                        ' gives "BAB V" and "V!X". Any other nr goes into babValue as it is, with
                        ' nms alone in babNameValue.
                        Select Case reader.Item("nr")
                            Case "V"
                                babValue = "BAB V"
                                babNameValue = reader.Item("nr") + "!" + reader.Item("nms")
                            Case "L"
                                babValue = "BAB L"
                                babNameValue = reader.Item("nr") + "!" + reader.Item("nms")
                            Case "@"
                                babValue = ""
                                babNameValue = reader.Item("nr") + "!" + reader.Item("nms")
                            Case Else
                                babValue = reader.Item("nr")
                                babNameValue = reader.Item("nms")
                        End Select

                        nmmValue = reader.Item("nmm")
                        fullName = reader.Item("nmvn") + "!" + reader.Item("nmn")

                        ' sqlText also receives each ExecuteNonQuery result, so it is cleared
                        ' before the next row's statement is built.
                        sqlText = ""
                        ' The statement text is assembled from fixed fragments and the values
                        ' computed above, each value enclosed the same way, followed by the
                        ' collection text, nmvn and pnr.
                        sqlText += "&" + babValue + "%ĭ" 'BAB
                        sqlText += "&" + babNameValue + "%ĭ" 'BABNMS
                        sqlText += "&" + nmmValue + "%ĭ" 'NMM
                        sqlText += "&" + fullName + "%ĭ" 'NMVNN

                        sqlText += "&" + countryCode + "%ĭ" ' LKZ
                        sqlText += collectionText + ".Ħ" + reader.Item("nmvn") + "$ĮȦ" + reader.Item("pnr") + ""
                        ' The statement runs on updateConnection because connection still carries
                        ' the open reader.
                        command = New SqlClient.SqlCommand(sqlText, updateConnection)
                        sqlText = command.ExecuteNonQuery
                    End While
                    ' Closing the reader frees connection for the UPDATE further down.
                    reader.Close()
                    ' Ribbon counts are refreshed once, after every row has been processed.
                    FormDataLoader.RefreshRibbonCounts()
                    ' The message repeats invoiceCount, which can exceed the number of rows
                    ' handled in the loop.
                    KryptonMessageBox.Show(invoiceCount.ToString + " Rechnung(en) in Huckepackwagen(WW) umgewandelt", "Hinweis", MessageBoxButtons.OK)
                    ' Only rows that have not had a first print (erstdruck 0 or NULL) and are
                    ' flagged rechnungdrucken = 1 for this batch are marked.
                    command = New SqlClient.SqlCommand("UPDATE r4 SET drucken = 1 WHERE (erstdruck = 0 OR erstdruck IS NULL) AND rechnungdrucken = 1 AND hnr = " + BatchId.ToString, connection)
                    sqlText = command.ExecuteNonQuery
                End If
            End If
            connection.Close()
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' For a batch with invoices, this prints through PrintForm3 and then copies nr and rdm of the
    ''' batch's r4 rows with listegedruckt = 1 and sand 0 or NULL into list2.
    ''' </summary>
    Private Sub OpenCustomerList(ByVal sender As Object, ByVal e As System.EventArgs) Handles bdkllistedruckenbutton.Click
        FormDataLoader.ResetSearchBox()
        FormDataLoader.ApplyReportFilters()
        Try
            Dim invoiceCount As Integer
            Dim collectionText As String
            Dim command As SqlClient.SqlCommand
            Dim connectionBuilder As SqlClient.SqlConnectionStringBuilder
            Dim sqlText As String
            Dim connection As New SqlClient.SqlConnection
            Dim secondConnection As New SqlClient.SqlConnection
            connectionBuilder = New SqlClient.SqlConnectionStringBuilder

            sqlText = ""
            collectionText = ""
            connectionBuilder.DataSource = ServerName
            connectionBuilder.InitialCatalog = DatabaseName
            connectionBuilder.IntegratedSecurity = False
            connectionBuilder.UserID = UserName
            connectionBuilder.Password = Password
            connection.ConnectionString = connectionBuilder.ConnectionString
            connection.Open()
            secondConnection.ConnectionString = connectionBuilder.ConnectionString
            secondConnection.Open()
            command = New SqlClient.SqlCommand("SELECT COUNT (pnr) FROM r1 WHERE hnr = " + BatchId.ToString, connection)
            invoiceCount = command.ExecuteScalar
            ' With no r1 rows for the batch, no print happens and nothing is inserted.
            If invoiceCount = 0 Then
                KryptonMessageBox.Show("Keine Rechnungen vorhanden.", "Fehler!", MessageBoxButtons.OK)
            Else

                ' PrintForm3 is shown before PrintAndClose is called on it, and the INSERT runs
                ' only after that call returns.
                PrintForm3.Show()
                PrintForm3.PrintAndClose()

                ' Each run copies the rows that currently match, so clicking again adds them to
                ' list2 a second time.
                command = New SqlClient.SqlCommand("INSERT INTO list2 (nr, rdm) SELECT r4.nr, r4.rdm FROM r4 WHERE (r4.sand = 0 OR r4.sand IS NULL) AND r4.listegedruckt = 1 AND r4.hnr = " + BatchId.ToString, connection)
                sqlText = command.ExecuteNonQuery

            End If
            connection.Close()
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the from date on the first of a month, the to date no earlier than it and the span
    ''' within ten years, then redraws the chart and saves its settings.
    ''' </summary>
    Private Sub FromDateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagsrvonpicker.ValueChanged
        ' AutoRefresh also guards against re-entry: the picker assignments below raise
        ' ValueChanged again, and while the flag is False those nested calls and the radio handler
        ' return at once, so the chart is drawn only once at the end.
        If AutoRefresh = True Then
            AutoRefresh = False
            ' The string is converted by VB's implicit conversion with the current culture; read
            ' day first, it gives day 1 of the selected month and year.
            diagsrvonpicker.Value = "01/" + diagsrvonpicker.Value.Month.ToString + "/" + diagsrvonpicker.Value.Year.ToString
            ' When from lies after to, to moves to the last day of from's month: December is set
            ' directly to 31/12, and other months use the first of the next month minus one day,
            ' so month 4 gives the 30th.
            If diagsrvonpicker.Value > diagsrbispicker.Value Then
                If diagsrvonpicker.Value.Month = 12 Then
                    diagsrbispicker.Value = "31/12/" + diagsrvonpicker.Value.Year.ToString
                Else
                    diagsrbispicker.Value = CDate("01/" + (diagsrvonpicker.Value.Month + 1).ToString + "/" + diagsrvonpicker.Value.Year.ToString).AddDays(-1)
                End If

            End If
            ' If the years differ by more than 10, to is moved back by the excess; a difference of
            ' 13 gives AddYears(-3) and leaves exactly 10.
            If diagsrbispicker.Value.Year - diagsrvonpicker.Value.Year > 10 Then
                diagsrbispicker.Value = diagsrbispicker.Value.AddYears(10 - (diagsrbispicker.Value.Year - diagsrvonpicker.Value.Year))
            End If

            ' Any start other than 1 January switches the chart to monthly mode.
            If diagsrvonpicker.Value.Day <> 1 Or diagsrvonpicker.Value.Month <> 1 Then
                diagsrmonatradio.Checked = True
            End If

            AutoRefresh = True
            ' The chart is drawn and saved only after AutoRefresh is True again, so the final
            ' values are used.
            FormDataLoader.DrawChart()
            FormDataLoader.SaveChartSettings()
        End If
    End Sub

    ''' <summary>
    ''' Snaps the to date to the last day of its month and pulls from back to the first of that
    ''' month when from lies after it. It limits the span by moving from forward, so a year
    ''' difference of 12 gives AddYears(2).
    ''' </summary>
    Private Sub UntilDateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagsrbispicker.ValueChanged
        If AutoRefresh = True Then
            AutoRefresh = False
            If diagsrbispicker.Value.Month = 12 Then
                diagsrbispicker.Value = "31/12/" + diagsrbispicker.Value.Year.ToString
            Else
                diagsrbispicker.Value = CDate("01/" + (diagsrbispicker.Value.Month + 1).ToString + "/" + diagsrbispicker.Value.Year.ToString).AddDays(-1)
            End If
            If diagsrvonpicker.Value > diagsrbispicker.Value Then
                diagsrvonpicker.Value = "01/" + diagsrbispicker.Value.Month.ToString + "/" + diagsrbispicker.Value.Year.ToString
            End If
            If diagsrbispicker.Value.Year - diagsrvonpicker.Value.Year > 10 Then
                diagsrvonpicker.Value = diagsrvonpicker.Value.AddYears((diagsrbispicker.Value.Year - diagsrvonpicker.Value.Year) - 10)
            End If
            ' AddDays(1).Day equals 1 only on a month's last day, so the mode is left unchanged
            ' only when to is 31 December; any other end date selects monthly mode.
            If diagsrbispicker.Value.AddDays(1).Day <> 1 Or diagsrbispicker.Value.Month <> 12 Then
                diagsrmonatradio.Checked = True
            End If

            AutoRefresh = True
            FormDataLoader.DrawChart()
            FormDataLoader.SaveChartSettings()
        End If
    End Sub

    ''' <summary>
    ''' Acts only when this radio becomes checked while AutoRefresh is on; the date range is left as
    ''' it is.
    ''' </summary>
    Private Sub MonthRadioChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagsrmonatradio.CheckedChanged
        If AutoRefresh = True Then
            If diagsrmonatradio.Checked Then
                FormDataLoader.DrawChart()
                FormDataLoader.SaveChartSettings()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Widens the range to whole years, from 1 January of the from year to 31 December of the to
    ''' year. AutoRefresh is off meanwhile, so the date handlers neither re-snap the values nor
    ''' switch back to monthly mode.
    ''' </summary>
    Private Sub YearRadioChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DiagramYearRadio.CheckedChanged
        If AutoRefresh = True Then
            If DiagramYearRadio.Checked = True Then
                AutoRefresh = False
                diagsrvonpicker.Value = "01/01/" + diagsrvonpicker.Value.Year.ToString
                diagsrbispicker.Value = "31/12/" + diagsrbispicker.Value.Year.ToString
                AutoRefresh = True
                FormDataLoader.DrawChart()
                FormDataLoader.SaveChartSettings()
            End If
        End If
    End Sub

    ''' <summary>
    ''' On OK the label takes the chosen color, the chart is redrawn, and the color is stored as its
    ''' ARGB integer; opaque pure red, for example, is stored as -65536. Cancelling changes nothing.
    ''' </summary>
    Private Sub PickBackgroundColor(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagsrhintergrundlab.Click
        Dim colorPicker As New ColorDialog
        colorPicker.AllowFullOpen = True

        If (colorPicker.ShowDialog = Windows.Forms.DialogResult.OK) Then
            diagsrhintergrundlab.BackColor = colorPicker.Color
            FormDataLoader.DrawChart()
            Try
                Dim counter As Long
                Dim result As String
                Dim connection As SqlClient.SqlConnection
                Dim connectionBuilder As SqlClient.SqlConnectionStringBuilder
                Dim command As SqlClient.SqlCommand
                counter = 0
                connection = New SqlClient.SqlConnection
                connectionBuilder = New SqlClient.SqlConnectionStringBuilder

                connectionBuilder.DataSource = ServerName
                connectionBuilder.InitialCatalog = DatabaseName
                connectionBuilder.IntegratedSecurity = False
                connectionBuilder.UserID = UserName
                connectionBuilder.Password = Password
                connection.ConnectionString = connectionBuilder.ConnectionString
                connection.Open()

                ' With no WHERE clause, hintergrundfarbe is written in every row of diagstatistik.
                command = New SqlClient.SqlCommand("UPDATE rechnungsprogramm.dbo.diagstatistik SET hintergrundfarbe = " + diagsrhintergrundlab.BackColor.ToArgb().ToString + "", connection)
                result = command.ExecuteNonQuery
                connection.Close()
            Catch ex As Exception
                ' If saving fails, the error is reported, but the label and chart keep the new
                ' color.
                FormDataLoader.ReportError(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Works like the background picker, but stores the first bar color in balkenfarbe1.
    ''' </summary>
    Private Sub PickBar1Color(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagsrbalken1lab.Click
        Dim colorPicker As New ColorDialog
        colorPicker.AllowFullOpen = True

        If (colorPicker.ShowDialog = Windows.Forms.DialogResult.OK) Then
            diagsrbalken1lab.BackColor = colorPicker.Color
            FormDataLoader.DrawChart()
            Try
                Dim counter As Long
                Dim result As String
                Dim connection As SqlClient.SqlConnection
                Dim connectionBuilder As SqlClient.SqlConnectionStringBuilder
                Dim command As SqlClient.SqlCommand
                counter = 0
                connection = New SqlClient.SqlConnection
                connectionBuilder = New SqlClient.SqlConnectionStringBuilder

                connectionBuilder.DataSource = ServerName
                connectionBuilder.InitialCatalog = DatabaseName
                connectionBuilder.IntegratedSecurity = False
                connectionBuilder.UserID = UserName
                connectionBuilder.Password = Password
                connection.ConnectionString = connectionBuilder.ConnectionString
                connection.Open()

                command = New SqlClient.SqlCommand("UPDATE rechnungsprogramm.dbo.diagstatistik SET balkenfarbe1 = " + diagsrbalken1lab.BackColor.ToArgb().ToString + "", connection)
                result = command.ExecuteNonQuery
                connection.Close()
            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Works like the background picker, but stores the second bar color in balkenfarbe2.
    ''' </summary>
    Private Sub PickBar2Color(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagsrbalken2lab.Click
        Dim colorPicker As New ColorDialog
        colorPicker.AllowFullOpen = True

        If (colorPicker.ShowDialog = Windows.Forms.DialogResult.OK) Then
            diagsrbalken2lab.BackColor = colorPicker.Color
            FormDataLoader.DrawChart()
            Try
                Dim counter As Long
                Dim result As String
                Dim connection As SqlClient.SqlConnection
                Dim connectionBuilder As SqlClient.SqlConnectionStringBuilder
                Dim command As SqlClient.SqlCommand
                counter = 0
                connection = New SqlClient.SqlConnection
                connectionBuilder = New SqlClient.SqlConnectionStringBuilder

                connectionBuilder.DataSource = ServerName
                connectionBuilder.InitialCatalog = DatabaseName
                connectionBuilder.IntegratedSecurity = False
                connectionBuilder.UserID = UserName
                connectionBuilder.Password = Password
                connection.ConnectionString = connectionBuilder.ConnectionString
                connection.Open()

                command = New SqlClient.SqlCommand("UPDATE rechnungsprogramm.dbo.diagstatistik SET balkenfarbe2 = " + diagsrbalken2lab.BackColor.ToArgb().ToString + "", connection)
                result = command.ExecuteNonQuery
                connection.Close()
            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            End Try
        End If
    End Sub

End Class
