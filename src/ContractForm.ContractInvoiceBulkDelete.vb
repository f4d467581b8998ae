' Two button handlers on the contract form ask for a Yes/No confirmation and then process invoice
' numbers from the grid fakrgautogrid. They use the tagihan, detailtagihan, barangterjual,
' nofaklast and GiroTerpisah tables over one SQL Server connection opened per click.
' DeleteSelectedRows2 takes only the selected rows and DeleteAllRows takes every row; apart from
' that their bodies match. For each row, a tagihan lookup decides whether the row is only counted,
' counted as failed when grid column 7 is zero, or written through: the status is set, a nofaklast
' row is updated, and notes, logs and a GiroTerpisah row are added through FormDataLoader.
' AutoRefresh and IsReady are cleared for the run and set back afterwards, and the success and
' failure counts are shown in message boxes.
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports System.Drawing.Printing
Imports ComponentFactory.Krypton.Toolkit

Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ' koneksi '
    ' koneksi '

    Private Sub DeleteSelectedRows2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton71.Click
        ' The search box is reset before the confirmation, so this happens even when the user
        ' answers No.
        Call FormDataLoader.ResetSearchBox()
        ' Nothing below runs unless the user picks Yes; on No the handler returns without touching
        ' the database or the two flags.
        Dim msgr As DialogResult = KryptonMessageBox.Show("Anda akan TERIMA Tagihan ke PENDING (Untuk Stok Terimag)!? ", "!", MessageBoxButtons.YesNo)
        If msgr = Windows.Forms.DialogResult.Yes Then
            ' Both flags are cleared before any database work and are set back only after the Try
            ' block, so they are restored whether the loop finishes or an exception is reported.
            AutoRefresh = False
            IsReady = False
            Try
                ' The connection uses the shared ServerName, DatabaseName, UserName and Password
                ' with SQL authentication, and this single connection serves every command in the
                ' loop.
                Dim sqlconn As New SqlClient.SqlConnection
                Dim sqlconnstr As New SqlClient.SqlConnectionStringBuilder
                ' noteerror holds the keterangan of the last tagihan row read; because it is
                ' declared outside the loop, an invoice with no tagihan rows keeps the previous
                ' invoice's value.
                Dim noteerror As String = ""
                Dim cmdstring As String
                Dim cmdcode As SqlClient.SqlCommand
                ' getsuccess and getfailed count across the whole loop and are read only by the
                ' summary messages after it.
                Dim getsuccess As Long = 0
                Dim getfailed As Long = 0
                sqlconnstr.DataSource = ServerName
                sqlconnstr.InitialCatalog = DatabaseName
                sqlconnstr.IntegratedSecurity = False
                sqlconnstr.UserID = UserName
                sqlconnstr.Password = Password
                sqlconn.ConnectionString = sqlconnstr.ConnectionString
                sqlconn.Open()
                ' Only selected rows are processed; with no selection the loop body never runs and
                ' no summary box appears.
                For Each row As DataGridViewRow In fakrgautogrid.SelectedRows
                    ' Cell 0 is converted to Long, so a blank or non-numeric cell throws and ends
                    ' the whole run in the Catch, while rows already written stay written.
                    Dim nofak As Long = row.Cells(0).Value
                    cmdstring = "select * from tagihan where nofak = @nofak"
                    cmdcode = New SqlClient.SqlCommand(cmdstring, sqlconn)
                    cmdcode.Parameters.AddWithValue("@nofak", nofak.ToString)
                    Dim sqlreader As SqlClient.SqlDataReader
                    ' waayyy is reset to False for each row by its initializer; piutang and
                    ' catatanfak have none, so in Visual Basic they keep the previous row's values
                    ' when the reader returns no rows.
                    Dim waayyy As Boolean = False
                    Dim piutang As Boolean
                    Dim catatanfak As Boolean
                    sqlreader = cmdcode.ExecuteReader()
                    ' Every tagihan row for the invoice is read; piutang, catatanfak and noteerror
                    ' end up reflecting the last row, while waayyy stays True once any row sets
                    ' it.
                    Do While sqlreader.Read = True
                        ' piutang and catatanfak get the same test on catatan, so after any row is
                        ' read they hold the same value.
                        If sqlreader.Item("catatan") = "Piutang" Then piutang = True Else piutang = False
                        If sqlreader.Item("catatan") = "Piutang" Then catatanfak = True Else catatanfak = False
                        ' Assigning keterangan to a String throws if the column holds DBNull,
                        ' which sends the run to the Catch.
                        noteerror = sqlreader.Item("keterangan")
                        ' Or and And do not short-circuit, so all comparisons are evaluated; for
                        ' example, keterangan 'SALDO BONUS' with catatan 'Piutang' sets waayyy,
                        ' but the same keterangan with any other catatan does not.
                        If (sqlreader.Item("keterangan") = "SALDO BONUS" Or noteerror = "" Or sqlreader.Item("keterangan") = "FAKTUR GANTI RETUR") And piutang = True Then waayyy = True
                    Loop
                    ' The reader must be closed before the next command runs on this connection,
                    ' because by default a connection allows only one open reader.
                    sqlreader.Close()
                    If waayyy = True Then
                        ' A row that meets the tagihan test is only counted; nothing is written
                        ' for it.
                        getsuccess = getsuccess + 1
                    Else
                        cmdstring = "select * from detailtagihan where nofak = @nofak"
                        cmdcode = New SqlClient.SqlCommand(cmdstring, sqlconn)
                        cmdcode.Parameters.AddWithValue("@nofak", noteerror & "&")
                        ' ExecuteScalar returns the first column of the first row as Object, and
                        ' Nothing from an empty result compares equal to 0 here, so no matching
                        ' detailtagihan row plus piutang counts as a success without writes.
                        If cmdcode.ExecuteScalar = 0 And piutang = True Then
                            getsuccess = getsuccess + 1
                        Else
                            'get'
                            If CDec(row.Cells(7).Value) = 0 Then
                                getfailed = getfailed + 1
                            Else
                                ' From here each statement commits on its own, with no
                                ' transaction, so an exception part way through leaves this row's
                                ' earlier statements applied.
                                cmdstring = "UPDATE barangterjual SET statusfaktur = 'TERIMA' WHERE nofak = @nofak"
                                Dim oula As String
                                cmdcode = New SqlClient.SqlCommand(cmdstring, sqlconn)
                                cmdcode.Parameters.AddWithValue("@nofak", nofak)
                                oula = cmdcode.ExecuteNonQuery
                                cmdstring = "SELECT tglfak FROM barangterjual WHERE nofak = @nofak"
                                Dim mumu As Date
                                cmdcode = New SqlClient.SqlCommand(cmdstring, sqlconn)
                                cmdcode.Parameters.AddWithValue("@nofak", nofak)
                                ' mumu takes tglfak from the first matching barangterjual row, and
                                ' its year and month select the nofaklast row below.
                                mumu = cmdcode.ExecuteScalar
                                cmdstring = "SELECT * FROM nofaklast WHERE namabulan = @namabulan AND tgl = @tgl"
                                Dim temp5 As Long
                                cmdcode = New SqlClient.SqlCommand(cmdstring, sqlconn)
                                ' The year goes into namabulan and the month into tgl as plain
                                ' numbers, so month 3 is sent as '3', not '03'.
                                cmdcode.Parameters.AddWithValue("@namabulan", mumu.Year.ToString)
                                cmdcode.Parameters.AddWithValue("@tgl", mumu.Month.ToString)
                                ' The query runs twice, once for the null test and once for the
                                ' value. DBNull gives 1; a value of 41 gives 42; a missing row
                                ' yields Nothing, which also ends at 1, since Nothing + 1 is 1.
                                If IsDBNull(cmdcode.ExecuteScalar) = True Then
                                    temp5 = 1
                                Else
                                    temp5 = cmdcode.ExecuteScalar + 1
                                End If
                                ' temp5 is written as text into every nofaklast row whose nofak
                                ' equals this invoice number.
                                cmdstring = "UPDATE nofaklast SET nofak = @nofakbaru WHERE nofak = @nofak"
                                cmdcode = New SqlClient.SqlCommand(cmdstring, sqlconn)
                                cmdcode.Parameters.AddWithValue("@nofakbaru", temp5.ToString)
                                cmdcode.Parameters.AddWithValue("@nofak", nofak)
                                oula = cmdcode.ExecuteNonQuery
                                ' These two calls run for every row on the write path, and the
                                ' GiroTerpisah branches below repeat them, so each written row
                                ' gets two notes and two log entries.
                                Call FormDataLoader.AppendDatedNote(nofak, "")
                                ' The log text is 'GET ', then the document number built from
                                ' nofak, then ' - TI'.
                                Call FormDataLoader.InsertLogEntry("GET " & FormDataLoader.GenerateDocumentNumber(nofak) & " - TI")
                                ' Because catatanfak always equals piutang, every written row
                                ' reaches a GiroTerpisah insert; the piutang branch runs
                                ' PostDebitEntry first.
                                If piutang = True Then
                                    Call FormDataLoader.PostDebitEntry(nofak, True)
                                    If catatanfak = True Then
                                        cmdstring = "INSERT INTO GiroTerpisah (tgl,n_note,jamtrans,notrans) VALUES (@tgl,@n_note,'(')"
                                        cmdcode = New SqlClient.SqlCommand(cmdstring, sqlconn)
                                        ' The date parameter is the first ten characters of
                                        ' today's date as formatted by the current culture.
                                        cmdcode.Parameters.AddWithValue("@tgl", Date.Now.Date.ToString.Substring(0, 10))
                                        cmdcode.Parameters.AddWithValue("@n_note", nofak.ToString)
                                        oula = cmdcode.ExecuteNonQuery
                                        Call FormDataLoader.AppendDatedNote(nofak, "")
                                        Call FormDataLoader.InsertLogEntry("GET " & FormDataLoader.GenerateDocumentNumber(nofak) & " - TI")
                                    End If
                                Else
                                    ' When piutang is False the same insert, note and log run
                                    ' without PostDebitEntry.
                                    cmdstring = "INSERT INTO GiroTerpisah (tgl,n_note,jamtrans,notrans) VALUES (@tgl,@n_note,'(')"
                                    cmdcode = New SqlClient.SqlCommand(cmdstring, sqlconn)
                                    cmdcode.Parameters.AddWithValue("@tgl", Date.Now.Date.ToString.Substring(0, 10))
                                    cmdcode.Parameters.AddWithValue("@n_note", nofak.ToString)
                                    oula = cmdcode.ExecuteNonQuery
                                    Call FormDataLoader.AppendDatedNote(nofak, "")
                                    Call FormDataLoader.InsertLogEntry("GET " & FormDataLoader.GenerateDocumentNumber(nofak) & " - TI")
                                End If
                            End If
                        End If
                    End If
                Next
                sqlconn.Close()
                ' Each summary box appears only when its count is non-zero, and both can appear in
                ' one run.
                If getsuccess > 0 Then
                    ' A count of exactly one shows the text without a number; larger counts are
                    ' put in front, so 3 gives '3 Faktur dipending ...'.
                    If getsuccess = 1 Then
                        KryptonMessageBox.Show(" Faktur dipending ( Untuk Stok Terima) !!! ", "!", MessageBoxButtons.OK)
                    Else
                        KryptonMessageBox.Show(getsuccess & " Faktur dipending ( Untuk Stok Terima) !!! ", "!", MessageBoxButtons.OK)
                    End If
                End If
                If getfailed > 0 Then
                    If getfailed = 1 Then
                        KryptonMessageBox.Show(" Masing Ada Detail Tagihan Yang Belum Diterima !!", "!", MessageBoxButtons.OK)
                    Else
                        KryptonMessageBox.Show(getfailed & " Masing Ada Detail Tagihan Yang Belum Diterima !!! ", "!", MessageBoxButtons.OK)
                    End If
                End If
            Catch ex As Exception
                ' Any exception from Open or from the loop goes to ReportError, and the summary
                ' boxes for that run are skipped.
                Call FormDataLoader.ReportError(ex)
            End Try
            ' Ribbon counts and invoice forms are refreshed even after an error, before the flags
            ' are set back.
            Call FormDataLoader.RefreshRibbonCounts()
            Call FormDataLoader.InitializeInvoiceForms()
            AutoRefresh = True
            IsReady = True
        End If
    End Sub

    ''' <summary>
    ''' Uses the same per-row rules and writes as DeleteSelectedRows2, but over every grid row
    ''' whether selected or not.
    ''' </summary>
    Private Sub DeleteAllRows(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton65.Click
        Call FormDataLoader.ResetSearchBox()
        ' As in the selected-rows handler, a No answer leaves the database and the flags
        ' untouched.
        Dim msgr As DialogResult = KryptonMessageBox.Show("Anda akan TERIMA Semua Tagihan!? ", "!", MessageBoxButtons.YesNo)
        If msgr = Windows.Forms.DialogResult.Yes Then
            AutoRefresh = False
            IsReady = False
            Try
                Dim sqlconn As New SqlClient.SqlConnection
                Dim sqlconnstr As New SqlClient.SqlConnectionStringBuilder
                Dim noteerror As String = ""
                Dim cmdstring As String
                Dim cmdcode As SqlClient.SqlCommand
                Dim getsuccess As Long = 0
                Dim getfailed As Long = 0
                sqlconnstr.DataSource = ServerName
                sqlconnstr.InitialCatalog = DatabaseName
                sqlconnstr.IntegratedSecurity = False
                sqlconnstr.UserID = UserName
                sqlconnstr.Password = Password
                sqlconn.ConnectionString = sqlconnstr.ConnectionString
                sqlconn.Open()
                ' Rows are visited in grid order, and one failing row stops the rest because the
                ' Catch sits outside the loop.
                For Each row As DataGridViewRow In fakrgautogrid.Rows
                    Dim nofak As Long = row.Cells(0).Value
                    cmdstring = "select * from tagihan where nofak = @nofak"
                    cmdcode = New SqlClient.SqlCommand(cmdstring, sqlconn)
                    cmdcode.Parameters.AddWithValue("@nofak", nofak.ToString)
                    Dim sqlreader As SqlClient.SqlDataReader
                    Dim waayyy As Boolean = False
                    Dim piutang As Boolean
                    Dim catatanfak As Boolean
                    sqlreader = cmdcode.ExecuteReader()
                    Do While sqlreader.Read = True
                        If sqlreader.Item("catatan") = "Piutang" Then piutang = True Else piutang = False
                        If sqlreader.Item("catatan") = "Piutang" Then catatanfak = True Else catatanfak = False
                        noteerror = sqlreader.Item("keterangan")
                        ' The same tagihan test applies: a keterangan of 'SALDO BONUS', 'FAKTUR
                        ' GANTI RETUR' or empty, together with catatan 'Piutang', marks the row as
                        ' counted only.
                        If (sqlreader.Item("keterangan") = "SALDO BONUS" Or noteerror = "" Or sqlreader.Item("keterangan") = "FAKTUR GANTI RETUR") And piutang = True Then waayyy = True
                    Loop
                    sqlreader.Close()
                    If waayyy = True Then
                        getsuccess = getsuccess + 1
                    Else
                        cmdstring = "select * from detailtagihan where nofak = @nofak"
                        cmdcode = New SqlClient.SqlCommand(cmdstring, sqlconn)
                        cmdcode.Parameters.AddWithValue("@nofak", noteerror & "&")
                        ' As above, an empty detailtagihan result compares equal to 0, so with
                        ' piutang set the row counts as a success.
                        If cmdcode.ExecuteScalar = 0 And piutang = True Then
                            getsuccess = getsuccess + 1
                        Else
                            'get'
                            If CDec(row.Cells(7).Value) = 0 Then
                                getfailed = getfailed + 1
                            Else
                                cmdstring = "UPDATE barangterjual SET statusfaktur = 'TERIMA' WHERE nofak = @nofak"
                                Dim oula As String
                                cmdcode = New SqlClient.SqlCommand(cmdstring, sqlconn)
                                cmdcode.Parameters.AddWithValue("@nofak", nofak)
                                oula = cmdcode.ExecuteNonQuery
                                cmdstring = "SELECT tglfak FROM barangterjual WHERE nofak = @nofak"
                                Dim mumu As Date
                                cmdcode = New SqlClient.SqlCommand(cmdstring, sqlconn)
                                cmdcode.Parameters.AddWithValue("@nofak", nofak)
                                mumu = cmdcode.ExecuteScalar
                                cmdstring = "SELECT * FROM nofaklast WHERE namabulan = @namabulan AND tgl = @tgl"
                                Dim temp5 As Long
                                cmdcode = New SqlClient.SqlCommand(cmdstring, sqlconn)
                                cmdcode.Parameters.AddWithValue("@namabulan", mumu.Year.ToString)
                                cmdcode.Parameters.AddWithValue("@tgl", mumu.Month.ToString)
                                ' The nofaklast value is read twice here as well, giving 1 for
                                ' DBNull or no row and the stored value plus one otherwise.
                                If IsDBNull(cmdcode.ExecuteScalar) = True Then
                                    temp5 = 1
                                Else
                                    temp5 = cmdcode.ExecuteScalar + 1
                                End If
                                cmdstring = "UPDATE nofaklast SET nofak = @nofakbaru WHERE nofak = @nofak"
                                cmdcode = New SqlClient.SqlCommand(cmdstring, sqlconn)
                                cmdcode.Parameters.AddWithValue("@nofakbaru", temp5.ToString)
                                cmdcode.Parameters.AddWithValue("@nofak", nofak)
                                oula = cmdcode.ExecuteNonQuery
                                Call FormDataLoader.AppendDatedNote(nofak, "")
                                Call FormDataLoader.InsertLogEntry("GET " & FormDataLoader.GenerateDocumentNumber(nofak) & " - TI")
                                ' As in the other handler, PostDebitEntry runs only for piutang
                                ' rows, and the GiroTerpisah insert follows for every written row.
                                If piutang = True Then
                                    Call FormDataLoader.PostDebitEntry(nofak, True)
                                    If catatanfak = True Then
                                        cmdstring = "INSERT INTO GiroTerpisah (tgl,n_note,jamtrans,notrans) VALUES (@tgl,@n_note,'(')"
                                        cmdcode = New SqlClient.SqlCommand(cmdstring, sqlconn)
                                        cmdcode.Parameters.AddWithValue("@tgl", Date.Now.Date.ToString.Substring(0, 10))
                                        cmdcode.Parameters.AddWithValue("@n_note", nofak.ToString)
                                        oula = cmdcode.ExecuteNonQuery
                                        Call FormDataLoader.AppendDatedNote(nofak, "")
                                        Call FormDataLoader.InsertLogEntry("GET " & FormDataLoader.GenerateDocumentNumber(nofak) & " - TI")
                                    End If
                                Else
                                    cmdstring = "INSERT INTO GiroTerpisah (tgl,n_note,jamtrans,notrans) VALUES (@tgl,@n_note,'(')"
                                    cmdcode = New SqlClient.SqlCommand(cmdstring, sqlconn)
                                    cmdcode.Parameters.AddWithValue("@tgl", Date.Now.Date.ToString.Substring(0, 10))
                                    cmdcode.Parameters.AddWithValue("@n_note", nofak.ToString)
                                    oula = cmdcode.ExecuteNonQuery
                                    Call FormDataLoader.AppendDatedNote(nofak, "")
                                    Call FormDataLoader.InsertLogEntry("GET " & FormDataLoader.GenerateDocumentNumber(nofak) & " - TI")
                                End If
                            End If
                        End If
                    End If
                Next
                sqlconn.Close()
                ' This handler shows the same summary messages, so a maintainer changing the
                ' wording must edit both handlers.
                If getsuccess > 0 Then
                    If getsuccess = 1 Then
                        KryptonMessageBox.Show(" Faktur dipending ( Untuk Stok Terima) !!! ", "!", MessageBoxButtons.OK)
                    Else
                        KryptonMessageBox.Show(getsuccess & " Faktur dipending ( Untuk Stok Terima) !!! ", "!", MessageBoxButtons.OK)
                    End If
                End If
                If getfailed > 0 Then
                    If getfailed = 1 Then
                        KryptonMessageBox.Show(" Masing Ada Detail Tagihan Yang Belum Diterima !!", "!", MessageBoxButtons.OK)
                    Else
                        KryptonMessageBox.Show(getfailed & " Masing Ada Detail Tagihan Yang Belum Diterima !!! ", "!", MessageBoxButtons.OK)
                    End If
                End If
            Catch ex As Exception
                Call FormDataLoader.ReportError(ex)
            End Try
            ' The refresh and the restoring of the flags run after both success and error.
            Call FormDataLoader.RefreshRibbonCounts()
            Call FormDataLoader.InitializeInvoiceForms()
            AutoRefresh = True
            IsReady = True
        End If
    End Sub

End Class
