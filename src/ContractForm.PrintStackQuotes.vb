Imports ComponentFactory.Krypton.Toolkit

Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' For each selected row of agkdruckgrid, sets versandfertig to 'true' on the rechnung rows
    ''' whose geschaeft is 'Preislisten' and whose Kunde equals the row's cell 0 value. No database
    ''' row is deleted here; the rechnung rows only receive the flag.
    ''' </summary>
    Private Sub ProcessSelectedAgkRows(sender As Object, e As EventArgs) Handles KryptonButton32.Click

        FormDataLoader.ResetSearchBox()

        ' With zero selected rows there is no prompt and no database work.
        If agkdruckgrid.SelectedRows.Count > 0 Then

            If KryptonMessageBox.Show("Möchten Sie die markierte(n) Zeile(n) wirklich aus der Übersicht löschen?", "Artikelliste löschen", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then

                Try
                    Dim sammcn As New SqlClient.SqlConnection
                    Dim sammccsb As New SqlClient.SqlConnectionStringBuilder

                    Dim strsqlbef As String = ""

                    ' Same shared credentials and SQL Server authentication as the other handlers.
                    ' The builder produces the connection string assigned below.
                    With sammccsb
                        .DataSource = ServerName
                        .InitialCatalog = DatabaseName
                        .IntegratedSecurity = False
                        .UserID = UserName
                        .Password = Password
                    End With
                    sammcn.ConnectionString = sammccsb.ConnectionString
                    ' One connection serves every row's UPDATE in the loop.
                    sammcn.Open()

                    Dim row As DataGridViewRow
                    For Each row In agkdruckgrid.SelectedRows
                        ' The cell value is appended to the SQL text as it stands rather than
                        ' passed as a parameter, so a cell holding 1042 gives "... AND Kunde =
                        ' 1042". The value must read as a SQL literal on its own. A cell holding
                        ' Nothing leaves "Kunde = " with nothing after it; the server rejects that
                        ' statement and the exception goes to ReportError.
                        Dim sqlcomzl As New SqlClient.SqlCommand("UPDATE rechnung SET versandfertig = 'true' WHERE geschaeft = 'Preislisten' AND Kunde = " & row.Cells(0).Value, sammcn)
                        ' ExecuteNonQuery returns the affected-row count, which strsqlbef holds as
                        ' text. Every rechnung row with that customer and geschaeft is flagged, so
                        ' one grid row can change several database rows.
                        strsqlbef = sqlcomzl.ExecuteNonQuery()
                    Next

                    sammcn.Close()

                    ' The reload runs once, after all updates and after closing the connection. If
                    ' one UPDATE fails, earlier ones stay applied because no transaction is used,
                    ' and this reload is skipped.
                    Call FormDataLoader.LoadDocumentGrids()
                    Call FormDataLoader.RefreshRibbonCounts()

                Catch ex As Exception
                    Call FormDataLoader.ReportError(ex)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same as ProcessSelectedAgkRows, but over every row in agkdruckgrid, selected or not.
    ''' </summary>
    Private Sub ProcessAllAgkRows(sender As Object, e As EventArgs) Handles KryptonButton34.Click

        FormDataLoader.ResetSearchBox()

        ' Rows.Count, not the selection, decides whether the prompt appears.
        If agkdruckgrid.Rows.Count > 0 Then

            If KryptonMessageBox.Show("Möchten Sie die gesamte(n) Zeile(n) wirklich aus der Übersicht löschen?", "Artikelliste löschen", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then

                Try
                    Dim sammcn As New SqlClient.SqlConnection
                    Dim sammccsb As New SqlClient.SqlConnectionStringBuilder

                    Dim strsqlbef As String = ""

                    With sammccsb
                        .DataSource = ServerName
                        .InitialCatalog = DatabaseName
                        .IntegratedSecurity = False
                        .UserID = UserName
                        .Password = Password
                    End With
                    sammcn.ConnectionString = sammccsb.ConnectionString
                    sammcn.Open()

                    Dim row As DataGridViewRow
                    For Each row In agkdruckgrid.Rows
                        Dim sqlcomzl As New SqlClient.SqlCommand("UPDATE rechnung SET versandfertig = 'true' WHERE geschaeft = 'Preislisten' AND Kunde = " & row.Cells(0).Value, sammcn)
                        strsqlbef = sqlcomzl.ExecuteNonQuery()
                    Next

                    sammcn.Close()

                    Call FormDataLoader.LoadDocumentGrids()
                    Call FormDataLoader.RefreshRibbonCounts()

                Catch ex As Exception
                    Call FormDataLoader.ReportError(ex)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Prints first, then flags. InvoicePrintForm9 is shown and PrintInvoice(1) runs before the
    ''' question, so answering No leaves the print done but the rechnung rows unflagged.
    ''' </summary>
    Private Sub QueueSelectedAgkPrint(sender As Object, e As EventArgs) Handles KryptonButton31.Click

        FormDataLoader.ResetSearchBox()

        ' 999 selected rows pass, while 1000 show the warning and return before anything is
        ' printed. Zero selected rows match neither branch, so nothing happens.
        If agkdruckgrid.SelectedRows.Count > 999 Then
            KryptonMessageBox.Show("Es können pro Durchgang maximal 999 Zeilen gelöscht werden!", "Warnung", MessageBoxButtons.OK)
            Exit Sub
        ElseIf agkdruckgrid.SelectedRows.Count > 0 Then

            InvoicePrintForm9.Show()
            ' QueueAllAgkPrint passes 2 to the same method. Here the argument is 1, and the flags
            ' below cover only the selected rows.
            InvoicePrintForm9.PrintInvoice(1)

            If KryptonMessageBox.Show("Möchten Sie die markierte(n) Zeile(n) wirklich aus dem/n Artikel(n) löschen?", "Artikel Löschung", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then

                Try

                    Dim sammcn As New SqlClient.SqlConnection
                    Dim sammccsb As New SqlClient.SqlConnectionStringBuilder

                    Dim strsqlbef As String
                    Dim strzeile As Int64 = 0

                    With sammccsb
                        .DataSource = ServerName
                        .InitialCatalog = DatabaseName
                        .IntegratedSecurity = False
                        .UserID = UserName
                        .Password = Password
                    End With
                    sammcn.ConnectionString = sammccsb.ConnectionString
                    sammcn.Open()

                    Dim row As DataGridViewRow
                    For Each row In agkdruckgrid.SelectedRows
                        ' The same concatenated Kunde UPDATE as in ProcessSelectedAgkRows,
                        ' filtered on geschaeft 'Preislisten'.
                        Dim sqlcomzl As New SqlClient.SqlCommand("UPDATE rechnung SET versandfertig = 'true' WHERE geschaeft = 'Preislisten' AND Kunde = " & row.Cells(0).Value, sammcn)
                        strsqlbef = sqlcomzl.ExecuteNonQuery()
                    Next

                    sammcn.Close()

                    ' Reached only if every UPDATE succeeded; any failure jumps to ReportError
                    ' with the earlier updates kept.
                    Call FormDataLoader.LoadDocumentGrids()
                    Call FormDataLoader.RefreshRibbonCounts()

                Catch ex As Exception
                    Call FormDataLoader.ReportError(ex)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Whole-grid version of QueueSelectedAgkPrint. The limit uses Rows.Count, PrintInvoice gets 2,
    ''' and every row is flagged after confirmation.
    ''' </summary>
    Private Sub QueueAllAgkPrint(sender As Object, e As EventArgs) Handles KryptonButton33.Click

        FormDataLoader.ResetSearchBox()

        ' The cap counts all grid rows here, so a grid of 1000 rows cannot be processed in one
        ' click even if only a few are of interest.
        If agkdruckgrid.Rows.Count > 999 Then
            KryptonMessageBox.Show("Es können pro Durchgang maximal 999 Zeilen gelöscht werden!", "Warnung", MessageBoxButtons.OK)
            Exit Sub
        ElseIf agkdruckgrid.Rows.Count > 0 Then

            InvoicePrintForm9.Show()
            ' Runs before the prompt, so the print stays done whatever the user answers.
            InvoicePrintForm9.PrintInvoice(2)

            If KryptonMessageBox.Show("Möchten Sie die gesamte(n) Zeile(n) wirklich aus dem/n Artikel(n) löschen?", "Artikel Löschung", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then

                Try

                    Dim sammcn As New SqlClient.SqlConnection
                    Dim sammccsb As New SqlClient.SqlConnectionStringBuilder

                    Dim strsqlbef As String
                    Dim strzeile As Int64 = 0

                    With sammccsb
                        .DataSource = ServerName
                        .InitialCatalog = DatabaseName
                        .IntegratedSecurity = False
                        .UserID = UserName
                        .Password = Password
                    End With
                    sammcn.ConnectionString = sammccsb.ConnectionString
                    sammcn.Open()

                    Dim row As DataGridViewRow
                    ' Rows is walked regardless of selection, and each row's cell 0 becomes the
                    ' Kunde value in the statement.
                    For Each row In agkdruckgrid.Rows
                        Dim sqlcomzl As New SqlClient.SqlCommand("UPDATE rechnung SET versandfertig = 'true' WHERE geschaeft = 'Preislisten' AND Kunde = " & row.Cells(0).Value, sammcn)
                        strsqlbef = sqlcomzl.ExecuteNonQuery()
                    Next

                    sammcn.Close()

                    Call FormDataLoader.LoadDocumentGrids()
                    Call FormDataLoader.RefreshRibbonCounts()

                Catch ex As Exception
                    Call FormDataLoader.ReportError(ex)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirror of ProcessSelectedAgkRows for agvdruckgrid. The statement differs only in the
    ''' geschaeft filter 'Vario-Flex', so these handlers and the agk ones never flag each other's
    ''' rechnung rows.
    ''' </summary>
    Private Sub ProcessSelectedAgvRows(sender As Object, e As EventArgs) Handles KryptonButton109.Click

        FormDataLoader.ResetSearchBox()

        If agvdruckgrid.SelectedRows.Count > 0 Then

            If KryptonMessageBox.Show("Möchten Sie die markierte(n) Zeile(n) wirklich aus der Übersicht löschen?", "Artikelliste löschen", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then

                Try
                    Dim sammcn As New SqlClient.SqlConnection
                    Dim sammccsb As New SqlClient.SqlConnectionStringBuilder

                    Dim strsqlbef As String = ""

                    With sammccsb
                        .DataSource = ServerName
                        .InitialCatalog = DatabaseName
                        .IntegratedSecurity = False
                        .UserID = UserName
                        .Password = Password
                    End With
                    sammcn.ConnectionString = sammccsb.ConnectionString
                    sammcn.Open()

                    Dim row As DataGridViewRow
                    For Each row In agvdruckgrid.SelectedRows
                        ' For example, a cell value of 7 yields "... WHERE geschaeft =
                        ' 'Vario-Flex' AND Kunde = 7", flagging every such row for customer 7.
                        Dim sqlcomzl As New SqlClient.SqlCommand("UPDATE rechnung SET versandfertig = 'true' WHERE geschaeft = 'Vario-Flex' AND Kunde = " & row.Cells(0).Value, sammcn)
                        strsqlbef = sqlcomzl.ExecuteNonQuery()
                    Next

                    sammcn.Close()

                    Call FormDataLoader.LoadDocumentGrids()
                    Call FormDataLoader.RefreshRibbonCounts()

                Catch ex As Exception
                    Call FormDataLoader.ReportError(ex)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Whole-grid counterpart of ProcessSelectedAgvRows, acting on every row of agvdruckgrid after
    ''' one confirmation.
    ''' </summary>
    Private Sub ProcessAllAgvRows(sender As Object, e As EventArgs) Handles KryptonButton111.Click

        FormDataLoader.ResetSearchBox()
        If agvdruckgrid.Rows.Count > 0 Then

            If KryptonMessageBox.Show("Möchten Sie die gesamte(n) Zeile(n) wirklich aus der Übersicht löschen?", "Artikelliste löschen", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then

                Try
                    Dim sammcn As New SqlClient.SqlConnection
                    Dim sammccsb As New SqlClient.SqlConnectionStringBuilder

                    Dim strsqlbef As String = ""

                    With sammccsb
                        .DataSource = ServerName
                        .InitialCatalog = DatabaseName
                        .IntegratedSecurity = False
                        .UserID = UserName
                        .Password = Password
                    End With
                    sammcn.ConnectionString = sammccsb.ConnectionString
                    sammcn.Open()

                    Dim row As DataGridViewRow
                    ' All rows, selected or not, are flagged.
                    For Each row In agvdruckgrid.Rows
                        Dim sqlcomzl As New SqlClient.SqlCommand("UPDATE rechnung SET versandfertig = 'true' WHERE geschaeft = 'Vario-Flex' AND Kunde = " & row.Cells(0).Value, sammcn)
                        strsqlbef = sqlcomzl.ExecuteNonQuery()
                    Next

                    sammcn.Close()

                    ' Same single reload as in the other handlers, skipped if any UPDATE throws.
                    Call FormDataLoader.LoadDocumentGrids()
                    Call FormDataLoader.RefreshRibbonCounts()

                Catch ex As Exception
                    Call FormDataLoader.ReportError(ex)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Vario-Flex version of QueueSelectedAgkPrint. Printing goes through
    ''' InvoicePrintForm10.PrintAndClose(1) instead of InvoicePrintForm9.PrintInvoice.
    ''' </summary>
    Private Sub QueueSelectedAgvPrint(sender As Object, e As EventArgs) Handles KryptonButton108.Click

        FormDataLoader.ResetSearchBox()
        ' Same cap: above 999 selected rows it shows a warning and returns before any printing.
        If agvdruckgrid.SelectedRows.Count > 999 Then
            KryptonMessageBox.Show("Es können pro Durchgang maximal 999 Zeilen gelöscht werden!", "Warnung", MessageBoxButtons.OK)
            Exit Sub
        ElseIf agvdruckgrid.SelectedRows.Count > 0 Then

            InvoicePrintForm10.Show()
            ' Runs before the prompt, so answering No does not undo the print; it only skips the
            ' flags.
            InvoicePrintForm10.PrintAndClose(1)

            If KryptonMessageBox.Show("Möchten Sie die markierte(n) Zeile(n) wirklich aus dem/n Artikel(n) löschen?", "Artikel Löschung", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then

                Try

                    Dim sammcn As New SqlClient.SqlConnection
                    Dim sammccsb As New SqlClient.SqlConnectionStringBuilder

                    Dim strsqlbef As String
                    Dim strzeile As Int64 = 0

                    With sammccsb
                        .DataSource = ServerName
                        .InitialCatalog = DatabaseName
                        .IntegratedSecurity = False
                        .UserID = UserName
                        .Password = Password
                    End With
                    sammcn.ConnectionString = sammccsb.ConnectionString
                    sammcn.Open()

                    Dim row As DataGridViewRow
                    ' Only the selected rows are flagged, matching the argument 1 passed to
                    ' PrintAndClose above.
                    For Each row In agvdruckgrid.SelectedRows
                        Dim sqlcomzl As New SqlClient.SqlCommand("UPDATE rechnung SET versandfertig = 'true' WHERE geschaeft = 'Vario-Flex' AND Kunde = " & row.Cells(0).Value, sammcn)
                        strsqlbef = sqlcomzl.ExecuteNonQuery()
                    Next

                    sammcn.Close()

                    Call FormDataLoader.LoadDocumentGrids()
                    Call FormDataLoader.RefreshRibbonCounts()

                Catch ex As Exception
                    Call FormDataLoader.ReportError(ex)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Whole-grid Vario-Flex print. It applies the limit on Rows.Count, calls PrintAndClose(2), and
    ''' flags all rows on confirmation.
    ''' </summary>
    Private Sub QueueAllAgvPrint(sender As Object, e As EventArgs) Handles KryptonButton110.Click

        FormDataLoader.ResetSearchBox()

        ' 999 rows pass and 1000 stop here with the warning; an empty grid matches neither branch
        ' and nothing happens.
        If agvdruckgrid.Rows.Count > 999 Then
            KryptonMessageBox.Show("Es können pro Durchgang maximal 999 Zeilen gelöscht werden!", "Warnung", MessageBoxButtons.OK)
            Exit Sub
        ElseIf agvdruckgrid.Rows.Count > 0 Then

            InvoicePrintForm10.Show()
            InvoicePrintForm10.PrintAndClose(2)

            If KryptonMessageBox.Show("Möchten Sie die gesamte(n) Zeile(n) wirklich aus dem/n Artikel(n) löschen?", "Artikel Löschung", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then

                Try

                    Dim sammcn As New SqlClient.SqlConnection
                    Dim sammccsb As New SqlClient.SqlConnectionStringBuilder

                    Dim strsqlbef As String
                    Dim strzeile As Int64 = 0

                    With sammccsb
                        .DataSource = ServerName
                        .InitialCatalog = DatabaseName
                        .IntegratedSecurity = False
                        .UserID = UserName
                        .Password = Password
                    End With
                    sammcn.ConnectionString = sammccsb.ConnectionString
                    sammcn.Open()

                    Dim row As DataGridViewRow
                    ' Walks every row of agvdruckgrid regardless of selection.
                    For Each row In agvdruckgrid.Rows
                        Dim sqlcomzl As New SqlClient.SqlCommand("UPDATE rechnung SET versandfertig = 'true' WHERE geschaeft = 'Vario-Flex' AND Kunde = " & row.Cells(0).Value, sammcn)
                        strsqlbef = sqlcomzl.ExecuteNonQuery()
                    Next

                    sammcn.Close()

                    Call FormDataLoader.LoadDocumentGrids()
                    Call FormDataLoader.RefreshRibbonCounts()

                Catch ex As Exception
                    Call FormDataLoader.ReportError(ex)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes rows from table [2] for every selected bundzettelgrid row, keyed by aExemplarID from
    ''' cell 0. Unlike the handlers above, it has no row-count check and no confirmation prompt, so
    ''' a click acts at once. With nothing selected the loop is skipped, but the connection is still
    ''' opened and the grids reloaded.
    ''' </summary>
    Private Sub ProcessReceiptRows(sender As Object, e As EventArgs) Handles KryptonButton8.Click
        FormDataLoader.ResetSearchBox()

        Try
            Dim sammcn As New SqlClient.SqlConnection
            Dim sammccsb As New SqlClient.SqlConnectionStringBuilder

            Dim strsqlbef As String

            With sammccsb
                .DataSource = ServerName
                .InitialCatalog = DatabaseName
                .IntegratedSecurity = False
                .UserID = UserName
                .Password = Password
            End With
            sammcn.ConnectionString = sammccsb.ConnectionString
            sammcn.Open()

            Dim row As DataGridViewRow
            For Each row In bundzettelgrid.SelectedRows
                ' The table name is bracketed because a T-SQL identifier that begins with a digit
                ' must be delimited. The id is concatenated into the text, so a cell value of 55
                ' gives "DELETE FROM [2] WHERE aExemplarID = 55", which removes every row with
                ' that id.
                Dim sqlcomzl As New SqlClient.SqlCommand("DELETE FROM [2] WHERE aExemplarID = " & row.Cells(0).Value, sammcn)
                strsqlbef = sqlcomzl.ExecuteNonQuery()
            Next

            sammcn.Close()

            ' Reload after the deletes. A failing DELETE stops the loop, keeps the earlier
            ' deletions, and skips this reload in favour of ReportError.
            Call FormDataLoader.LoadDocumentGrids()
            Call FormDataLoader.RefreshRibbonCounts()

        Catch ex As Exception
            Call FormDataLoader.ReportError(ex)
        End Try
    End Sub

End Class
