Imports ComponentFactory.Krypton.Toolkit

Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs only after a Yes on the confirmation. It walks the selected rows of fakrgmangrid on one
    ''' open connection and uses column 0 as the sc_faktur_hd frecid. Each row ends in one of three
    ''' outcomes. It can be counted in sudah_dilunasi as already settled, or counted in hartem and
    ''' skipped because grid column 7 is zero. Otherwise it is written: llunas is set, the
    ''' sc_counter entry for its due month is raised, and sc_kas rows and FormDataLoader calls
    ''' follow from niscash and cstatus.
    ''' </summary>
    Private Sub ProcessSelectedRows(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton81.Click
        ' The search box is reset before the question is asked, so this happens even when the user
        ' answers No.
        FormDataLoader.ResetSearchBox()
        If KryptonMessageBox.Show("Apakah Anda yakin untuk menandai tagihan terpilih menjadi sudah dilunasi ?", "!", MessageBoxButtons.YesNo) = DialogResult.Yes Then
            ' IsReadOnly and IsActive are switched off for the whole batch and switched back on
            ' after the Try block, so they are restored whether the batch finished or an exception
            ' was reported.
            IsReadOnly = False
            IsActive = False
            Try
                Dim cnsource As New SqlClient.SqlConnection
                Dim csb As New SqlClient.SqlConnectionStringBuilder
                Dim cmda As SqlClient.SqlCommand
                Dim stxt As String = ""
                ' confaktlunas, yvar and stxt get values only inside the reader loop and are not
                ' reset per row, so a recid with no header row keeps the values left by the
                ' previous row; conupdate, by contrast, is reset for each row.
                Dim confaktlunas, yvar, conupdate As Boolean
                Dim status As String
                Dim jatuhtempo As DateTime
                Dim cmd0 As SqlClient.SqlDataReader
                ' sudah_dilunasi counts rows found already settled and hartem counts rows skipped
                ' for a zero grid total; both start at zero and decide which closing messages
                ' appear.
                Dim recid, bvar, hartem, sudah_dilunasi As Long
                sudah_dilunasi = 0
                hartem = 0

                ' SQL Server authentication is used with the form's ServerName, DatabaseName,
                ' UserName and Password fields, the same pattern the other database handlers in
                ' this form follow.
                csb.DataSource = ServerName
                csb.InitialCatalog = DatabaseName
                csb.IntegratedSecurity = False
                csb.UserID = UserName
                csb.Password = Password
                cnsource.ConnectionString = csb.ConnectionString
                ' One connection serves all rows and no transaction is opened, so each command
                ' commits on its own and rows handled before an exception keep their changes.
                cnsource.Open()
                For Each row As DataGridViewRow In fakrgmangrid.SelectedRows
                    recid = CLng(row.Cells(0).Value)
                    cmda = New SqlClient.SqlCommand("SELECT ntotal, cperson, niscash, cstatus, tanggaljt, llunas FROM sc_faktur_hd WHERE frecid=@recid", cnsource)
                    cmda.Parameters.AddWithValue("@recid", recid)
                    conupdate = False
                    cmd0 = cmda.ExecuteReader
                    Do While cmd0.Read = True
                        ' Flags in sc_faktur_hd are stored as the check-mark text ✓; any other
                        ' value reads as False.
                        If cmd0.Item("niscash") = "✓" Then
                            confaktlunas = True
                        Else
                            confaktlunas = False
                        End If

                        If cmd0.Item("cstatus") = "✓" Then
                            yvar = True
                        Else
                            yvar = False
                        End If
                        stxt = cmd0.Item("cperson")
                        ' A row counts as already settled only when niscash is ✓ and at least one
                        ' of ntotal = "0", cperson = "-" or llunas = ✓ holds. For example, niscash
                        ' ✓ with llunas ✓ sets conupdate and nothing is written. llunas ✓ without
                        ' niscash ✓ does not set it, and the row goes on to the customer check
                        ' below.
                        If (cmd0.Item("ntotal") = "0" Or stxt = "-" Or cmd0.Item("llunas") = "✓") And confaktlunas = True Then
                            conupdate = True
                        End If
                    Loop
                    ' The reader is closed before any other command runs, because a SqlConnection
                    ' without multiple active result sets cannot execute a new command while a
                    ' reader is open on it.
                    cmd0.Close()
                    ' Rows already settled are only counted; no update is issued for them.
                    If conupdate = True Then
                        sudah_dilunasi += 1
                    Else
                        ' Second settled test: the customer whose ckode equals the header's
                        ' cperson is looked up in sc_pelanggan. A ntotal of 0 there, together with
                        ' niscash ✓, also counts the row as settled without any write.
                        cmda = New SqlClient.SqlCommand("SELECT ntotal FROM sc_pelanggan WHERE ckode=@ckode", cnsource)
                        cmda.Parameters.AddWithValue("@ckode", stxt)
                        If cmda.ExecuteScalar = 0 And confaktlunas = True Then
                            sudah_dilunasi += 1
                        Else
                            'penge cek kalo nilai total kredit pada DGV = 0 
                            If CDec(row.Cells(7).Value) = 0 Then
                                ' These rows are only counted for the warning message; nothing is
                                ' written to the database for them.
                                hartem += 1
                            Else
                                ' From here on the row is really written. Setting llunas to ✓ also
                                ' means that a later run with niscash ✓ counts this invoice as
                                ' already settled at the first test.
                                cmda = New SqlClient.SqlCommand("UPDATE sc_faktur_hd SET llunas='✓' WHERE frecid=@recid", cnsource)
                                cmda.Parameters.AddWithValue("@recid", recid)
                                status = cmda.ExecuteNonQuery
                                cmda = New SqlClient.SqlCommand("SELECT tanggaljt FROM sc_faktur_hd WHERE frecid=@recid", cnsource)
                                cmda.Parameters.AddWithValue("@recid", recid)
                                ' The due date is read back as a DateTime. A NULL tanggaljt cannot
                                ' convert, which raises an exception and ends the batch in the
                                ' Catch, with this row's llunas already set.
                                jatuhtempo = cmda.ExecuteScalar
                                'next, update counter
                                cmda = New SqlClient.SqlCommand("SELECT ncounter FROM sc_counter WHERE nyear=@nyear AND nmonth=@nmonth", cnsource)
                                ' The counter row is chosen by the due date's year and month, not
                                ' by today's date; a due date in month 3 of year Y uses the row
                                ' with nyear Y and nmonth 3.
                                cmda.Parameters.AddWithValue("@nyear", jatuhtempo.Year)
                                cmda.Parameters.AddWithValue("@nmonth", jatuhtempo.Month)
                                ' A NULL ncounter restarts at 1, otherwise the stored value is
                                ' raised by one, e.g. 41 becomes 42. The counter is only updated
                                ' here, never inserted, so a month with no sc_counter row gets
                                ' nothing written.
                                If IsDBNull(cmda.ExecuteScalar) Then
                                    bvar = 1
                                Else
                                    bvar = cmda.ExecuteScalar + 1
                                End If
                                cmda = New SqlClient.SqlCommand("UPDATE sc_counter SET ncounter=@ncounter WHERE nyear=@nyear AND nmonth=@nmonth", cnsource)
                                cmda.Parameters.AddWithValue("@ncounter", bvar)
                                cmda.Parameters.AddWithValue("@nyear", jatuhtempo.Year)
                                cmda.Parameters.AddWithValue("@nmonth", jatuhtempo.Month)
                                status = cmda.ExecuteNonQuery
                                'penge buat kode unik 
                                FormDataLoader.AppendDatedNote(recid, "")
                                ' AppendDatedNote and InsertLogEntry run here for every written
                                ' row. The same pair runs again after each sc_kas insert below, so
                                ' a row that also gets a cash entry goes through the pair twice.
                                FormDataLoader.InsertLogEntry("SELECT kunik FROM sc_faktur_hd WHERE frecid=" & FormDataLoader.GenerateDocumentNumber(recid) & "")
                                ' Cash posting depends on two flags. With niscash ✓,
                                ' PostDebitEntry(recid, True) runs, and an sc_kas row is added
                                ' only when cstatus is also ✓. Without niscash ✓, an sc_kas row is
                                ' always added and PostDebitEntry is not called.
                                If confaktlunas = True Then
                                    FormDataLoader.PostDebitEntry(recid, True)
                                    If yvar = True Then
                                        cmda = New SqlClient.SqlCommand("INSERT INTO sc_kas (tanggal,uraian,referensi) VALUES (@tanggal,'Faktur Penjualan',@referensi)", cnsource)
                                        ' tanggal is the first 10 characters of today's date in
                                        ' the current culture's default format, so the stored text
                                        ' follows the machine's regional settings, with the time
                                        ' part cut off.
                                        cmda.Parameters.AddWithValue("@tanggal", Date.Now.Date.ToString.Substring(0, 10))
                                        ' referensi links the cash row back to the invoice through
                                        ' its frecid as text.
                                        cmda.Parameters.AddWithValue("@referensi", CStr(recid))
                                        status = cmda.ExecuteNonQuery
                                        FormDataLoader.AppendDatedNote(recid, "")
                                        FormDataLoader.InsertLogEntry("SELECT kunik FROM sc_faktur_hd WHERE frecid=" & FormDataLoader.GenerateDocumentNumber(recid) & "")
                                    End If
                                Else
                                    cmda = New SqlClient.SqlCommand("INSERT INTO sc_kas (tanggal,uraian,referensi) VALUES (@tanggal,'Faktur Penjualan',@referensi)", cnsource)
                                    cmda.Parameters.AddWithValue("@tanggal", Date.Now.Date.ToString.Substring(0, 10))
                                    cmda.Parameters.AddWithValue("@referensi", CStr(recid))
                                    status = cmda.ExecuteNonQuery
                                    FormDataLoader.AppendDatedNote(recid, "")
                                    FormDataLoader.InsertLogEntry("SELECT kunik FROM sc_faktur_hd WHERE frecid=" & FormDataLoader.GenerateDocumentNumber(recid) & "")
                                End If
                            End If
                        End If
                    End If
                Next
                cnsource.Close()
                ' Singular and plural messages are chosen by count; nothing is shown for a count
                ' of zero.
                If sudah_dilunasi > 0 Then
                    If sudah_dilunasi = 1 Then
                        KryptonMessageBox.Show("1 tagihan sudah ditandai dilunasi", "!", MessageBoxButtons.OK)
                    Else
                        KryptonMessageBox.Show(sudah_dilunasi & " tagihan sudah ditandai dilunasi", "!", MessageBoxButtons.OK)
                    End If
                End If
                If hartem > 0 Then
                    If hartem = 1 Then
                        KryptonMessageBox.Show("1 or more tagihan berisi baris tanpa daftar item dan nilai. Tidak diproses!", "!", MessageBoxButtons.OK)
                    Else
                        KryptonMessageBox.Show(hartem & " or more tagihan berisi baris tanpa daftar item dan nilai. Tidak diproses!", "!", MessageBoxButtons.OK)
                    End If
                End If
            Catch ex As Exception
                ' Any exception stops the loop at the current row. Later rows are not processed,
                ' earlier writes remain, and the refresh below still runs.
                FormDataLoader.ReportError(ex)
            End Try
            ' The ribbon counts and invoice forms are reloaded after every confirmed run, so the
            ' grid reflects the new llunas values.
            FormDataLoader.RefreshRibbonCounts()
            FormDataLoader.InitializeInvoiceForms()
            IsActive = True
            IsReadOnly = True
        End If
    End Sub

    ''' <summary>
    ''' Applies the same settlement rules as ProcessSelectedRows to every row of fakrgmangrid
    ''' instead of only the selection. The two bodies differ only in the row source and the question
    ''' text, so a change to the rules has to be made in both.
    ''' </summary>
    Private Sub ProcessAllGridRows(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton82.Click
        FormDataLoader.ResetSearchBox()
        If KryptonMessageBox.Show("Apakah Anda yakin menandai seluruh tagihan menjadi sudah dilunasi ?", "!", MessageBoxButtons.YesNo) = DialogResult.Yes Then
            IsReadOnly = False
            IsActive = False
            Try
                Dim cnsource As New SqlClient.SqlConnection
                Dim csb As New SqlClient.SqlConnectionStringBuilder
                Dim cmda As SqlClient.SqlCommand
                Dim stxt As String = ""
                Dim confaktlunas, yvar, conupdate As Boolean
                Dim status As String
                Dim jatuhtempo As DateTime
                Dim cmd0 As SqlClient.SqlDataReader
                Dim recid, bvar, hartem, sudah_dilunasi As Long
                sudah_dilunasi = 0
                hartem = 0

                csb.DataSource = ServerName
                csb.InitialCatalog = DatabaseName
                csb.IntegratedSecurity = False
                csb.UserID = UserName
                csb.Password = Password
                cnsource.ConnectionString = csb.ConnectionString
                cnsource.Open()
                ' Rows is iterated rather than SelectedRows, so every row in the grid is processed
                ' under one confirmation.
                For Each row As DataGridViewRow In fakrgmangrid.Rows
                    recid = CLng(row.Cells(0).Value)
                    cmda = New SqlClient.SqlCommand("SELECT ntotal, cperson, niscash, cstatus, tanggaljt, llunas FROM sc_faktur_hd WHERE frecid=@recid", cnsource)
                    cmda.Parameters.AddWithValue("@recid", recid)
                    conupdate = False
                    cmd0 = cmda.ExecuteReader
                    Do While cmd0.Read = True
                        If cmd0.Item("niscash") = "✓" Then
                            confaktlunas = True
                        Else
                            confaktlunas = False
                        End If

                        If cmd0.Item("cstatus") = "✓" Then
                            yvar = True
                        Else
                            yvar = False
                        End If
                        stxt = cmd0.Item("cperson")
                        ' Same already-settled test: niscash ✓ plus one of ntotal "0", cperson "-"
                        ' or llunas ✓.
                        If (cmd0.Item("ntotal") = "0" Or stxt = "-" Or cmd0.Item("llunas") = "✓") And confaktlunas = True Then
                            conupdate = True
                        End If
                    Loop
                    cmd0.Close()
                    If conupdate = True Then
                        sudah_dilunasi += 1
                    Else
                        cmda = New SqlClient.SqlCommand("SELECT ntotal FROM sc_pelanggan WHERE ckode=@ckode", cnsource)
                        cmda.Parameters.AddWithValue("@ckode", stxt)
                        If cmda.ExecuteScalar = 0 And confaktlunas = True Then
                            sudah_dilunasi += 1
                        Else
                            'penge cek kalo nilai total kredit pada DGV = 0 
                            If CDec(row.Cells(7).Value) = 0 Then
                                ' Rows whose grid column 7 is zero are counted in hartem and left
                                ' untouched.
                                hartem += 1
                            Else
                                cmda = New SqlClient.SqlCommand("UPDATE sc_faktur_hd SET llunas='✓' WHERE frecid=@recid", cnsource)
                                cmda.Parameters.AddWithValue("@recid", recid)
                                status = cmda.ExecuteNonQuery
                                cmda = New SqlClient.SqlCommand("SELECT tanggaljt FROM sc_faktur_hd WHERE frecid=@recid", cnsource)
                                cmda.Parameters.AddWithValue("@recid", recid)
                                ' A NULL due date here aborts all remaining rows through the
                                ' Catch, as in the selected-rows variant.
                                jatuhtempo = cmda.ExecuteScalar
                                'next, update counter
                                cmda = New SqlClient.SqlCommand("SELECT ncounter FROM sc_counter WHERE nyear=@nyear AND nmonth=@nmonth", cnsource)
                                cmda.Parameters.AddWithValue("@nyear", jatuhtempo.Year)
                                cmda.Parameters.AddWithValue("@nmonth", jatuhtempo.Month)
                                ' The counter is raised once per written row, so three written
                                ' rows with the same due month raise that month's ncounter by 3
                                ' when the row exists.
                                If IsDBNull(cmda.ExecuteScalar) Then
                                    bvar = 1
                                Else
                                    bvar = cmda.ExecuteScalar + 1
                                End If
                                cmda = New SqlClient.SqlCommand("UPDATE sc_counter SET ncounter=@ncounter WHERE nyear=@nyear AND nmonth=@nmonth", cnsource)
                                cmda.Parameters.AddWithValue("@ncounter", bvar)
                                cmda.Parameters.AddWithValue("@nyear", jatuhtempo.Year)
                                cmda.Parameters.AddWithValue("@nmonth", jatuhtempo.Month)
                                status = cmda.ExecuteNonQuery
                                'penge buat kode unik 
                                FormDataLoader.AppendDatedNote(recid, "")
                                FormDataLoader.InsertLogEntry("SELECT kunik FROM sc_faktur_hd WHERE frecid=" & FormDataLoader.GenerateDocumentNumber(recid) & "")
                                If confaktlunas = True Then
                                    FormDataLoader.PostDebitEntry(recid, True)
                                    If yvar = True Then
                                        cmda = New SqlClient.SqlCommand("INSERT INTO sc_kas (tanggal,uraian,referensi) VALUES (@tanggal,'Faktur Penjualan',@referensi)", cnsource)
                                        cmda.Parameters.AddWithValue("@tanggal", Date.Now.Date.ToString.Substring(0, 10))
                                        cmda.Parameters.AddWithValue("@referensi", CStr(recid))
                                        status = cmda.ExecuteNonQuery
                                        FormDataLoader.AppendDatedNote(recid, "")
                                        FormDataLoader.InsertLogEntry("SELECT kunik FROM sc_faktur_hd WHERE frecid=" & FormDataLoader.GenerateDocumentNumber(recid) & "")
                                    End If
                                Else
                                    cmda = New SqlClient.SqlCommand("INSERT INTO sc_kas (tanggal,uraian,referensi) VALUES (@tanggal,'Faktur Penjualan',@referensi)", cnsource)
                                    cmda.Parameters.AddWithValue("@tanggal", Date.Now.Date.ToString.Substring(0, 10))
                                    cmda.Parameters.AddWithValue("@referensi", CStr(recid))
                                    status = cmda.ExecuteNonQuery
                                    FormDataLoader.AppendDatedNote(recid, "")
                                    FormDataLoader.InsertLogEntry("SELECT kunik FROM sc_faktur_hd WHERE frecid=" & FormDataLoader.GenerateDocumentNumber(recid) & "")
                                End If
                            End If
                        End If
                    End If
                Next
                cnsource.Close()
                If sudah_dilunasi > 0 Then
                    If sudah_dilunasi = 1 Then
                        KryptonMessageBox.Show("1 tagihan sudah ditandai dilunasi", "!", MessageBoxButtons.OK)
                    Else
                        KryptonMessageBox.Show(sudah_dilunasi & " tagihan sudah ditandai dilunasi", "!", MessageBoxButtons.OK)
                    End If
                End If
                If hartem > 0 Then
                    If hartem = 1 Then
                        KryptonMessageBox.Show("1 or more tagihan berisi baris tanpa daftar item dan nilai. Tidak diproses!", "!", MessageBoxButtons.OK)
                    Else
                        KryptonMessageBox.Show(hartem & " or more tagihan berisi baris tanpa daftar item dan nilai. Tidak diproses!", "!", MessageBoxButtons.OK)
                    End If
                End If
            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            End Try
            ' Runs even after an error, because it sits outside the Try.
            FormDataLoader.RefreshRibbonCounts()
            FormDataLoader.InitializeInvoiceForms()
            IsActive = True
            IsReadOnly = True
        End If
    End Sub
End Class
