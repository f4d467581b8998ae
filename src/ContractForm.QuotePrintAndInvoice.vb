Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit

Partial Public Class ContractForm
    Inherits Form

    ''' <summary>
    ''' Handles a click on agkdruckenbutton. It opens one connection and runs one INSERT into
    ''' rechnung for each selected row of agkgrid. It then reports how many rows it handled and
    ''' refreshes the ribbon counts. Each INSERT runs as its own statement, so if a later row fails,
    ''' the rows already inserted stay in the table and the exception goes to ReportError.
    ''' </summary>
    Private Sub InsertSelectedRows(sender As Object, e As EventArgs) Handles agkdruckenbutton.Click
        Call FormDataLoader.ResetSearchBox()
        Try
            ' Counts the processed rows so the message below can choose between the single-row
            ' text and the text with a count.
            Dim agkcount As Long = 0
            Dim agksql1 As New SqlConnection
            ' The connection string is built from the form-level ServerName, DatabaseName,
            ' UserName and Password with SQL authentication, and every handler in these files
            ' repeats this pattern.
            Dim agkrb As New SqlConnectionStringBuilder
            agkrb.DataSource = ServerName
            agkrb.InitialCatalog = DatabaseName
            agkrb.IntegratedSecurity = False
            agkrb.UserID = UserName
            agkrb.Password = Password
            agksql1.ConnectionString = agkrb.ConnectionString
            agksql1.Open()
            Dim agkresult As String
            For Each agkrow As DataGridViewRow In agkgrid.SelectedRows
                agkcount = agkcount + 1
                ' Datum gets the first 10 characters of DateTime.Now.ToString, so the stored text
                ' depends on the current culture's date format. Cell 0 of the grid row supplies
                ' the Kunde value after the decoded fragment.
                Dim agkinsert As New SqlCommand("INSERT INTO rechnung (geschaeft, versandfertig, bezahlt, bezahltebox, rechnungsnummer, rechnungsjahr, ps, Datum, rechnungsart, Kunde) VALUES ('Preislisten', 'false', 0, 'Ne', '', '', '', '" & DateTime.Now.ToString.Substring(0, 10) & StringDecoder.Decode("#įȷ̭") & agkrow.Cells(0).Value.ToString & ")", agksql1)
                ' The affected-row count is converted to a String and is not read again.
                agkresult = agkinsert.ExecuteNonQuery
            Next
            agksql1.Close()

            ' Exactly one row gets the fixed text. Any other count, including 0 when nothing was
            ' selected, takes the branch that puts the number in front.
            If agkcount = 1 Then
                KryptonMessageBox.Show("", "Achtung!", MessageBoxButtons.OK)
            Else
                KryptonMessageBox.Show(agkcount.ToString & "", "Achtung!", MessageBoxButtons.OK)
            End If
            Call FormDataLoader.RefreshRibbonCounts()
        Catch ex As Exception
            Call FormDataLoader.ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs only after a Yes answer. It reads btktrvksVgl to derive four due dates. Then, for each
    ''' selected agkgrid row, it reads that row's btktrvks record, inserts a vrzvK header and takes
    ''' its id, and copies each matching btk row into a new btk row linked to that id.
    ''' </summary>
    Private Sub ProcessSelectedRecords(sender As Object, e As EventArgs) Handles agkrgerzeugenbutton.Click
        Call FormDataLoader.ResetSearchBox()
        If KryptonMessageBox.Show("Bist Du sicher?", "Achtung!", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            Try
                Dim agksqlr1 As New SqlConnection
                ' A second connection is needed because a reader stays open on agksqlr1 while the
                ' INSERTs run. One SqlConnection cannot run another command while its data reader
                ' is open.
                Dim agksqlr2 As New SqlConnection
                Dim rrb As New SqlConnectionStringBuilder
                rrb.DataSource = ServerName
                rrb.InitialCatalog = DatabaseName
                rrb.IntegratedSecurity = False
                rrb.UserID = UserName
                rrb.Password = Password
                agksqlr1.ConnectionString = rrb.ConnectionString
                agksqlr1.Open()
                agksqlr2.ConnectionString = rrb.ConnectionString
                agksqlr2.Open()

                Dim agksqlcommandr1 As New SqlCommand("SELECT * FROM btktrvksVgl", agksqlr1)
                Dim agksqlreaderr1 As SqlDataReader = agksqlcommandr1.ExecuteReader
                Dim aarechnung10 As Date
                Dim arechnung7 As Date
                Dim arechnung5 As Date
                Dim vr10 As Date
                ' Each row of btktrvksVgl overwrites all four dates, so only the last row read
                ' counts. If the view is empty, the dates keep their default Date value. Example:
                ' bteszm 14 and btciwpE 7 make aarechnung10 today plus 21 days and arechnung7
                ' today plus 7 days.
                While agksqlreaderr1.Read
                    aarechnung10 = DateTime.Now.Date.AddDays(agksqlreaderr1("bteszm") + agksqlreaderr1("btciwpE"))
                    arechnung7 = DateTime.Now.Date.AddDays(agksqlreaderr1("btciwpE"))
                    arechnung5 = DateTime.Now.Date.AddDays(agksqlreaderr1("bteszm") + agksqlreaderr1("btptrvks"))
                    vr10 = DateTime.Now.Date.AddDays(agksqlreaderr1("bteszm") + agksqlreaderr1("btptrvks") + agksqlreaderr1("btmhwpnl"))
                End While
                agksqlreaderr1.Close()

                Dim agksqlCommandr2 As SqlCommand
                For Each item As DataGridViewRow In agkgrid.SelectedRows
                    ' Cell 0 must convert to Long, because CLng throws on other content and that
                    ' exception ends the whole batch in ReportError.
                    Dim vid As Long = CLng(item.Cells(0).Value)

                    agksqlCommandr2 = New SqlCommand("SELECT * FROM btktrvks WHERE ID = " & vid.ToString, agksqlr1)
                    Dim agksqlReaderr2 As SqlDataReader = agksqlCommandr2.ExecuteReader
                    Dim hvzv As Long
                    Dim rechnungid As Long
                    Dim fehler As String
                    ' VB does not reset a Dim without an initializer on each loop pass. When no
                    ' btktrvks row matches, hvzv and rechnungid keep the previous item's values,
                    ' or 0 on the first item.
                    While agksqlReaderr2.Read
                        hvzv = CLng(agksqlReaderr2("btsrvu"))

                        fehler = "INSERT INTO vrzvK (bts, btksrz, btsMwd, bts, bts, bts, bts, bts, bts, btsmntwdvcwd, bts) VALUES ( '"
                        ' The month is not zero-padded, so March gives "-3" after the year rather
                        ' than "-03".
                        fehler = fehler & "KHCV" & "', '" & DateTime.Now.ToString.Substring(0, 10) & "','" & hvzv & "','GMC','" & DateTime.Now.Year.ToString & "-" & DateTime.Now.Month.ToString & "','KHCV - gZVi - "
                        ' The four derived dates go in the order arechnung7, aarechnung10,
                        ' arechnung5, vr10, and each is cut to its first 10 characters.
                        fehler = fehler & "', '" & arechnung7.ToString.Substring(0, 10) & " ', '" & aarechnung10.ToString.Substring(0, 10) & "', '" & arechnung5.ToString.Substring(0, 10) & "', '" & vr10.ToString.Substring(0, 10)

                        fehler = fehler & "', '" & DateTime.Now.ToString.Substring(0, 10) & "', '" & "4000E" & vid.ToString & "', '" & FormDataLoader.ReplaceDashesWithSlash(agksqlReaderr2("btsrvu")) & "', '" & CStr(agksqlReaderr2("btsMwd")) & "', '"

                        fehler = fehler & "KHCV - gZVi - " & vid.ToString & "')"

                        Dim agksqlinsert As New SqlCommand(fehler, agksqlr2)
                        ' The row count is written back into fehler and is not used.
                        fehler = agksqlinsert.ExecuteNonQuery
                        ' The highest ID, read on the same connection right after the INSERT, is
                        ' taken as the new header's id and becomes rechnungid for the btk copies
                        ' below.
                        Dim getID As New SqlCommand("SELECT MAX(ID) FROM vrzvK", agksqlr2)
                        rechnungid = CLng(getID.ExecuteScalar)
                    End While
                    agksqlReaderr2.Close()

                    ' This can reuse agksqlr1 because the previous reader on it was closed just
                    ' before.
                    agksqlCommandr2 = New SqlCommand("SELECT * FROM btk WHERE btk = " & vid.ToString, agksqlr1)
                    agksqlReaderr2 = agksqlCommandr2.ExecuteReader
                    While agksqlReaderr2.Read
                        ' Each btk row for vid becomes a new btk row that carries hvzv first and
                        ' rechnungid last, which ties the copy to the vrzvK header inserted above.
                        fehler = "INSERT INTO btk (btsvmnd, btsMwd, bts, bts, bts, bts, bts, bts) VALUES ('" & hvzv.ToString & "', '" & FormDataLoader.ExecuteScalarLong(agksqlReaderr2("btsMwd")).ToString & "', 'E-KHCV', '"
                        fehler = fehler + (FormDataLoader.ReplaceDashesWithSlash(agksqlReaderr2("btsntgbta").ToString) + ".ZZV" + agksqlReaderr2("btcgza") + "APRR" + agksqlReaderr2("btcgtz") + "APRR" + agksqlReaderr2("btckptrvks") + "ASZ005")
                        fehler = fehler & FormDataLoader.ReplaceDashesWithSlash(agksqlReaderr2("btsrvu").ToString) & "', '" & FormDataLoader.ReplaceDashesWithSlash(agksqlReaderr2("btsgniz").ToString) & "','" & FormDataLoader.ReplaceDashesWithSlash(agksqlReaderr2("btsfwvs").ToString) & "-"
                        fehler = fehler & FormDataLoader.ReplaceDashesWithSlash(agksqlReaderr2("btcgza").ToString) & "-" & FormDataLoader.ReplaceDashesWithSlash(agksqlReaderr2("btcgtz").ToString) & "-', '" & rechnungid.ToString & "')"

                        Dim agksqlinsert As New SqlCommand(fehler, agksqlr2)
                        fehler = agksqlinsert.ExecuteNonQuery
                    End While
                    agksqlReaderr2.Close()

                Next
                agksqlr2.Close()
                agksqlr1.Close()

                ' The message uses the selection count, not the number of headers inserted, so
                ' rows without a btktrvks match are still counted.
                If agkgrid.SelectedRows.Count = 1 Then
                    KryptonMessageBox.Show("1 Rechnung erstellt", "Achtung!", MessageBoxButtons.OK)
                Else
                    KryptonMessageBox.Show(agkgrid.SelectedRows.Count.ToString & " Rechnungen erstellt", "Achtung!", MessageBoxButtons.OK)
                End If
                ' The invoice list is reloaded before the ribbon counts are refreshed.
                Call FormDataLoader.LoadInvoices()
                Call FormDataLoader.RefreshRibbonCounts()
            Catch ex As Exception
                Call FormDataLoader.ReportError(ex)
            End Try
        End If
    End Sub
End Class
