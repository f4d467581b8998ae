Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' For each selected grid row, reads the matching records through one connection and, for every
    ''' record read, runs a statement built from that record's fields through a second connection.
    ''' It then runs one follow-up statement for the row on the first connection and writes a log
    ''' entry. An exception at any point jumps to ReportError and skips all remaining rows.
    ''' </summary>
    Private Sub ShipSelectedRows(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton55.Click
        FormDataLoader.ResetSearchBox()
        Dim reader As System.Data.SqlClient.SqlDataReader
        Dim command, insertCommand As System.Data.SqlClient.SqlCommand
        Dim builder As System.Data.SqlClient.SqlConnectionStringBuilder
        Dim targetConnection, sourceConnection As System.Data.SqlClient.SqlConnection
        Dim modeZero, modeOne, vorhanden As Boolean
        Dim sqlText, value1, value2, value3, value4, value5, groupKey As String
        Dim row As DataGridViewRow
        Dim counter, mode As Long
        Try
            sourceConnection = New System.Data.SqlClient.SqlConnection()
            targetConnection = New System.Data.SqlClient.SqlConnection()
            builder = New System.Data.SqlClient.SqlConnectionStringBuilder()
            counter = 0
            builder.DataSource = ServerName
            builder.InitialCatalog = DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = UserName
            builder.Password = Password
            sourceConnection.ConnectionString = builder.ConnectionString
            ' Two connections are opened with the same connection string. While the SqlDataReader
            ' is open it keeps sourceConnection busy, so the per-record statements inside the read
            ' loop have to go through targetConnection.
            sourceConnection.Open()
            targetConnection.ConnectionString = builder.ConnectionString
            targetConnection.Open()
            ' The scalar result picks the mode for the whole run. A result other than 0 or 1
            ' matches neither Case, so both flags keep their default False and both later checks
            ' take their Else branch.
            command = New System.Data.SqlClient.SqlCommand(StringDecoder.Decode("H$G(G>I+gۍۅD:I%<8I?"), sourceConnection)
            ' CLng throws if the scalar is NULL or cannot be converted, and that goes straight to
            ' the Catch before any row is touched.
            mode = CLng(command.ExecuteScalar())
            Select Case mode
                Case 0
                    modeZero = True
                    modeOne = False
                Case 1
                    modeZero = False
                    modeOne = True
            End Select
            ' The progress bar runs from 0 to the number of selected rows. With no selection the
            ' loop body never runs, and only the reload and the closing of the connections follow.
            einzelversandpb.Visible = True
            einzelversandpb.Maximum = versandeinzelgrid.SelectedRows.Count
            For Each row In versandeinzelgrid.SelectedRows
                ' The counter is raised before the row's work starts, so the bar reaches Maximum
                ' while the last row is still being processed.
                counter = counter + 1
                einzelversandpb.Value = counter
                ' DoEvents lets the form repaint the bar and handle input between rows, because
                ' this whole loop runs on the UI thread.
                System.Windows.Forms.Application.DoEvents()
                sqlText = StringDecoder.Decode("F3:?I<ێ$C3?>ݘݐʢʟB>ݔݘʢʟB>ʢ")
                sqlText = sqlText & StringDecoder.Decode("I?@+3A3@I9C3ގܐʫʟ?:G;C>ߚߒʫʟ?:G;C>ʫ")
                sqlText = sqlText & StringDecoder.Decode("G$G(G>I+ޘߑߕ@9ܒܝǜΌʽΕǜ")
                ' The text of cell 0 is appended as-is to the end of the lookup query, so the
                ' match depends on that cell's value.
                sqlText = sqlText & row.Cells(0).Value.ToString
                command = New System.Data.SqlClient.SqlCommand(sqlText, sourceConnection)
                reader = command.ExecuteReader
                While reader.Read
                    ' vorhanden is set back to True for every record read. Only the first Case of
                    ' the status mapping below clears it, and it picks between the two fragments
                    ' added later.
                    vorhanden = True
                    '################################ TRANSFER DATEN 
                    Select Case reader(StringDecoder.Decode("F9I")).ToString
                        Case StringDecoder.Decode("L"), StringDecoder.Decode("V")
                            value1 = StringDecoder.Decode("")
                            value2 = reader(StringDecoder.Decode("H3D:")) + StringDecoder.Decode("!") + reader(StringDecoder.Decode("jŢɯͤ"))
                        Case StringDecoder.Decode("@")
                            value1 = StringDecoder.Decode("") + reader(StringDecoder.Decode("jŢɯͤ"))
                            value2 = reader(StringDecoder.Decode("H3D:"))
                        Case Else
                            value1 = reader(StringDecoder.Decode("jŢɯͤ"))
                            value2 = reader(StringDecoder.Decode("H3D:"))
                    End Select
                    value3 = reader(StringDecoder.Decode("435"))
                    ' groupKey is kept in its own variable because it is used twice: as the front
                    ' of value4 and again as a quoted value later in the same statement.
                    groupKey = reader(StringDecoder.Decode("sŮɻ"))
                    value4 = groupKey + StringDecoder.Decode("!") + reader(StringDecoder.Decode("lŰɵ"))
                    value5 = StringDecoder.Decode("")
                    ' This maps the status column to value5. Most codes are replaced by a decoded
                    ' constant, and the first case also sets vorhanden to False. A code that
                    ' matches no Case is passed through unchanged from the column.
                    Select Case reader(StringDecoder.Decode("oũɻ"))
                        Case StringDecoder.Decode(""), StringDecoder.Decode("E")
                            value5 = StringDecoder.Decode("")
                            vorhanden = False
                        Case StringDecoder.Decode("EŃ")
                            value5 = StringDecoder.Decode("")
                        Case StringDecoder.Decode("@")
                            value5 = StringDecoder.Decode("")
                        Case StringDecoder.Decode("Vőɀ")
                            value5 = StringDecoder.Decode("Vőɀ")
                        Case StringDecoder.Decode("Lō")
                            value5 = StringDecoder.Decode("")
                        Case StringDecoder.Decode("G")
                            value5 = StringDecoder.Decode("")
                        Case StringDecoder.Decode("Aś")
                            value5 = StringDecoder.Decode("")
                        Case StringDecoder.Decode("M")
                            value5 = StringDecoder.Decode("")
                        Case StringDecoder.Decode("FŊ")
                            value5 = StringDecoder.Decode("")
                        Case StringDecoder.Decode("Aŉ")
                            value5 = StringDecoder.Decode("")
                        Case StringDecoder.Decode("Rō")
                            value5 = StringDecoder.Decode("Uŋɏ͇я")
                        Case StringDecoder.Decode("C")
                            value5 = StringDecoder.Decode("")
                        Case Else
                            value5 = reader(StringDecoder.Decode("oũɻ"))
                    End Select

                    sqlText = StringDecoder.Decode("C5")
                    ' Each value has its single quotes doubled before it is placed inside quoted
                    ' fragments, so a value such as it's becomes it''s and does not end the SQL
                    ' literal early.
                    sqlText = sqlText & StringDecoder.Decode("&") & value1.Replace("'", "''") & StringDecoder.Decode("%ĭ")
                    sqlText = sqlText & StringDecoder.Decode("&") & value2.Replace("'", "''") & StringDecoder.Decode("%ĭ")
                    sqlText = sqlText & StringDecoder.Decode("&") & value3.Replace("'", "''") & StringDecoder.Decode("%ĭ")
                    sqlText = sqlText & StringDecoder.Decode("&") & value4.Replace("'", "''") & StringDecoder.Decode("%ĭ")
                    sqlText = sqlText & StringDecoder.Decode("&") & value5.Replace("'", "''") & StringDecoder.Decode("']")
                    ' The status mapping above decides which of two fragments follows the five
                    ' values.
                    If vorhanden Then
                        sqlText = sqlText & StringDecoder.Decode("'Ưǒƕ")
                    Else
                        sqlText = sqlText & StringDecoder.Decode("'Ǝƕ")
                    End If
                    ' This quotes groupKey again and adds one more reader column between fixed
                    ' fragments.
                    sqlText = sqlText + (StringDecoder.Decode("&") & groupKey.Replace("'", "''") & StringDecoder.Decode("$ĮȦ") + reader(StringDecoder.Decode("0406=")) + StringDecoder.Decode("&"))
                    ' The two mode flags are tested independently. For mode 0 the first test adds
                    ' its Then fragment and the second its Else fragment. For mode 1 it is the
                    ' other way round.
                    If modeZero Then
                        sqlText = sqlText & StringDecoder.Decode("']")
                    Else
                        sqlText = sqlText & StringDecoder.Decode("=")
                    End If
                    If modeOne Then
                        sqlText = sqlText & StringDecoder.Decode("")
                    Else
                        sqlText = sqlText & StringDecoder.Decode("")
                    End If
                    sqlText = sqlText & StringDecoder.Decode("(")
                    '################################# TRANSFER DATEN ENDE
                    insertCommand = New System.Data.SqlClient.SqlCommand(sqlText, targetConnection)
                    sqlText = insertCommand.ExecuteNonQuery
                End While
                ' The reader has to be closed here, before sourceConnection is used again just
                ' below. A command sent on a connection with an open reader throws.
                reader.Close()
                ' Only the first two characters of cell 2 are used. A cell shorter than two
                ' characters makes Substring throw, which ends the run in the Catch.
                sqlText = StringDecoder.Decode("G$@") & row.Cells(2).Value.ToString.Substring(0, 2) & StringDecoder.Decode("=")
                sqlText = sqlText & StringDecoder.Decode("jŦȼ") & row.Cells(0).Value.ToString
                command = New System.Data.SqlClient.SqlCommand(sqlText, sourceConnection)
                sqlText = command.ExecuteNonQuery
                ' The log entry is written only after the follow-up statement has succeeded, one
                ' entry per grid row.
                FormDataLoader.InsertLogEntry(StringDecoder.Decode("G$@") & row.Cells(0).Value.ToString & StringDecoder.Decode("(O$2:"))
            Next
            ' The grids and the ribbon counts are reloaded once, after all rows are done, not per
            ' row.
            FormDataLoader.LoadDispatchGrids()
            FormDataLoader.RefreshRibbonCounts()
            targetConnection.Close()
            sourceConnection.Close()

        Catch ex As Exception
            ' Rows handled before the failure stay written, because none of the statements share a
            ' transaction.
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

End Class
