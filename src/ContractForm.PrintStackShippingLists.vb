Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit

Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Refills temptable for the current BatchId from vertragspruefungsgrid and then opens
    ''' InvoicePrintForm6. The old rows for this BatchId are deleted first, so afterwards the table
    ''' holds, for this batch, only the rows copied below. Rows tagged with any other sml_id are
    ''' left alone.
    ''' </summary>
    Private Sub PrintContractReview(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton76.Click
        Call FormDataLoader.ResetSearchBox()
        Try
            Dim druckpoolverbindung As New SqlConnection
            Dim druckpoolverbindungsstring As New SqlConnectionStringBuilder
            ' Every handler in this file builds its own connection in the same way, from
            ' ServerName, DatabaseName, UserName and Password with SQL Server authentication,
            ' because IntegratedSecurity is False. The connection is opened for one handler and
            ' closed at its end.
            druckpoolverbindungsstring.DataSource = ServerName
            druckpoolverbindungsstring.InitialCatalog = DatabaseName
            druckpoolverbindungsstring.IntegratedSecurity = False
            druckpoolverbindungsstring.UserID = UserName
            druckpoolverbindungsstring.Password = Password
            druckpoolverbindung.ConnectionString = druckpoolverbindungsstring.ConnectionString
            druckpoolverbindung.Open()
            Dim druckpoolbefehl As SqlCommand
            ' BatchId is joined into the statement as text. Running this delete before the insert
            ' loop keeps rows from an earlier run of the same batch from mixing with the new ones.
            druckpoolbefehl = New SqlCommand("DELETE FROM temptable WHERE sml_id = " + BatchId.ToString, druckpoolverbindung)
            Dim druckpoolergebniss As String
            druckpoolergebniss = druckpoolbefehl.ExecuteNonQuery
            ' Every row of the grid is copied, not only the selected ones. If cell 0, 3 or 4 holds
            ' Nothing, .ToString throws and control jumps to the catch. The rows inserted before
            ' that point stay in temptable, and the print form is not shown.
            For Each druckpoolzeile As DataGridViewRow In vertragspruefungsgrid.Rows
                ' The values are joined with separators from StringDecoder.Decode in the order
                ' cell 0, cell 3, cell 4, BatchId. That order must match the column list id, art,
                ' text, sml_id.
                druckpoolbefehl = New SqlCommand("INSERT INTO temptable (id, art, text, sml_id) VALUES (" + druckpoolzeile.Cells(0).Value.ToString + StringDecoder.Decode(".Ħ") + druckpoolzeile.Cells(3).Value.ToString + StringDecoder.Decode("$ĮȦ") + druckpoolzeile.Cells(4).Value.ToString + StringDecoder.Decode("%ĭ") + BatchId.ToString + StringDecoder.Decode("("), druckpoolverbindung)
                druckpoolergebniss = druckpoolbefehl.ExecuteNonQuery
            Next
            druckpoolverbindung.Close()
            ' The print form opens only after every insert has succeeded and the connection is
            ' closed. Any earlier exception skips this line and goes to ReportError.
            InvoicePrintForm6.Show()
        Catch druckpoolausnahme As Exception
            FormDataLoader.ReportError(druckpoolausnahme)
        End Try
    End Sub

    ''' <summary>
    ''' After a Yes, deletes from vertrag_pruefung each record whose vertrag_pruefung_id is in cell
    ''' 0 of a grid row. It then refreshes the ribbon counts, reloads the review rows and writes a
    ''' log entry.
    ''' </summary>
    Private Sub DeleteContractReviews(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton75.Click
        Call FormDataLoader.ResetSearchBox()
        If KryptonMessageBox.Show("Alle Prüfmeldungen löschen?", StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            Try
                Dim druckstapelverbindung As New SqlConnection
                Dim druckstapelverbindungsstring As New SqlConnectionStringBuilder
                druckstapelverbindungsstring.DataSource = ServerName
                druckstapelverbindungsstring.InitialCatalog = DatabaseName
                druckstapelverbindungsstring.IntegratedSecurity = False
                druckstapelverbindungsstring.UserID = UserName
                druckstapelverbindungsstring.Password = Password
                druckstapelverbindung.ConnectionString = druckstapelverbindungsstring.ConnectionString
                druckstapelverbindung.Open()
                ' All rows currently in the grid are deleted, not only the selected ones, so the
                ' grid's present contents decide what is removed. One delete statement runs per
                ' row on the same open connection.
                For Each druckstapelliste As DataGridViewRow In vertragspruefungsgrid.Rows
                    Dim druckstapelbefehl As SqlCommand
                    druckstapelbefehl = New SqlCommand("DELETE FROM vertrag_pruefung WHERE vertrag_pruefung_id = " + druckstapelliste.Cells(0).Value.ToString, druckstapelverbindung)
                    Dim druckstapelergebniss As String
                    druckstapelergebniss = druckstapelbefehl.ExecuteNonQuery
                Next
                druckstapelverbindung.Close()
            Catch druckstapelausnahme As Exception
                FormDataLoader.ReportError(druckstapelausnahme)
            End Try
            ' These three calls sit outside the Try, so they also run after a delete has failed
            ' and been reported. The log entry is written in either case.
            FormDataLoader.RefreshRibbonCounts()
            FormDataLoader.LoadReviewRows()
            FormDataLoader.InsertLogEntry("Alle Prüfmeldungen gelöscht")
        End If
    End Sub

    ''' <summary>
    ''' Closes the print batch panel and hands control back to the ribbon through EnableRibbon.
    ''' </summary>
    Private Sub HidePrintBatchPanel(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSpecHeaderGroup11.Click
        druckstapelpanel.Visible = False
        Call EnableRibbon()
    End Sub

    ''' <summary>
    ''' After a Yes, marks rechnung rows as versandfertig for each customer selected in
    ''' versandlistengrid, limited to geschaeft 'Büromaterial'. It then checks whether any
    ''' not-ready, unpaid rechnung rows remain.
    ''' </summary>
    Private Sub MarkSelectedShipped(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton42.Click
        Call FormDataLoader.ResetSearchBox()
        ' Nothing in the database changes unless the answer is Yes.
        If KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            Try
                Dim einzelversandverbindung As New SqlConnection
                Dim einzelversandverbindungsstring As New SqlConnectionStringBuilder
                einzelversandverbindungsstring.DataSource = ServerName
                einzelversandverbindungsstring.InitialCatalog = DatabaseName
                einzelversandverbindungsstring.IntegratedSecurity = False
                einzelversandverbindungsstring.UserID = UserName
                einzelversandverbindungsstring.Password = Password
                einzelversandverbindung.ConnectionString = einzelversandverbindungsstring.ConnectionString
                einzelversandverbindung.Open()
                ' Only selected rows are used. Cell 0 is compared with Kunde, and every rechnung
                ' row of that customer with geschaeft 'Büromaterial' is set to 'true', however
                ' many invoices it has.
                For Each einzelversandzeile As DataGridViewRow In versandlistengrid.SelectedRows
                    Dim einzelversandbefehl As SqlCommand
                    einzelversandbefehl = New SqlCommand("UPDATE rechnung SET versandfertig = 'true' WHERE geschaeft = 'Büromaterial' AND Kunde = " & einzelversandzeile.Cells(0).Value, einzelversandverbindung)
                    Dim einzelversandergebniss As String
                    einzelversandergebniss = einzelversandbefehl.ExecuteNonQuery
                Next
                Dim einzelversandfilterbefehl As SqlCommand
                ' This count has no geschaeft filter, unlike the one in the bundle slip handlers.
                ' An unpaid, not-ready row of any business type therefore keeps the versandliste
                ' update below from running.
                einzelversandfilterbefehl = New SqlCommand("SELECT count(*) FROM rechnung WHERE versandfertig = 'false' and bezahlt = '0' and bezahltebox = 'Ne'", einzelversandverbindung)
                ' ExecuteScalar returns an Object, and this comparison with 0 relies on late
                ' binding. The update below runs only when the count is exactly zero.
                If einzelversandfilterbefehl.ExecuteScalar = 0 Then
                    ' The WHERE clause picks versandliste rows whose status is 'fertig versandt'
                    ' and copies that text into versandstatus. Rows with any other status are not
                    ' touched.
                    einzelversandfilterbefehl = New SqlCommand("UPDATE versandliste SET versandstatus = 'fertig versandt' WHERE status = 'fertig versandt'", einzelversandverbindung)
                    Dim einzelversandfilterergebniss As String
                    einzelversandfilterergebniss = einzelversandfilterbefehl.ExecuteNonQuery
                End If
                einzelversandverbindung.Close()
                ' The grids and ribbon counts reload only when every statement above has
                ' succeeded, because these calls are inside the Try.
                FormDataLoader.LoadDocumentGrids()
                FormDataLoader.RefreshRibbonCounts()
            Catch einzelversandausnahme As Exception
                FormDataLoader.ReportError(einzelversandausnahme)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same steps as MarkSelectedShipped, except that every row of versandlistengrid is processed
    ''' instead of only the selected ones.
    ''' </summary>
    Private Sub MarkAllShipped(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton49.Click
        Call FormDataLoader.ResetSearchBox()
        If KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            Try
                Dim einzelversandverbindung As New SqlConnection
                Dim einzelversandverbindungsstring As New SqlConnectionStringBuilder
                einzelversandverbindungsstring.DataSource = ServerName
                einzelversandverbindungsstring.InitialCatalog = DatabaseName
                einzelversandverbindungsstring.IntegratedSecurity = False
                einzelversandverbindungsstring.UserID = UserName
                einzelversandverbindungsstring.Password = Password
                einzelversandverbindung.ConnectionString = einzelversandverbindungsstring.ConnectionString
                einzelversandverbindung.Open()
                ' One update runs per grid row. Two rows with the same customer in cell 0 simply
                ' repeat the same update.
                For Each versandmengezeile As DataGridViewRow In versandlistengrid.Rows
                    Dim versandmengebefehl As SqlCommand
                    versandmengebefehl = New SqlCommand("UPDATE rechnung SET versandfertig = 'true' WHERE geschaeft = 'Büromaterial' AND Kunde = " & versandmengezeile.Cells(0).Value, einzelversandverbindung)
                    Dim versandmengeergebniss As String
                    versandmengeergebniss = versandmengebefehl.ExecuteNonQuery
                Next
                Dim einzelversandfilterbefehl As SqlCommand
                einzelversandfilterbefehl = New SqlCommand("SELECT count(*) FROM rechnung WHERE versandfertig = 'false' and bezahlt = '0' and bezahltebox = 'Ne'", einzelversandverbindung)
                If einzelversandfilterbefehl.ExecuteScalar = 0 Then
                    einzelversandfilterbefehl = New SqlCommand("UPDATE versandliste SET versandstatus = 'fertig versandt' WHERE status = 'fertig versandt'", einzelversandverbindung)
                    Dim einzelversandfilterergebniss As String
                    einzelversandfilterergebniss = einzelversandfilterbefehl.ExecuteNonQuery
                End If
                einzelversandverbindung.Close()
                FormDataLoader.LoadDocumentGrids()
                FormDataLoader.RefreshRibbonCounts()
            Catch einzelversandausnahme As Exception
                FormDataLoader.ReportError(einzelversandausnahme)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Opens InvoicePrintForm4 before asking the question, so the form stays open whatever the
    ''' answer is. On Yes, a single statement marks rechnung rows ready instead of working through
    ''' the grid.
    ''' </summary>
    Private Sub PrintSingleShippingList(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton43.Click
        Call FormDataLoader.ResetSearchBox()
        InvoicePrintForm4.Show()
        ' The print form was opened with Show, which does not wait. This question therefore
        ' appears while that form is already open.
        If KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            Try
                Dim versandfreigabeverbindung As New SqlConnection
                Dim versandfreigabeverbindungsstring As New SqlConnectionStringBuilder
                versandfreigabeverbindungsstring.DataSource = ServerName
                versandfreigabeverbindungsstring.InitialCatalog = DatabaseName
                versandfreigabeverbindungsstring.IntegratedSecurity = False
                versandfreigabeverbindungsstring.UserID = UserName
                versandfreigabeverbindungsstring.Password = Password
                versandfreigabeverbindung.ConnectionString = versandfreigabeverbindungsstring.ConnectionString
                versandfreigabeverbindung.Open()
                Dim einzelversandfilterbefehl As SqlCommand
                ' The WHERE clause uses the same unpaid, not-ready filter as the count queries
                ' elsewhere in this file, plus geschaeft 'Büromaterial'. Only rows matching all of
                ' it change, whatever rows versandlistengrid shows.
                einzelversandfilterbefehl = New SqlCommand("UPDATE rechnung SET versandfertig = 'true' WHERE versandfertig = 'false' and bezahlt = '0' and bezahltebox = 'Ne' and geschaeft = 'Büromaterial'", versandfreigabeverbindung)
                Dim einzelversandfilterergebniss As String
                einzelversandfilterergebniss = einzelversandfilterbefehl.ExecuteNonQuery
                versandfreigabeverbindung.Close()
                FormDataLoader.LoadDocumentGrids()
                FormDataLoader.RefreshRibbonCounts()
            Catch versandfreigabeausnahme As Exception
                FormDataLoader.ReportError(versandfreigabeausnahme)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Bundle slip version of MarkSelectedShipped. The rechnung updates are limited to geschaeft
    ''' 'Bundzettel'. When no unpaid, not-ready Bundzettel row remains, table [1] is emptied.
    ''' </summary>
    Private Sub MarkSelectedBundleSlips(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton58.Click
        Call FormDataLoader.ResetSearchBox()
        If KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            Try
                Dim bundzettelverbindung As New SqlConnection
                Dim bundzettelverbindungsstring As New SqlConnectionStringBuilder
                bundzettelverbindungsstring.DataSource = ServerName
                bundzettelverbindungsstring.InitialCatalog = DatabaseName
                bundzettelverbindungsstring.IntegratedSecurity = False
                bundzettelverbindungsstring.UserID = UserName
                bundzettelverbindungsstring.Password = Password
                bundzettelverbindung.ConnectionString = bundzettelverbindungsstring.ConnectionString
                bundzettelverbindung.Open()
                For Each bundzettelliste As DataGridViewRow In bundzettelgrid.SelectedRows
                    Dim bundzettelbefehl As SqlCommand
                    bundzettelbefehl = New SqlCommand("UPDATE rechnung SET versandfertig = 'true' WHERE geschaeft = 'Bundzettel' AND Kunde = " & bundzettelliste.Cells(0).Value, bundzettelverbindung)
                    Dim bundzettelergebniss As String
                    bundzettelergebniss = bundzettelbefehl.ExecuteNonQuery
                Next
                Dim neubefehl As SqlCommand
                ' This count includes the geschaeft filter, so unpaid rows of other business types
                ' do not block the delete below.
                neubefehl = New SqlCommand("SELECT count(*) FROM rechnung WHERE versandfertig = 'false' and bezahlt = '0' and bezahltebox = 'Ne' and geschaeft = 'Bundzettel'", bundzettelverbindung)
                If neubefehl.ExecuteScalar = 0 Then
                    Dim easy As SqlCommand
                    ' The DELETE has no WHERE clause, so it removes every row of [1]. It runs only
                    ' when the count above is zero.
                    easy = New SqlCommand("DELETE FROM [1]", bundzettelverbindung)
                    Dim yeah As String
                    yeah = easy.ExecuteNonQuery
                End If
                bundzettelverbindung.Close()
                FormDataLoader.LoadDocumentGrids()
                FormDataLoader.RefreshRibbonCounts()
            Catch bundzettelausnahme As Exception
                FormDataLoader.ReportError(bundzettelausnahme)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same steps as MarkSelectedBundleSlips, applied to every row of bundzettelgrid rather than
    ''' only the selected ones.
    ''' </summary>
    Private Sub MarkAllBundleSlips(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton60.Click
        Call FormDataLoader.ResetSearchBox()
        If KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            Try
                Dim bundzettelverbindung As New SqlConnection
                Dim bundzettelverbindungsstring As New SqlConnectionStringBuilder
                bundzettelverbindungsstring.DataSource = ServerName
                bundzettelverbindungsstring.InitialCatalog = DatabaseName
                bundzettelverbindungsstring.IntegratedSecurity = False
                bundzettelverbindungsstring.UserID = UserName
                bundzettelverbindungsstring.Password = Password
                bundzettelverbindung.ConnectionString = bundzettelverbindungsstring.ConnectionString
                bundzettelverbindung.Open()
                For Each dokumentenzeile As DataGridViewRow In bundzettelgrid.Rows
                    Dim bundzettelbefehl As SqlCommand
                    bundzettelbefehl = New SqlCommand("UPDATE rechnung SET versandfertig = 'true' WHERE geschaeft = 'Bundzettel' AND Kunde = " & dokumentenzeile.Cells(0).Value, bundzettelverbindung)
                    Dim bundzettelergebniss As String
                    bundzettelergebniss = bundzettelbefehl.ExecuteNonQuery
                Next
                Dim neubefehl As SqlCommand
                neubefehl = New SqlCommand("SELECT count(*) FROM rechnung WHERE versandfertig = 'false' and bezahlt = '0' and bezahltebox = 'Ne' and geschaeft = 'Bundzettel'", bundzettelverbindung)
                ' The check runs after all the updates, so rows marked ready in this loop already
                ' count as done.
                If neubefehl.ExecuteScalar = 0 Then
                    Dim easy As SqlCommand
                    easy = New SqlCommand("DELETE FROM [1]", bundzettelverbindung)
                    Dim yeah As String
                    yeah = easy.ExecuteNonQuery
                End If
                bundzettelverbindung.Close()
                FormDataLoader.LoadDocumentGrids()
                FormDataLoader.RefreshRibbonCounts()
            Catch bundzettelausnahme As Exception
                FormDataLoader.ReportError(bundzettelausnahme)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other bundle slip handlers, this one asks for no confirmation. Each selected row
    ''' of bundzettelgrid removes its rows from [2] at once.
    ''' </summary>
    Private Sub FinishSelectedBundleSlips(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton44.Click
        Call FormDataLoader.ResetSearchBox()
        Try
            Dim bundzettelverbindung As New SqlConnection
            Dim bundzettelverbindungsstring As New SqlConnectionStringBuilder
            bundzettelverbindungsstring.DataSource = ServerName
            bundzettelverbindungsstring.InitialCatalog = DatabaseName
            bundzettelverbindungsstring.IntegratedSecurity = False
            bundzettelverbindungsstring.UserID = UserName
            bundzettelverbindungsstring.Password = Password
            bundzettelverbindung.ConnectionString = bundzettelverbindungsstring.ConnectionString
            bundzettelverbindung.Open()
            For Each bundzettelliste As DataGridViewRow In bundzettelgrid.SelectedRows
                Dim bundzettelbefehl As SqlCommand
                ' Here cell 0 is compared with aExemplarID, whereas the other bundle slip handlers
                ' compare the same cell with Kunde. Every row of [2] with that value is deleted.
                bundzettelbefehl = New SqlCommand("DELETE FROM [2] WHERE aExemplarID = " & bundzettelliste.Cells(0).Value, bundzettelverbindung)
                Dim bundzettelergebniss As String
                bundzettelergebniss = bundzettelbefehl.ExecuteNonQuery
            Next
            bundzettelverbindung.Close()
            ' The grids and counts reload only when all the deletes have succeeded. An exception
            ' skips these calls and goes to ReportError.
            Call FormDataLoader.LoadDocumentGrids()
            Call FormDataLoader.RefreshRibbonCounts()
        Catch bundzettelausnahme As Exception
            FormDataLoader.ReportError(bundzettelausnahme)
        End Try
    End Sub

    ''' <summary>
    ''' Cleans the copies box when focus leaves it, by passing the text through ExtractDigitsKey. It
    ''' then swaps one decoded value for another, refreshes the grid and runs a count on [1] against
    ''' the cleaned number.
    ''' </summary>
    Private Sub UpdateBundleCopies(ByVal sender As Object, ByVal e As System.EventArgs) Handles bundexemplarebox.Leave
        bundexemplarebox.Text = FormDataLoader.ExtractDigitsKey(bundexemplarebox.Text)
        ' The comparison and the replacement both use decoded strings. The cleaned text is in
        ' place before RefreshGridFromDatabase runs.
        If bundexemplarebox.Text = StringDecoder.Decode("1") Then
            bundexemplarebox.Text = StringDecoder.Decode("0")
        End If
        ' The grid refresh runs before the database query and outside its Try, so an exception
        ' thrown here is not passed to ReportError.
        Call FormDataLoader.RefreshGridFromDatabase()
        Try
            Dim bxkverbindung As New SqlConnection
            Dim bxkverbindungsstring As New SqlConnectionStringBuilder
            bxkverbindungsstring.DataSource = ServerName
            bxkverbindungsstring.InitialCatalog = DatabaseName
            bxkverbindungsstring.IntegratedSecurity = False
            bxkverbindungsstring.UserID = UserName
            bxkverbindungsstring.Password = Password
            bxkverbindung.ConnectionString = bxkverbindungsstring.ConnectionString
            bxkverbindung.Open()
            Dim bxkbefehl2 As SqlCommand
            ' The box text is appended to the statement unquoted and compared with oBundwert as a
            ' number. An error from this query or the connection goes to ReportError.
            bxkbefehl2 = New SqlCommand("SELECT count(*) FROM [1] WHERE oBundwert >= " + bundexemplarebox.Text, bxkverbindung)
            Dim bxkergebniss2 As String
            bxkergebniss2 = bxkbefehl2.ExecuteScalar
            bxkverbindung.Close()
        Catch bxkausnahme2 As Exception
            FormDataLoader.ReportError(bxkausnahme2)
        End Try
    End Sub
End Class
