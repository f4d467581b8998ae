Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit


Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prints reminders for every row of mahnungsdruckgrid. After the user confirms, it sets each
    ''' row's versandliste entry to 'mahnung drucken'. Above 999 rows it shows only a message and
    ''' nothing is printed or updated.
    ''' </summary>
    Private Sub RunReminderPrintForAllRows(ByVal sender As Object, ByVal e As EventArgs) Handles KryptonButton98.Click
        FormDataLoader.ResetSearchBox()
        ' The limit is strict: 999 rows still proceed and 1000 stop here. An empty grid passes
        ' neither check, so nothing happens.
        If mahnungsdruckgrid.RowCount > 999 Then
            KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.OK)
        Else
            If mahnungsdruckgrid.RowCount > 0 Then
                My.Forms.ReminderPrintForm.Show()
                ' Printing happens before the confirmation. Answering No keeps the printout but
                ' leaves versandliste unchanged. The argument 2 goes with this handler updating
                ' every row rather than only the selected ones.
                My.Forms.ReminderPrintForm.PrintReminders(2)
                If KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    Try
                        ' A single connection is opened once and serves every update in the loop.
                        ' It is built from the same ServerName, DatabaseName and SQL login values
                        ' as the other handlers.
                        Dim Connection As New SqlConnection
                        Dim ConnectionString As New SqlConnectionStringBuilder
                        Dim AffectedRows As Long = 0
                        ConnectionString.DataSource = ServerName
                        ConnectionString.InitialCatalog = DatabaseName
                        ConnectionString.IntegratedSecurity = False
                        ConnectionString.UserID = UserName
                        ConnectionString.Password = Password
                        Connection.ConnectionString = ConnectionString.ConnectionString
                        Connection.Open()
                        ' Each UPDATE commits on its own with no transaction. An exception
                        ' part-way leaves the earlier rows changed and jumps to ReportError, which
                        ' also skips the grid reload.
                        For Each ROW As DataGridViewRow In mahnungsdruckgrid.Rows
                            Dim Command As SqlCommand
                            Dim Result As String

                            ' Cell 0 is matched against Rechnungsnummer. Binding it through @RowId
                            ' keeps the cell text out of the SQL string. Every versandliste row
                            ' with that number is updated; a number with no match updates nothing
                            ' and raises no error.
                            Command = New SqlCommand("UPDATE versandliste SET status = 'mahnung drucken' WHERE Rechnungsnummer = " & "@RowId", Connection)
                            Command.Parameters.AddWithValue("@RowId", CStr(ROW.Cells(0).Value))
                            ' ExecuteNonQuery returns the number of rows changed, which is kept as
                            ' text in Result.
                            Result = CStr(Command.ExecuteNonQuery())
                        Next
                        Connection.Close()
                        ' Document grids and ribbon counts are reloaded so they show the new
                        ' status values.
                        FormDataLoader.LoadDocumentGrids()
                        FormDataLoader.RefreshRibbonCounts()
                    Catch ex As Exception
                        FormDataLoader.ReportError(ex)
                    End Try
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Follows the same print-then-confirm sequence for lieferscheindruckgrid, but only for its
    ''' selected rows. PrintReportForm receives 1, and only the selected rows get 'lieferschein
    ''' drucken'.
    ''' </summary>
    Private Sub RunDeliveryNotePrintForSelectedRows(ByVal sender As Object, ByVal e As EventArgs) Handles KryptonButton4.Click
        FormDataLoader.ResetSearchBox()
        ' The 999 limit counts selected rows only, so a large grid with a small selection still
        ' goes ahead.
        If lieferscheindruckgrid.SelectedRows.Count > 999 Then
            KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.OK)
        Else
            If lieferscheindruckgrid.SelectedRows.Count > 0 Then
                My.Forms.PrintReportForm.Show()
                My.Forms.PrintReportForm.PrintAndClose(1)
                ' Only Yes leads to the status update; No leaves the rows as they were before
                ' printing.
                If KryptonMessageBox.Show(StringDecoder.Decode(""), _
                                          StringDecoder.Decode("!"), _
                                          MessageBoxButtons.YesNo) = _
                   DialogResult.Yes Then
                    Try
                        Dim Connection As New SqlConnection
                        Dim ConnectionString As New SqlConnectionStringBuilder
                        Dim AffectedRows As Long = 0

                        ConnectionString.DataSource = ServerName
                        ConnectionString.InitialCatalog = DatabaseName
                        ConnectionString.IntegratedSecurity = False
                        ConnectionString.UserID = UserName
                        ConnectionString.Password = Password

                        Connection.ConnectionString = ConnectionString.ConnectionString
                        Connection.Open()
                        ' SelectedRows comes back in the grid's own order. Each update touches
                        ' only its own Rechnungsnummer, so that order does not change the outcome.
                        For Each ROW As DataGridViewRow In lieferscheindruckgrid.SelectedRows
                            Dim Command As SqlCommand
                            Dim Result As String

                            Command = New SqlCommand("UPDATE versandliste SET status = 'lieferschein drucken' WHERE Rechnungsnummer = " & "@RowId", Connection)
                            Command.Parameters.AddWithValue("@RowId", CStr(ROW.Cells(0).Value))
                            Result = CStr(Command.ExecuteNonQuery())
                        Next
                        ' The connection is closed only on the success path, before the grids are
                        ' refreshed.
                        Connection.Close()
                        FormDataLoader.LoadDocumentGrids()
                        FormDataLoader.RefreshRibbonCounts()
                    Catch ex As Exception
                        FormDataLoader.ReportError(ex)
                    End Try
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Handles every row of lieferscheindruckgrid. It passes 2 to PrintAndClose, matching the use
    ''' of 1 with the selected-rows variant above, and sets 'lieferschein drucken' on all rows.
    ''' </summary>
    Private Sub RunDeliveryNotePrintForAllRows(ByVal sender As Object, ByVal e As EventArgs) Handles KryptonButton9.Click
        FormDataLoader.ResetSearchBox()
        ' Here the limit checks Rows.Count of the whole grid, whatever the selection.
        If lieferscheindruckgrid.Rows.Count > 999 Then
            KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.OK)
        Else
            If lieferscheindruckgrid.Rows.Count > 0 Then
                My.Forms.PrintReportForm.Show()
                My.Forms.PrintReportForm.PrintAndClose(2)
                If KryptonMessageBox.Show(StringDecoder.Decode(""), _
                                          StringDecoder.Decode("!"), _
                                          MessageBoxButtons.YesNo) = _
                   DialogResult.Yes Then
                    Try
                        Dim Connection As New SqlConnection
                        Dim ConnectionString As New SqlConnectionStringBuilder
                        Dim AffectedRows As Long = 0

                        ConnectionString.DataSource = ServerName
                        ConnectionString.InitialCatalog = DatabaseName
                        ConnectionString.IntegratedSecurity = False
                        ConnectionString.UserID = UserName
                        ConnectionString.Password = Password

                        Connection.ConnectionString = ConnectionString.ConnectionString
                        Connection.Open()
                        ' Loops over all grid rows, so the current selection has no effect on
                        ' which entries are updated.
                        For Each ROW As DataGridViewRow In lieferscheindruckgrid.Rows
                            Dim Command As SqlCommand
                            Dim Result As String

                            Command = New SqlCommand("UPDATE versandliste SET status = 'lieferschein drucken' WHERE Rechnungsnummer = " & "@RowId", Connection)
                            Command.Parameters.AddWithValue("@RowId", CStr(ROW.Cells(0).Value))
                            Result = CStr(Command.ExecuteNonQuery())
                        Next
                        Connection.Close()
                        FormDataLoader.LoadDocumentGrids()
                        FormDataLoader.RefreshRibbonCounts()
                    Catch ex As Exception
                        FormDataLoader.ReportError(ex)
                    End Try
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sets the selected delivery-note rows to 'lieferschein fertig' without printing. Only the
    ''' confirmation stands between the click and the update, and no 999 limit applies.
    ''' </summary>
    Private Sub ExecuteDeliveryNoteForSelectedRows(ByVal sender As Object, ByVal e As EventArgs) Handles KryptonButton5.Click
        FormDataLoader.ResetSearchBox()
        ' With nothing selected, no dialog appears and nothing changes.
        If lieferscheindruckgrid.SelectedRows.Count > 0 Then
            If KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = DialogResult.Yes Then
                Try
                    Dim Connection As New SqlConnection
                    Dim ConnectionString As New SqlConnectionStringBuilder
                    Dim Result As String = StringDecoder.Decode("")

                    ConnectionString.DataSource = ServerName
                    ConnectionString.InitialCatalog = DatabaseName
                    ConnectionString.IntegratedSecurity = False
                    ConnectionString.UserID = UserName
                    ConnectionString.Password = Password

                    Connection.ConnectionString = ConnectionString.ConnectionString
                    Connection.Open()
                    For Each Row As DataGridViewRow In lieferscheindruckgrid.SelectedRows
                        Dim Command As SqlCommand
                        ' The WHERE clause checks only Rechnungsnummer, so the row becomes
                        ' 'lieferschein fertig' whatever its current status is.
                        Command = New SqlCommand("UPDATE versandliste SET status = 'lieferschein fertig' WHERE Rechnungsnummer = " & "@RowId", Connection)
                        Command.Parameters.AddWithValue("@RowId", CStr(Row.Cells(0).Value))
                        Result = CStr(Command.ExecuteNonQuery())
                    Next
                    Connection.Close()
                    FormDataLoader.LoadDocumentGrids()
                    FormDataLoader.RefreshRibbonCounts()
                Catch ex As Exception
                    FormDataLoader.ReportError(ex)
                End Try
            End If
        End If

    End Sub
    ''' <summary>
    ''' A single UPDATE moves every versandliste row with status 'lieferschein drucken' to
    ''' 'lieferschein fertig', including rows not shown in lieferscheindruckgrid. The grid's row
    ''' count only decides whether the question is asked.
    ''' </summary>
    Private Sub ExecuteDeliveryNoteBatch(ByVal sender As Object, ByVal e As EventArgs) Handles KryptonButton19.Click
        FormDataLoader.ResetSearchBox()
        If lieferscheindruckgrid.RowCount > 0 Then
            If KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = DialogResult.Yes Then
                Try
                    Dim Connection As New SqlConnection
                    Dim ConnectionString As New SqlConnectionStringBuilder
                    Dim Result As String = StringDecoder.Decode("")

                    ConnectionString.DataSource = ServerName
                    ConnectionString.InitialCatalog = DatabaseName
                    ConnectionString.IntegratedSecurity = False
                    ConnectionString.UserID = UserName
                    ConnectionString.Password = Password

                    Connection.ConnectionString = ConnectionString.ConnectionString
                    Connection.Open()

                    Dim Command As SqlCommand
                    ' Because the filter is the status value rather than row IDs, running this
                    ' twice in a row changes nothing the second time.
                    Command = New SqlCommand("UPDATE versandliste SET status = 'lieferschein fertig' WHERE status = 'lieferschein drucken'", Connection)
                    ' Example: twelve entries waiting at 'lieferschein drucken' make
                    ' ExecuteNonQuery return 12, which is stored as "12" in Result.
                    Result = CStr(Command.ExecuteNonQuery())

                    Connection.Close()
                    FormDataLoader.LoadDocumentGrids()
                    FormDataLoader.RefreshRibbonCounts()
                Catch ex As Exception
                    FormDataLoader.ReportError(ex)
                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sets the selected order rows to 'auftrag fertig' without printing. The update does not
    ''' require the row to be at 'auftrag drucken' first.
    ''' </summary>
    Private Sub ExecuteOrderPrintForSelectedRows(ByVal sender As Object, ByVal e As EventArgs) Handles KryptonButton28.Click
        FormDataLoader.ResetSearchBox()
        ' If no rows are selected, no question is asked and no update runs.
        If auftragsdruckgrid.SelectedRows.Count > 0 Then
            If KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = DialogResult.Yes Then
                Try
                    Dim Connection As New SqlConnection
                    Dim ConnectionString As New SqlConnectionStringBuilder
                    Dim Result As String = StringDecoder.Decode("")

                    ConnectionString.DataSource = ServerName
                    ConnectionString.InitialCatalog = DatabaseName
                    ConnectionString.IntegratedSecurity = False
                    ConnectionString.UserID = UserName
                    ConnectionString.Password = Password

                    Connection.ConnectionString = ConnectionString.ConnectionString
                    Connection.Open()
                    For Each Row As DataGridViewRow In auftragsdruckgrid.SelectedRows
                        Dim Command As SqlCommand
                        ' The row is matched by cell 0 against Rechnungsnummer, in the same way as
                        ' for delivery notes and reminders.
                        Command = New SqlCommand("UPDATE versandliste SET status = 'auftrag fertig' WHERE Rechnungsnummer = " & "@RowId", Connection)
                        Command.Parameters.AddWithValue("@RowId", CStr(Row.Cells(0).Value))
                        Result = CStr(Command.ExecuteNonQuery())
                    Next
                    Connection.Close()
                    FormDataLoader.LoadDocumentGrids()
                    FormDataLoader.RefreshRibbonCounts()
                Catch ex As Exception
                    FormDataLoader.ReportError(ex)
                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sets every row of auftragsdruckgrid to 'auftrag fertig' after confirmation. Unlike the
    ''' delivery-note batch, it issues one UPDATE per grid row rather than filtering on status.
    ''' </summary>
    Private Sub ExecuteOrderPrintForAllRows(ByVal sender As Object, ByVal e As EventArgs) Handles KryptonButton30.Click
        FormDataLoader.ResetSearchBox()
        If auftragsdruckgrid.RowCount > 0 Then
            If KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = DialogResult.Yes Then
                Try
                    Dim Connection As New SqlConnection
                    Dim ConnectionString As New SqlConnectionStringBuilder
                    Dim Result As String = StringDecoder.Decode("")

                    ConnectionString.DataSource = ServerName
                    ConnectionString.InitialCatalog = DatabaseName
                    ConnectionString.IntegratedSecurity = False
                    ConnectionString.UserID = UserName
                    ConnectionString.Password = Password

                    Connection.ConnectionString = ConnectionString.ConnectionString
                    Connection.Open()
                    ' Iterates Rows, so rows the user has not selected are updated too.
                    For Each Row As DataGridViewRow In auftragsdruckgrid.Rows
                        Dim Command As SqlCommand
                        Command = New SqlCommand("UPDATE versandliste SET status = 'auftrag fertig' WHERE Rechnungsnummer = " & "@RowId", Connection)
                        Command.Parameters.AddWithValue("@RowId", CStr(Row.Cells(0).Value))
                        Result = CStr(Command.ExecuteNonQuery())
                    Next
                    Connection.Close()
                    FormDataLoader.LoadDocumentGrids()
                    FormDataLoader.RefreshRibbonCounts()
                Catch ex As Exception
                    FormDataLoader.ReportError(ex)
                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' Prints the selected rows through OrderPrintForm with argument 1. After confirmation it sets
    ''' those rows to 'auftrag drucken'.
    ''' </summary>
    Private Sub RunOrderPrintForSelectedRows(ByVal sender As Object, ByVal e As EventArgs) Handles KryptonButton27.Click
        FormDataLoader.ResetSearchBox()
        ' The limit counts selected rows here as well, so 1000 or more selected rows give only the
        ' message.
        If auftragsdruckgrid.SelectedRows.Count > 999 Then
            KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.OK)
        Else
            If auftragsdruckgrid.SelectedRows.Count > 0 Then
                My.Forms.OrderPrintForm.Show()
                ' The print runs before the Yes/No question, so declining keeps the printout and
                ' leaves the statuses unchanged.
                My.Forms.OrderPrintForm.PrintAndClose(1)
                If KryptonMessageBox.Show(StringDecoder.Decode(""), _
                                          StringDecoder.Decode("!"), _
                                          MessageBoxButtons.YesNo) = _
                   DialogResult.Yes Then
                    Try
                        Dim Connection As New SqlConnection
                        Dim ConnectionString As New SqlConnectionStringBuilder
                        Dim AffectedRows As Long = 0

                        ConnectionString.DataSource = ServerName
                        ConnectionString.InitialCatalog = DatabaseName
                        ConnectionString.IntegratedSecurity = False
                        ConnectionString.UserID = UserName
                        ConnectionString.Password = Password

                        Connection.ConnectionString = ConnectionString.ConnectionString
                        Connection.Open()
                        ' Only selected rows are updated, matching the argument 1 passed to
                        ' PrintAndClose.
                        For Each ROW As DataGridViewRow In auftragsdruckgrid.SelectedRows
                            Dim Command As SqlCommand
                            Dim Result As String

                            Command = New SqlCommand("UPDATE versandliste SET status = 'auftrag drucken' WHERE Rechnungsnummer = " & "@RowId", Connection)
                            Command.Parameters.AddWithValue("@RowId", CStr(ROW.Cells(0).Value))
                            Result = CStr(Command.ExecuteNonQuery())
                        Next
                        Connection.Close()
                        FormDataLoader.LoadDocumentGrids()
                        FormDataLoader.RefreshRibbonCounts()
                    Catch ex As Exception
                        FormDataLoader.ReportError(ex)
                    End Try
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Prints all rows of auftragsdruckgrid with argument 2, then after confirmation sets every row
    ''' to 'auftrag drucken'.
    ''' </summary>
    Private Sub RunOrderPrintForAllRows(ByVal sender As Object, ByVal e As EventArgs) Handles KryptonButton29.Click
        FormDataLoader.ResetSearchBox()
        ' Rows.Count decides the limit, so the whole grid must have 999 rows or fewer.
        If auftragsdruckgrid.Rows.Count > 999 Then
            KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.OK)
        Else
            If auftragsdruckgrid.Rows.Count > 0 Then
                My.Forms.OrderPrintForm.Show()
                My.Forms.OrderPrintForm.PrintAndClose(2)
                If KryptonMessageBox.Show(StringDecoder.Decode(""), _
                                          StringDecoder.Decode("!"), _
                                          MessageBoxButtons.YesNo) = _
                   DialogResult.Yes Then
                    Try
                        Dim Connection As New SqlConnection
                        Dim ConnectionString As New SqlConnectionStringBuilder
                        Dim AffectedRows As Long = 0

                        ConnectionString.DataSource = ServerName
                        ConnectionString.InitialCatalog = DatabaseName
                        ConnectionString.IntegratedSecurity = False
                        ConnectionString.UserID = UserName
                        ConnectionString.Password = Password

                        Connection.ConnectionString = ConnectionString.ConnectionString
                        Connection.Open()
                        ' Every grid row gets its own UPDATE over the connection opened once
                        ' above.
                        For Each ROW As DataGridViewRow In auftragsdruckgrid.Rows
                            Dim Command As SqlCommand
                            Dim Result As String

                            Command = New SqlCommand("UPDATE versandliste SET status = 'auftrag drucken' WHERE Rechnungsnummer = " & "@RowId", Connection)
                            Command.Parameters.AddWithValue("@RowId", CStr(ROW.Cells(0).Value))
                            Result = CStr(Command.ExecuteNonQuery())
                        Next
                        Connection.Close()
                        FormDataLoader.LoadDocumentGrids()
                        ' The grids and counts are refreshed only after all updates have
                        ' succeeded; a failure goes to ReportError instead.
                        FormDataLoader.RefreshRibbonCounts()
                    Catch ex As Exception
                        FormDataLoader.ReportError(ex)
                    End Try
                End If
            End If
        End If
    End Sub
End Class
