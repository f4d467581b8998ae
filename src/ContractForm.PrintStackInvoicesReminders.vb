Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit

Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to True once the user confirms the prompt in PrintLabels. Nothing in this file sets it
    ''' back to False. For the rest of this form instance's life, later clicks still open the label
    ''' form but skip the prompt and the ConfirmAndPostBundles call.
    ''' </summary>
    Public BarcodeLabelsPrinted As Boolean
    ''' <summary>
    ''' The same one-way flag for PrintReceiptSlips, guarding its prompt, tick image and
    ''' ConfirmAndPostBundles call.
    ''' </summary>
    Public ReceiptSlipsPrinted As Boolean
    ''' <summary>
    ''' The same one-way flag for PrintReceiptList. The three flags are independent, so confirming
    ''' in all three handlers calls ConfirmAndPostBundles three times in total.
    ''' </summary>
    Public ReceiptListPrinted As Boolean


    ''' <summary>
    ''' Works through the selected rows of versandlistengrid, using cell 0 as the invoice number for
    ''' every query and cell 1 only as the text shown in messages. A versandliste row is deleted
    ''' only when its status is not 'fertig versandt' and the number read back from verkauf passes
    ''' IsValidCode. Otherwise the row stays and the user gets one message for each blocked row.
    ''' </summary>
    Private Sub ProcessShippingList(sender As Object, e As EventArgs) Handles KryptonButton45.Click
        ResetSearchBox()
        Try
            Dim Con As New SqlClient.SqlConnection
            Dim sqb As New SqlClient.SqlConnectionStringBuilder
            Dim res As String
            Dim cmd As SqlCommand
            ' Connection settings come from the shared ServerName, DatabaseName, UserName and
            ' Password values with SQL Server authentication. Every handler below repeats this and
            ' opens its own connection.
            sqb.DataSource = ServerName
            sqb.InitialCatalog = DatabaseName
            sqb.IntegratedSecurity = False
            sqb.UserID = UserName
            sqb.Password = Password
            Con.ConnectionString = sqb.ConnectionString
            ' One connection is opened for the whole loop, and each row's commands run on it one
            ' after another.
            Con.Open()

            For Each muh As DataGridViewRow In versandlistengrid.SelectedRows
                ' A new command is built for each query because each one carries its own
                ' @Rechnungsnummer parameter. AddWithValue takes the parameter's type from the
                ' cell value.
                cmd = New SqlClient.SqlCommand("SELECT status FROM versandliste WHERE Rechnungsnummer = @Rechnungsnummer", Con)
                cmd.Parameters.AddWithValue("@Rechnungsnummer", muh.Cells(0).Value)
                ' 'fertig versandt' is the status that ResetInvoiceRun and ProcessSelectedInvoices
                ' write, so rows already marked shipped are reported and kept. If no versandliste
                ' row matches, ExecuteScalar returns Nothing, which does not equal the text, and
                ' the row goes on to the verkauf check.
                If (cmd.ExecuteScalar() = "fertig versandt") Then
                    KryptonMessageBox.Show("Rechnungsnummer " + muh.Cells(1).Value, "Bestellung versandt", MessageBoxButtons.OK)
                Else
                    cmd = New SqlClient.SqlCommand("SELECT Rechnungsnummer FROM verkauf WHERE Rechnungsnummer = @Rechnungsnummer", Con)
                    cmd.Parameters.AddWithValue("@Rechnungsnummer", muh.Cells(0).Value)
                    ' Convert.ToString turns a missing result (Nothing or DBNull) into an empty
                    ' string. An invoice number absent from verkauf therefore reaches IsValidCode
                    ' as "", and whether it counts as open is up to IsValidCode alone.
                    If (IsValidCode(Convert.ToString(cmd.ExecuteScalar())) = False) Then
                        KryptonMessageBox.Show("Rechnungsnummer " + muh.Cells(1).Value, "Offene Rechnung", MessageBoxButtons.OK)
                    Else
                        ' Only this branch changes data: the versandliste row for this invoice
                        ' number is deleted, and res receives the affected-row count.
                        cmd = New SqlClient.SqlCommand("DELETE FROM versandliste WHERE Rechnungsnummer = @Rechnungsnummer", Con)
                        cmd.Parameters.AddWithValue("@Rechnungsnummer", muh.Cells(0).Value)
                        res = cmd.ExecuteNonQuery
                    End If
                End If
            Next
            Con.Close()

            ' Runs once after all rows, after the connection is closed. If any query throws, the
            ' loop stops and control goes straight to ReportError without this reload. Deletions
            ' already made remain, because no transaction wraps them.
            LoadDocumentGrids()
            RefreshRibbonCounts()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Opens LabelPrintForm and writes a log entry on every click. Only the first confirmed click
    ''' for this form instance sets the tick image and calls ConfirmAndPostBundles, as tracked by
    ''' BarcodeLabelsPrinted.
    ''' </summary>
    Private Sub PrintLabels(sender As Object, e As EventArgs) Handles KryptonButton47.Click
        ResetSearchBox()
        LabelPrintForm.Show()
        InsertLogEntry("Rechnungsnummer")
        ' Answering No leaves the flag False, so the next click asks again.
        If BarcodeLabelsPrinted = False Then
            If KryptonMessageBox.Show("Alle Kunden benachrichtigen ?", "Weiter", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                BarcodeLabelsPrinted = True
                KryptonButton47.Values.Image = App.Resources.Resources2.tick
                ConfirmAndPostBundles()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as PrintLabels, but with InvoicePrintForm and the ReceiptSlipsPrinted flag.
    ''' </summary>
    Private Sub PrintReceiptSlips(sender As Object, e As EventArgs) Handles KryptonButton62.Click
        ResetSearchBox()
        InvoicePrintForm.Show()
        InsertLogEntry("Rechnungsnummer")
        If ReceiptSlipsPrinted = False Then
            If KryptonMessageBox.Show("Alle Kunden benachrichtigen ?", "Weiter", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                ReceiptSlipsPrinted = True
                KryptonButton62.Values.Image = App.Resources.Resources2.tick
                ConfirmAndPostBundles()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Like PrintReceiptSlips with InvoicePrintForm2 and ReceiptListPrinted, except that no log
    ''' entry is written and the prompt asks about marking the list as shipped.
    ''' </summary>
    Private Sub PrintReceiptList(sender As Object, e As EventArgs) Handles KryptonButton63.Click
        ResetSearchBox()
        InvoicePrintForm2.Show()
        If ReceiptListPrinted = False Then
            If KryptonMessageBox.Show("Liste als versandt markieren ?", "Weiter", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                ReceiptListPrinted = True
                KryptonButton63.Values.Image = App.Resources.Resources2.tick
                ConfirmAndPostBundles()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Marks a whole run as shipped in one statement. The grid is only checked for having at least
    ''' one row. The UPDATE is not limited to the grid's rows and changes every versandliste row
    ''' whose status is 'offline', including rows not shown.
    ''' </summary>
    Private Sub ResetInvoiceRun(sender As Object, e As EventArgs) Handles KryptonButton90.Click
        ResetSearchBox()
        If rechnungsdruckgrid.RowCount > 0 Then
            If KryptonMessageBox.Show("Wenn Sie fortfahren wurden alle Rechnungen als versand markiert.", "Weiter", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                Try
                    Dim Con As New SqlClient.SqlConnection
                    Dim sqb As New SqlClient.SqlConnectionStringBuilder
                    Dim res As String
                    Dim cmd As SqlCommand
                    res = ""
                    sqb.DataSource = ServerName
                    sqb.InitialCatalog = DatabaseName
                    sqb.IntegratedSecurity = False
                    sqb.UserID = UserName
                    sqb.Password = Password
                    Con.ConnectionString = sqb.ConnectionString
                    Con.Open()


                    ' Afterwards these rows carry 'fertig versandt', which ProcessShippingList
                    ' treats as already shipped. Rows set to 'drucken' by the print handlers below
                    ' do not match 'offline' and are left alone.
                    cmd = New SqlClient.SqlCommand("UPDATE versandliste SET status = 'fertig versandt' WHERE status = 'offline'", Con)
                    res = cmd.ExecuteNonQuery
                    Con.Close()
                    LoadDocumentGrids()
                    RefreshRibbonCounts()
                Catch ex As Exception
                    ReportError(ex)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Per-row counterpart of ResetInvoiceRun. Each selected row of rechnungsdruckgrid is set to
    ''' 'fertig versandt' by the invoice number in cell 0, whatever its current status.
    ''' </summary>
    Private Sub ProcessSelectedInvoices(sender As Object, e As EventArgs) Handles KryptonButton88.Click
        ResetSearchBox()
        If rechnungsdruckgrid.SelectedRows.Count > 0 Then
            If KryptonMessageBox.Show("Wenn Sie fortfahren wurden die ausgewählten Rechnungen als versand markiert.", "Weiter", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                Try
                    Dim Con As New SqlClient.SqlConnection
                    Dim sqb As New SqlClient.SqlConnectionStringBuilder
                    Dim res As String
                    Dim cmd As SqlCommand
                    res = ""
                    sqb.DataSource = ServerName
                    sqb.InitialCatalog = DatabaseName
                    sqb.IntegratedSecurity = False
                    sqb.UserID = UserName
                    sqb.Password = Password
                    Con.ConnectionString = sqb.ConnectionString
                    Con.Open()
                    ' One UPDATE runs per selected row. If a number matches several versandliste
                    ' rows, all of them change.
                    For Each muh As DataGridViewRow In rechnungsdruckgrid.SelectedRows
                        cmd = New SqlClient.SqlCommand("UPDATE versandliste SET status = 'fertig versandt' WHERE Rechnungsnummer = @Rechnungsnummer", Con)
                        cmd.Parameters.AddWithValue("@Rechnungsnummer", muh.Cells(0).Value)
                        res = cmd.ExecuteNonQuery
                    Next

                    Con.Close()
                    LoadDocumentGrids()
                    RefreshRibbonCounts()
                Catch ex As Exception
                    ReportError(ex)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Prints first, then asks. InvoicePrintForm7 is shown and PrintAndClose(1) runs before the
    ''' prompt, so the print happens whether or not the user confirms. The answer only decides
    ''' whether the selected rows get status 'drucken'.
    ''' </summary>
    Private Sub PrintSelectedInvoices(sender As Object, e As EventArgs) Handles KryptonButton91.Click
        ResetSearchBox()
        ' Upper bound for one run: 999 selected rows are allowed, while 1000 show the notice and
        ' nothing is printed or updated. Zero selected rows do nothing at all.
        If rechnungsdruckgrid.SelectedRows.Count > 999 Then
            KryptonMessageBox.Show("Rechnungsdruck max. 999", "Hinweis", MessageBoxButtons.OK)
        Else
            If rechnungsdruckgrid.SelectedRows.Count > 0 Then
                InvoicePrintForm7.Show()
                ' PrintAllInvoices calls the same method with 2. Here the argument is 1, and the
                ' updates below cover only the selected rows.
                InvoicePrintForm7.PrintAndClose(1)
                If KryptonMessageBox.Show("Wenn Sie fortfahren wurden die ausgewählten Rechnungen gedruckt.", "Weiter", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    Try
                        Dim Con As New SqlClient.SqlConnection
                        Dim sqb As New SqlClient.SqlConnectionStringBuilder
                        Dim res As String
                        Dim anzahl As Long
                        Dim cmd As SqlCommand
                        anzahl = 0
                        sqb.DataSource = ServerName
                        sqb.InitialCatalog = DatabaseName
                        sqb.IntegratedSecurity = False
                        sqb.UserID = UserName
                        sqb.Password = Password
                        Con.ConnectionString = sqb.ConnectionString
                        Con.Open()
                        For Each muh As DataGridViewRow In rechnungsdruckgrid.SelectedRows
                            ' 'drucken' replaces the previous status, so these rows no longer
                            ' match the 'offline' filter in ResetInvoiceRun.
                            cmd = New SqlClient.SqlCommand("UPDATE versandliste SET status = 'drucken' WHERE Rechnungsnummer = @Rechnungsnummer", Con)
                            cmd.Parameters.AddWithValue("@Rechnungsnummer", muh.Cells(0).Value)
                            res = cmd.ExecuteNonQuery
                        Next
                        Con.Close()
                        LoadDocumentGrids()
                        RefreshRibbonCounts()
                    Catch ex As Exception
                        ReportError(ex)
                    End Try
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Whole-grid version of PrintSelectedInvoices. The 999 limit and the zero check use RowCount,
    ''' PrintAndClose gets 2, and every row in rechnungsdruckgrid is set to 'drucken' after
    ''' confirmation.
    ''' </summary>
    Private Sub PrintAllInvoices(sender As Object, e As EventArgs) Handles KryptonButton89.Click
        ResetSearchBox()
        If rechnungsdruckgrid.RowCount > 999 Then
            KryptonMessageBox.Show("Rechnungsdruck max. 999", "Hinweis", MessageBoxButtons.OK)
        Else
            If rechnungsdruckgrid.RowCount > 0 Then
                InvoicePrintForm7.Show()
                InvoicePrintForm7.PrintAndClose(2)
                If KryptonMessageBox.Show("Wenn Sie fortfahren wurden alle Rechnungen gedruckt.", "Weiter", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    Try
                        Dim Con As New SqlClient.SqlConnection
                        Dim sqb As New SqlClient.SqlConnectionStringBuilder
                        Dim res As String
                        Dim anzahl As Long
                        Dim cmd As SqlCommand
                        anzahl = 0
                        sqb.DataSource = ServerName
                        sqb.InitialCatalog = DatabaseName
                        sqb.IntegratedSecurity = False
                        sqb.UserID = UserName
                        sqb.Password = Password
                        Con.ConnectionString = sqb.ConnectionString
                        Con.Open()
                        ' Walks all rows of the grid regardless of selection, using each row's
                        ' cell 0 as the invoice number.
                        For Each muh As DataGridViewRow In rechnungsdruckgrid.Rows
                            cmd = New SqlClient.SqlCommand("UPDATE versandliste SET status = 'drucken' WHERE Rechnungsnummer = @Rechnungsnummer", Con)
                            cmd.Parameters.AddWithValue("@Rechnungsnummer", muh.Cells(0).Value)
                            res = cmd.ExecuteNonQuery
                        Next
                        Con.Close()
                        LoadDocumentGrids()
                        RefreshRibbonCounts()
                    Catch ex As Exception
                        ReportError(ex)
                    End Try
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reminder counterpart of ProcessSelectedInvoices. It writes the versandstatus column instead
    ''' of status, so the status value that ResetReminderRun filters on stays as it is.
    ''' </summary>
    Private Sub ProcessSelectedReminders(sender As Object, e As EventArgs) Handles KryptonButton97.Click
        ResetSearchBox()
        If mahnungsdruckgrid.SelectedRows.Count > 0 Then
            If KryptonMessageBox.Show("Wenn Sie fortfahren wurden die ausgewählten Mahnungen als versand markiert.", "Weiter", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                Try
                    Dim Con As New SqlClient.SqlConnection
                    Dim sqb As New SqlClient.SqlConnectionStringBuilder
                    Dim res As String
                    Dim cmd As SqlCommand
                    res = ""
                    sqb.DataSource = ServerName
                    sqb.InitialCatalog = DatabaseName
                    sqb.IntegratedSecurity = False
                    sqb.UserID = UserName
                    sqb.Password = Password
                    Con.ConnectionString = sqb.ConnectionString
                    Con.Open()
                    For Each muh As DataGridViewRow In mahnungsdruckgrid.SelectedRows
                        cmd = New SqlClient.SqlCommand("UPDATE versandliste SET versandstatus = 'fertig versandt' WHERE Rechnungsnummer = @Rechnungsnummer", Con)
                        cmd.Parameters.AddWithValue("@Rechnungsnummer", muh.Cells(0).Value)
                        res = cmd.ExecuteNonQuery
                    Next
                    Con.Close()
                    LoadDocumentGrids()
                    RefreshRibbonCounts()
                Catch ex As Exception
                    ReportError(ex)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets versandstatus to 'fertig versandt' on every versandliste row whose status is exactly
    ''' 'mahnung'. The single statement is not limited to the rows in mahnungsdruckgrid; the grid
    ''' only has to be non-empty for the prompt to appear.
    ''' </summary>
    Private Sub ResetReminderRun(sender As Object, e As EventArgs) Handles KryptonButton100.Click
        ResetSearchBox()
        If mahnungsdruckgrid.RowCount > 0 Then
            If KryptonMessageBox.Show("Wenn Sie fortfahren wurden alle Mahnungen als versand markiert.", "Weiter", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                Try
                    Dim Con As New SqlClient.SqlConnection
                    Dim sqb As New SqlClient.SqlConnectionStringBuilder
                    Dim res As String
                    Dim cmd As SqlCommand
                    res = ""
                    sqb.DataSource = ServerName
                    sqb.InitialCatalog = DatabaseName
                    sqb.IntegratedSecurity = False
                    sqb.UserID = UserName
                    sqb.Password = Password
                    Con.ConnectionString = sqb.ConnectionString
                    Con.Open()
                    ' Rows given 'mahnung drucken' by PrintSelectedReminders do not equal
                    ' 'mahnung', so this statement does not touch them.
                    cmd = New SqlClient.SqlCommand("UPDATE versandliste SET versandstatus = 'fertig versandt' WHERE status = 'mahnung'", Con)
                    res = cmd.ExecuteNonQuery
                    Con.Close()
                    LoadDocumentGrids()
                    RefreshRibbonCounts()
                Catch ex As Exception
                    ReportError(ex)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as PrintSelectedInvoices. It applies the 999 cap and prints through
    ''' ReminderPrintForm.PrintReminders(1) before asking. On confirmation it sets status 'mahnung
    ''' drucken' for each selected row of mahnungsdruckgrid.
    ''' </summary>
    Private Sub PrintSelectedReminders(sender As Object, e As EventArgs) Handles KryptonButton95.Click
        ResetSearchBox()
        If mahnungsdruckgrid.SelectedRows.Count > 999 Then
            KryptonMessageBox.Show("Mahnungsdruck max. 999", "Hinweis", MessageBoxButtons.OK)
        Else
            If mahnungsdruckgrid.SelectedRows.Count > 0 Then
                ReminderPrintForm.Show()
                ReminderPrintForm.PrintReminders(1)
                If KryptonMessageBox.Show("Wenn Sie fortfahren wurden die ausgewählten Rechnungen gedruckt.", "Weiter", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    Try
                        Dim Con As New SqlClient.SqlConnection
                        Dim sqb As New SqlClient.SqlConnectionStringBuilder
                        Dim res As String
                        Dim anzahl As Long
                        Dim cmd As SqlCommand
                        anzahl = 0
                        sqb.DataSource = ServerName
                        sqb.InitialCatalog = DatabaseName
                        sqb.IntegratedSecurity = False
                        sqb.UserID = UserName
                        sqb.Password = Password
                        Con.ConnectionString = sqb.ConnectionString
                        Con.Open()
                        For Each muh As DataGridViewRow In mahnungsdruckgrid.SelectedRows
                            ' This writes status, not versandstatus, so it changes the very value
                            ' ResetReminderRun matches on.
                            cmd = New SqlClient.SqlCommand("UPDATE versandliste SET status = 'mahnung drucken' WHERE Rechnungsnummer = @Rechnungsnummer", Con)
                            cmd.Parameters.AddWithValue("@Rechnungsnummer", muh.Cells(0).Value)
                            res = cmd.ExecuteNonQuery
                        Next
                        Con.Close()
                        LoadDocumentGrids()
                        RefreshRibbonCounts()
                    Catch ex As Exception
                        ReportError(ex)
                    End Try
                End If
            End If
        End If
    End Sub
End Class
