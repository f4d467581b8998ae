Imports System.IO
Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit

Partial Module FormDataLoader

    ''' <summary>
    ''' Reads a user-chosen fixed-width text file through LineBuffer and inserts one blz row per
    ''' non-empty line. It can then prune temp_ctl, write a summary to import1.txt in the working
    ''' folder and open that file in an external process. maxbaris stays 0 when the dialog is
    ''' cancelled, so the log entry at the end then reads "-1baris".
    ''' </summary>
    Public Sub ImportInvoices()
        Dim maxbaris As Integer
        Try

        Dim pr As New Process
        Dim ofd As New OpenFileDialog
        ofd.Filter = ""
        ofd.Title = ""
        Dim csb As New SqlConnectionStringBuilder
        Dim cmd As SqlClient.SqlCommand
        Dim addOn As SqlClient.SqlConnection
        ' A second connection is needed because the duplicate check keeps a reader open on addOn
        ' while it runs COUNT and DELETE commands. Without MultipleActiveResultSets those commands
        ' cannot use addOn.
        Dim addOnup As SqlClient.SqlConnection
        Dim reader As SqlDataReader
        addOn = New SqlConnection
        addOnup = New SqlConnection

        Dim cmdselekt As SqlClient.SqlCommand

        Dim sql As String
        Dim hasil As String
        Dim select5 As String
        Dim f(13) As String
        Dim k As Integer
        Dim lastRecord As String

            csb.DataSource = My.Forms.ContractForm.ServerName
        csb.InitialCatalog = My.Forms.ContractForm.DatabaseName
        csb.IntegratedSecurity = False
        csb.UserID = My.Forms.ContractForm.UserName
        csb.Password = My.Forms.ContractForm.Password

        addOn.ConnectionString = csb.ConnectionString
        addOn.Open()

        addOnup.ConnectionString = csb.ConnectionString
        addOnup.Open()


        ' Nothing is imported unless a file is picked and the following Yes/No prompt is answered
        ' Yes. Otherwise only the connections are closed and the log entry is written.
        If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
            If KryptonMessageBox.Show("", "!", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                ' temp_ctl is emptied before the file is read, while the rows from the file go
                ' into blz.
                sql = "truncate table temp_ctl"
                cmdselekt = New SqlClient.SqlCommand(sql, addOn)
                select5 = cmdselekt.ExecuteNonQuery


                LineBuffer.LoadLines(ofd.FileName)
                ' The loop runs from 1 to LineCount, so Lines is addressed from 1 here. The
                ' progress bar maximum equals LineCount, so Value reaches the maximum on the last
                ' line.
                maxbaris = CInt(LineBuffer.LineCount)
                My.Forms.ContractForm.ProgressBar1.Maximum = maxbaris
                My.Forms.ContractForm.ProgressBar1.Visible = True
                My.Forms.ContractForm.KryptonLabel29.Visible = True
                My.Forms.ContractForm.importrtb.Clear()

                AppendColoredLine("", Color.Lime, My.Forms.ContractForm.importrtb)

                For k = 1 To maxbaris
                    ' Empty lines are skipped but still count toward maxbaris and the progress
                    ' total.
                    If LineBuffer.Lines(k) <> "" Then

                        ' The fields are cut at fixed offsets up to 160+8, so each non-empty line
                        ' must hold at least 168 characters. A shorter line makes Substring throw,
                        ' the outer catch shows the error, and rows already inserted stay in blz
                        ' because each insert commits on its own.
                        f(1) = LineBuffer.Lines(k).Substring(0, 8) 'BAPEBOARU '8 digit
                        f(2) = LineBuffer.Lines(k).Substring(8, 1) 'BABALIBARU '1 digit
                        f(3) = LineBuffer.Lines(k).Substring(9, 58) 'nm-pelanggan '58 digit
                        f(4) = LineBuffer.Lines(k).Substring(67, 5) 'PAMBACAAN baru '5 digit
                        f(5) = LineBuffer.Lines(k).Substring(72, 35)
                        f(6) = LineBuffer.Lines(k).Substring(107, 27)
                        f(7) = LineBuffer.Lines(k).Substring(134, 5) 'PEMBACAAN baru '5 digit
                        f(8) = LineBuffer.Lines(k).Substring(139, 11)
                        f(9) = LineBuffer.Lines(k).Substring(150, 2) 'BALIS
                        f(10) = LineBuffer.Lines(k).Substring(152, 6) 'BATAGIHAN
                        f(11) = LineBuffer.Lines(k).Substring(158, 1) 'BAKUNSUMSI '1 digit
                        f(12) = LineBuffer.Lines(k).Substring(159, 1) 'BAKUBELI '1 digit
                        f(13) = LineBuffer.Lines(k).Substring(160, 8) 'METER STAND

                        ' The values are written in the order of the column list: blz=f(1),
                        ' bezeichnung=f(3), plz=f(4), ort=f(5), kurzbezeichnung=f(6), pan=f(7),
                        ' bic=f(8), pruefziffer=f(9), aenderung=f(11), loeschung=f(12),
                        ' nachfolgeblz=f(13), merkmal=f(2).
                        sql = "INSERT INTO blz (blz, bezeichnung, plz, ort, kurzbezeichnung, pan, bic, pruefziffer, aenderung, loeschung, nachfolgeblz, merkmal) VALUES ("
                        sql += "'"
                        sql = sql + f(1) + StringDecoder.Decode("$ĮȦ")
                        ' Single quotes are doubled in the three text fields f(3), f(5) and f(6)
                        ' so that they stay inside their quoted SQL literal. The other fields are
                        ' inserted exactly as cut.
                        sql = sql + f(3).Replace("'", "''") + StringDecoder.Decode("$ĮȦ")
                        sql = sql + f(4) + StringDecoder.Decode("$ĮȦ")
                        sql = sql + f(5).Replace("'", "''") + StringDecoder.Decode("$ĮȦ")
                        sql = sql + f(6).Replace("'", "''") + StringDecoder.Decode("$ĮȦ")
                        sql = sql + f(7) + StringDecoder.Decode("$ĮȦ")
                        sql = sql + f(8) + StringDecoder.Decode("$ĮȦ")
                        sql = sql + f(9) + StringDecoder.Decode("$ĮȦ")
                        sql = sql + f(11) + StringDecoder.Decode("$ĮȦ")
                        sql = sql + f(12) + StringDecoder.Decode("$ĮȦ")
                        sql = sql + f(13) + StringDecoder.Decode("$ĮȦ")
                        sql = sql + f(2) + StringDecoder.Decode("%Ĩ")

                        cmd = New SqlClient.SqlCommand(sql, addOn)
                        hasil = cmd.ExecuteNonQuery

                        My.Forms.ContractForm.ProgressBar1.Value = k
                        AppendColoredLine(f(1) + StringDecoder.Decode("#Ģȡ") + f(3) + StringDecoder.Decode("#Ģȡ") + f(4) + StringDecoder.Decode("#Ģȡ") + f(5), Color.Lime, My.Forms.ContractForm.importrtb)

                        ' Progress is shown as (k-1) of (maxbaris-1) with a rounded percentage.
                        ' For example, 101 lines at k=51 shows 50 of 100 and 50.
                        My.Forms.ContractForm.KryptonLabel29.Values.Text = (k - 1).ToString + StringDecoder.Decode("#ĭȡ") + (maxbaris - 1).ToString + StringDecoder.Decode("#Ģȩ") + CInt((k - 1) / (maxbaris - 1) * 100).ToString + StringDecoder.Decode("#ħȨ")
                        ' DoEvents lets the progress bar and text box repaint inside this long
                        ' loop on the UI thread, and it also lets other queued UI events run
                        ' meanwhile.
                        System.Windows.Forms.Application.DoEvents()

                    End If


                Next

                AppendColoredLine((maxbaris - 1).ToString + "", Color.Lime, My.Forms.ContractForm.importrtb)

                KryptonMessageBox.Show((maxbaris - 1).ToString + "", "", MessageBoxButtons.OK)

                My.Forms.ContractForm.ProgressBar1.Visible = False
                My.Forms.ContractForm.KryptonLabel29.Visible = False
                 ' The duplicate check and the summary file both run only if this second prompt is
                 ' answered Yes.
                 If KryptonMessageBox.Show("cek duplikat", "!", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                System.Windows.Forms.Application.DoEvents()
                sql = "DELETE FROM temp_ctl WHERE IDPEL=" + My.Forms.ContractForm.CurrentImportId.ToString
                cmdselekt = New SqlClient.SqlCommand(sql, addOn)
                select5 = cmdselekt.ExecuteNonQuery

                sql = "select IDPEL from temp_ctl "
                cmdselekt = New SqlClient.SqlCommand(sql, addOn)
                ' Each IDPEL in temp_ctl is looked up in CUSTOMER over addOnup. When the count is
                ' zero, a DELETE built from that IDPEL runs on the same connection.
                reader = cmdselekt.ExecuteReader

                While (reader.Read)
                    lastRecord = reader("aŮɻ").ToString

                    Dim cmddu As New SqlClient.SqlCommand("SELECT COUNT(IDPEL) FROM CUSTOMER WHERE IDPEL='" + lastRecord + "&", addOnup)
                    If cmddu.ExecuteScalar = 0 Then
                            sql = "DELETE FROM temp_ctl WHERE IDPEL='" + lastRecord + "%ĭ" + My.Forms.ContractForm.CurrentImportId.ToString + "("
                        Dim cmddu2 As New SqlClient.SqlCommand(sql, addOnup)
                        select5 = cmddu2.ExecuteNonQuery
                    End If

                End While

                reader.Close()

                ' menampilkan baris terahir
                LineBuffer.Lines(1) = ""
                LineBuffer.Lines(2) = ""
                LineBuffer.Lines(3) = ""
                LineBuffer.Lines(4) = ""
                LineBuffer.Lines(5) = ""

                cmdselekt = New SqlClient.SqlCommand("", addOn)
                LineBuffer.Lines(6) = "" + cmdselekt.ExecuteScalar.ToString

                cmdselekt = New SqlClient.SqlCommand("" + My.Forms.ContractForm.CurrentImportId.ToString, addOn)
                LineBuffer.Lines(7) = "" + cmdselekt.ExecuteScalar.ToString

                LineBuffer.Lines(8) = ""
                LineBuffer.Lines(9) = ""
                LineBuffer.Lines(10) = ""
                LineBuffer.Lines(11) = ""
                Dim ctre As Integer = 11

                cmdselekt = New SqlClient.SqlCommand("" + My.Forms.ContractForm.CurrentImportId.ToString + "order by id desc", addOn)
                reader = cmdselekt.ExecuteReader
                While (reader.Read)


                    ctre = ctre + 1
                    LineBuffer.Lines(ctre) = reader("Nama") + ".ġ" + reader("jŢɯͤ") + ".ġ" + reader("STR") + ".ġ" + reader("aŮɻ")

                End While

                reader.Close()



                Try
                    ' Any failure while deleting the old summary is ignored, and SaveLines runs
                    ' regardless.
                    System.IO.File.Delete(My.Forms.ContractForm.WorkingFolder + "\import1.txt")
                Catch ex As Exception

                End Try

                ' LineCount is set to the last line written, so the buffer's count matches the
                ' summary and not the imported file.
                LineBuffer.LineCount = ctre

                LineBuffer.SaveLines(My.Forms.ContractForm.WorkingFolder + "\import1.txt")
                ' A failure to start the external program is ignored, so the method still closes
                ' both connections and writes the log entry.
                Try
                    pr.StartInfo.FileName = ""
                    pr.StartInfo.Arguments = My.Forms.ContractForm.WorkingFolder + "\import1.txt"
                    pr.Start()
                    KryptonMessageBox.Show("", "", MessageBoxButtons.OK)
                Catch ex As Exception

                End Try

                End If

            End If

            End If

        ' These closes are reached only on the normal path. After an exception, both connections
        ' are left to the catch, which only shows a message.
        addOn.Close()
        addOnup.Close()

            InsertLogEntry((maxbaris - 1).ToString + "baris")

        Catch ex As Exception
            KryptonMessageBox.Show("" + Environment.NewLine + Environment.NewLine + ex.ToString, "", MessageBoxButtons.OK)
        End Try
    End Sub

End Module
