Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit
Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets Etiketten_gedruckt to 0 for each selected label row, keyed by the Etikettlager_ID in
    ''' cell 0, with one parameterised command per row over one connection. The grids and ribbon
    ''' counts are then reloaded. With no selection no row changes, but the reloads still run.
    ''' </summary>
    Private Sub ProcessSelectedLabels(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonButton48.Click
        FormDataLoader.ResetSearchBox()

        Try
            Dim cnzm As New SqlConnection
            Dim csbzm As New SqlConnectionStringBuilder
            csbzm.DataSource = ServerName
            csbzm.InitialCatalog = DatabaseName
            csbzm.IntegratedSecurity = False
            csbzm.UserID = UserName
            csbzm.Password = Password
            cnzm.ConnectionString = csbzm.ConnectionString
            cnzm.Open()
            For Each dgvrow As DataGridViewRow In etikettengrid.SelectedRows
                ' The id is passed as a parameter, so the cell value never becomes part of the SQL
                ' text.
                Dim cmd5 As New SqlCommand("Update ZW_Etiketten set Etiketten_gedruckt = 0 where Etikettlager_ID = @id", cnzm)
                cmd5.Parameters.AddWithValue("@id", dgvrow.Cells(0).Value)
                Dim einaus As String = cmd5.ExecuteNonQuery
            Next
            cnzm.Close()
            ' Reloading both the grids and the ribbon counts keeps the counters in step with the
            ' changed flags.
            FormDataLoader.LoadDocumentGrids()
            FormDataLoader.RefreshRibbonCounts()
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the label version, but for versandlistengrid and keyed by Etiketten_ID. Cell 0 of
    ''' this grid must therefore hold that id rather than Etikettlager_ID.
    ''' </summary>
    Private Sub ProcessSelectedShipments(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonButton41.Click
        FormDataLoader.ResetSearchBox()

        Try
            Dim cnzm As New SqlConnection
            Dim csbzm As New SqlConnectionStringBuilder
            csbzm.DataSource = ServerName
            csbzm.InitialCatalog = DatabaseName
            csbzm.IntegratedSecurity = False
            csbzm.UserID = UserName
            csbzm.Password = Password
            cnzm.ConnectionString = csbzm.ConnectionString
            cnzm.Open()
            For Each dgvrow As DataGridViewRow In versandlistengrid.SelectedRows
                Dim cmd5 As New SqlCommand("Update ZW_Etiketten set Etiketten_gedruckt = 0 where Etiketten_ID = @id", cnzm)
                cmd5.Parameters.AddWithValue("@id", dgvrow.Cells(0).Value)
                Dim einaus As String = cmd5.ExecuteNonQuery
            Next
            cnzm.Close()
            FormDataLoader.LoadDocumentGrids()
            FormDataLoader.RefreshRibbonCounts()
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sets Etiketten_gedruckt to 1 only for selected rows that pass two checks on their
    ''' Druck_Seite value. A failing row gets a message showing its cell 1 and is skipped, and the
    ''' loop goes on with the next row. For example, of three selected rows with the middle one
    ''' failing, the first and third are set.
    ''' </summary>
    Private Sub ValidateAndProcessLabels(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonButton56.Click
        FormDataLoader.ResetSearchBox()

        Try
            Dim cnzm As New SqlConnection
            Dim csbzm As New SqlConnectionStringBuilder
            csbzm.DataSource = ServerName
            csbzm.InitialCatalog = DatabaseName
            csbzm.IntegratedSecurity = False
            csbzm.UserID = UserName
            csbzm.Password = Password
            cnzm.ConnectionString = csbzm.ConnectionString
            cnzm.Open()
            For Each dgvrow As DataGridViewRow In etikettengrid.SelectedRows
                Dim cmd6 As New SqlCommand("select Druck_Seite from ZW_Etiketten where Etikettlager_ID = @id", cnzm)
                cmd6.Parameters.AddWithValue("@id", dgvrow.Cells(0).Value)
                ' First check: the row's Druck_Seite must not be empty.
                If cmd6.ExecuteScalar = "" Then
                    KryptonMessageBox.Show("" + dgvrow.Cells(1).Value, "", MessageBoxButtons.OK)
                    Continue For
                End If
                cmd6 = New SqlCommand("select Druck_Seite from ZW_Etiketten where Etikettlager_ID = @id", cnzm)
                cmd6.Parameters.AddWithValue("@id", dgvrow.Cells(0).Value)
                ' Second check, on a fresh command: IsValidCode must accept the Druck_Seite value.
                If FormDataLoader.IsValidCode(CStr(cmd6.ExecuteScalar)) = False Then
                    KryptonMessageBox.Show("" + dgvrow.Cells(1).Value, "", MessageBoxButtons.OK)
                    Continue For
                End If
                ' Reached only when both checks passed for this row.
                Dim cmd5 As New SqlCommand("Update ZW_Etiketten set Etiketten_gedruckt = 1 where Etikettlager_ID = @id", cnzm)
                cmd5.Parameters.AddWithValue("@id", dgvrow.Cells(0).Value)
                Dim einaus As String = cmd5.ExecuteNonQuery
            Next
            cnzm.Close()
            FormDataLoader.LoadDocumentGrids()
            FormDataLoader.RefreshRibbonCounts()
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' After a Yes, clears the printed flag on each selected row and then counts the rows still
    ''' flagged in the whole table; Liste_Etiketten_drucken is cleared only when none remain. For
    ''' example, with five flagged rows and all five selected, the count is 0 and the list flag is
    ''' cleared; with three selected, two remain and it stays set.
    ''' </summary>
    Private Sub ConfirmAndProcessLabels(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonButton57.Click
        FormDataLoader.ResetSearchBox()

        Dim msgresult As Windows.Forms.DialogResult = KryptonMessageBox.Show("", "", MessageBoxButtons.YesNo)

        If msgresult = Windows.Forms.DialogResult.Yes Then
            Try
                Dim cnzm As New SqlConnection
                Dim csbzm As New SqlConnectionStringBuilder
                csbzm.DataSource = ServerName
                csbzm.InitialCatalog = DatabaseName
                csbzm.IntegratedSecurity = False
                csbzm.UserID = UserName
                csbzm.Password = Password
                cnzm.ConnectionString = csbzm.ConnectionString
                cnzm.Open()
                For Each dgvrow As DataGridViewRow In etikettengrid.SelectedRows
                    Dim cmd5 As New SqlCommand("Update ZW_Etiketten set Etiketten_gedruckt = 0 where Etikettlager_ID = @id", cnzm)
                    cmd5.Parameters.AddWithValue("@id", dgvrow.Cells(0).Value)
                    Dim einaus As String = cmd5.ExecuteNonQuery
                Next

                ' The count runs after the updates on the same connection, so the rows just
                ' cleared are already excluded.
                Dim cmd6 As New SqlCommand("select count(*) from ZW_Etiketten where Etiketten_gedruckt = 1", cnzm)
                If cmd6.ExecuteScalar = 0 Then
                    ' There is no WHERE clause, so every row of ZW_Eingabe has its list flag
                    ' cleared.
                    Dim cmd7 As New SqlCommand("Update ZW_Eingabe set Liste_Etiketten_drucken = 0", cnzm)
                    Dim einaus1 As String = cmd7.ExecuteNonQuery
                End If

                cnzm.Close()
                FormDataLoader.LoadDocumentGrids()
                FormDataLoader.RefreshRibbonCounts()
            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Like the selected-rows version, but it loops over every row of etikettengrid. The count is
    ''' still table-wide, so flagged rows not shown in the grid keep the list flag set.
    ''' </summary>
    Private Sub ConfirmAndProcessAllLabels(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonButton61.Click
        FormDataLoader.ResetSearchBox()

        Dim msgresult As Windows.Forms.DialogResult = KryptonMessageBox.Show("", "", MessageBoxButtons.YesNo)

        If msgresult = Windows.Forms.DialogResult.Yes Then
            Try
                Dim cnzm As New SqlConnection
                Dim csbzm As New SqlConnectionStringBuilder
                csbzm.DataSource = ServerName
                csbzm.InitialCatalog = DatabaseName
                csbzm.IntegratedSecurity = False
                csbzm.UserID = UserName
                csbzm.Password = Password
                cnzm.ConnectionString = csbzm.ConnectionString
                cnzm.Open()
                For Each dgvrow As DataGridViewRow In etikettengrid.Rows
                    Dim cmd5 As New SqlCommand("Update ZW_Etiketten set Etiketten_gedruckt = 0 where Etikettlager_ID = @id", cnzm)
                    cmd5.Parameters.AddWithValue("@id", dgvrow.Cells(0).Value)
                    Dim einaus As String = cmd5.ExecuteNonQuery
                Next

                Dim cmd6 As New SqlCommand("select count(*) from ZW_Etiketten where Etiketten_gedruckt = 1", cnzm)
                If cmd6.ExecuteScalar = 0 Then
                    Dim cmd7 As New SqlCommand("Update ZW_Eingabe set Liste_Etiketten_drucken = 0", cnzm)
                    Dim einaus1 As String = cmd7.ExecuteNonQuery
                End If

                cnzm.Close()
                FormDataLoader.LoadDocumentGrids()
                FormDataLoader.RefreshRibbonCounts()
            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' My.Forms returns the default instance, creating it on first access, so Show and
    ''' PrintAndClose reach the same form. This button passes 1 and the next one passes 2.
    ''' </summary>
    Private Sub ShowLabelPrintOne(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonButton59.Click
        FormDataLoader.ResetSearchBox()

        My.Forms.PrintableInvoiceForm.Show()
        My.Forms.PrintableInvoiceForm.PrintAndClose(1)
    End Sub

    Private Sub ShowLabelPrintTwo(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonButton115.Click
        FormDataLoader.ResetSearchBox()

        My.Forms.PrintableInvoiceForm.Show()
        My.Forms.PrintableInvoiceForm.PrintAndClose(2)
    End Sub

    ''' <summary>
    ''' The header button closes the shipping panel, and EnableRibbon runs afterwards without any
    ''' further check.
    ''' </summary>
    Private Sub HideShippingPanel(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSpecHeaderGroup12.Click
        versandpanel.Visible = False
        EnableRibbon()

    End Sub

    ''' <summary>
    ''' The connection is opened before the question, so on No it is just closed with nothing
    ''' changed. On Yes, each selected row gets the first two characters of its cell 2 as
    ''' Etiketten_Druckereinstellungen, keyed by cell 0, with one log entry per row.
    ''' </summary>
    Private Sub ProcessSingleShipments(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonButton53.Click

        FormDataLoader.ResetSearchBox()
        Try
            Dim cnzm As New SqlConnection
            Dim csbzm As New SqlConnectionStringBuilder
            Dim einaus As String
            Dim versanderange As Long = 0
            csbzm.DataSource = ServerName
            csbzm.InitialCatalog = DatabaseName
            csbzm.IntegratedSecurity = False
            csbzm.UserID = UserName
            csbzm.Password = Password
            cnzm.ConnectionString = csbzm.ConnectionString
            cnzm.Open()

            Dim msgresult As Windows.Forms.DialogResult = KryptonMessageBox.Show("", "", MessageBoxButtons.YesNo)

            If msgresult = Windows.Forms.DialogResult.Yes Then


                einzelversandpb.Visible = True
                ' The bar runs from 1 to the number of selected rows, one step per row, and
                ' DoEvents lets it repaint inside the loop.
                einzelversandpb.Maximum = versandeinzelgrid.SelectedRows.Count

                For Each zmrow As DataGridViewRow In versandeinzelgrid.SelectedRows
                    versanderange = versanderange + 1
                    einzelversandpb.Value = versanderange
                    Windows.Forms.Application.DoEvents()

                    einaus = "Update ZW_Etiketten set Etiketten_Druckereinstellungen = @einstellung"
                    einaus = einaus & " where Etikettlager_ID = @id"

                    Dim cmd5 As New SqlCommand(einaus, cnzm)
                    ' Substring(0, 2) keeps only the leading two characters, so a cell reading
                    ' XY-rest stores XY. A value shorter than two characters throws, the catch
                    ' reports it, and rows already updated stay updated.
                    cmd5.Parameters.AddWithValue("@einstellung", zmrow.Cells(2).Value.ToString.Substring(0, 2))
                    cmd5.Parameters.AddWithValue("@id", zmrow.Cells(0).Value.ToString)
                    einaus = cmd5.ExecuteNonQuery

                    FormDataLoader.InsertLogEntry("Etikettenart für Etikettlager_ID " & zmrow.Cells(0).Value.ToString & " geändert.")
                Next

                ' The dispatch grids are reloaded only after a Yes.
                FormDataLoader.LoadDispatchGrids()

            End If
            cnzm.Close()
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try

    End Sub

#Region "Listen Aktualisieren1"
    ''' <summary>
    ''' Each of the six filter controls reloads the dispatch grids on every change, so changing both
    ''' the month and the year of a bound reloads twice.
    ''' </summary>
    Private Sub OnActionOne(ByVal sender As Object, ByVal e As System.EventArgs) Handles versandvonmonatbox.SelectedIndexChanged
        FormDataLoader.LoadDispatchGrids()
    End Sub
    Private Sub OnActionTwo(ByVal sender As Object, ByVal e As System.EventArgs) Handles versandvonjahrbox.SelectedIndexChanged
        FormDataLoader.LoadDispatchGrids()
    End Sub
    Private Sub OnActionThree(ByVal sender As Object, ByVal e As System.EventArgs) Handles versandbismonatbox.SelectedIndexChanged
        FormDataLoader.LoadDispatchGrids()
    End Sub
    Private Sub OnActionFour(ByVal sender As Object, ByVal e As System.EventArgs) Handles versandbisjahrbox.SelectedIndexChanged
        FormDataLoader.LoadDispatchGrids()
    End Sub
    Private Sub OnActionFive(ByVal sender As Object, ByVal e As System.EventArgs) Handles versandaktivevertraegecb.CheckedChanged
        FormDataLoader.LoadDispatchGrids()
    End Sub
    Private Sub OnActionSix(ByVal sender As Object, ByVal e As System.EventArgs) Handles versandversandtcb.CheckedChanged
        FormDataLoader.LoadDispatchGrids()
    End Sub

#End Region

End Class
