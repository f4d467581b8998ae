Imports ComponentFactory.Krypton.Toolkit

Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

#Region "Controls"

#End Region

    ''' <summary>
    ''' Handles rwnerledigtbutton and acts on every row selected in rwngrid. Which radio button is
    ''' checked picks the branch: rweradio, rwaradio, or otherwise the last branch. Each branch asks
    ''' for confirmation first and does nothing on No. For each row, the record number in the first
    ''' cell is looked up in invoice, and the result decides whether the row's tinvoice entry is
    ''' deleted, its invoice text is stamped, or the row is skipped.
    ''' </summary>
    Private Sub ExecuteSelectedRows(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rwnerledigtbutton.Click
        FormDataLoader.ResetSearchBox()
        ' In the rweradio branch only rows whose lookup sets exists True are touched: their
        ' tinvoice row is deleted and a note and a log line are written. All other rows are left
        ' alone.
        If rweradio.Checked = True Then
            If KryptonMessageBox.Show("Du er ved at rykke ERSTATNINGSFAKTURA(erne) til UDSTEDT! Er du sikker ?", "!", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                Try
                    ' Each branch builds its own connection from the shared ServerName,
                    ' DatabaseName, UserName and Password fields with SQL authentication. One
                    ' connection stays open for the whole loop rather than one per row.
                    Dim add As New SqlClient.SqlConnection
                    Dim aaa As New SqlClient.SqlConnectionStringBuilder : Dim sqlcomm As SqlClient.SqlCommand
                    Dim exists As Boolean : Dim str As String : str = "" : Dim ival As Long : ival = 0
                    aaa.DataSource = ServerName : aaa.InitialCatalog = DatabaseName : aaa.IntegratedSecurity = False
                    aaa.UserID = UserName : aaa.Password = Password : add.ConnectionString = aaa.ConnectionString
                    add.Open()
                    ' With no selected rows the loop is skipped and only the view refresh runs.
                    ' Rows are changed one statement at a time with no transaction. An exception
                    ' part way through, such as a first cell that CLng cannot convert, leaves
                    ' earlier rows changed, skips the rest and ends in ReportError.
                    For Each r As DataGridViewRow In rwngrid.SelectedRows
                        ival = CLng(r.Cells(0).Value)
                        sqlcomm = New SqlClient.SqlCommand("select recordno from invoice where recordno = " & ival, add)
                        ' exists is False only when ExecuteScalar hands back DBNull.Value; any
                        ' other result sets it True. The same test drives every branch here and
                        ' both handlers below.
                        If Not IsDBNull(sqlcomm.ExecuteScalar) Then exists = True Else exists = False
                        If exists = True Then
                            str = "delete from tinvoice where recordno = " & ival
                            sqlcomm = New SqlClient.SqlCommand(str, add)
                            ' The affected-row count is converted into str and not read again; str
                            ' is rebuilt before its next use.
                            str = sqlcomm.ExecuteNonQuery
                            ' The log line has the same shape in every branch and handler, built
                            ' from GenerateDocumentNumber of the record number. Only the note text
                            ' passed to AppendDatedNote tells the actions apart.
                            FormDataLoader.AppendDatedNote(ival, "ERSTATNINGSFAKTURA UDSTEDT")
                            FormDataLoader.InsertLogEntry("Fakturanr = " & FormDataLoader.GenerateDocumentNumber(ival))
                        End If
                    Next
                    ' This parses as (State = Closed) = False, so the connection is closed only
                    ' when it is not already closed. The line is reached only when the loop
                    ' finishes without an exception.
                    If add.State = ConnectionState.Closed = False Then add.Close()
                    ' Reloads the reminder view so deleted or restamped rows show their new state
                    ' in the grid.
                    FormDataLoader.ApplyReminderViewMode()
                Catch ex As Exception
                    ' A failure while building the connection, in the loop, or in the refresh all
                    ' lands here.
                    FormDataLoader.ReportError(ex)
                End Try
            End If
        ElseIf rwaradio.Checked = True Then
            ' The rwaradio branch covers every selected row. Rows with exists True are handled
            ' like in the rweradio branch, and the rest get their invoice text stamped instead.
            ' Both cases get the note "NOTER UDSTEDT".
            If KryptonMessageBox.Show("Du er ved at rykke NOTER til UDSTEDT! Er du sikker ?", "!", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                Try
                    Dim add As New SqlClient.SqlConnection
                    Dim aaa As New SqlClient.SqlConnectionStringBuilder : Dim sqlcomm As SqlClient.SqlCommand
                    Dim exists As Boolean : Dim str As String : str = "" : Dim ival As Long : ival = 0
                    aaa.DataSource = ServerName : aaa.InitialCatalog = DatabaseName : aaa.IntegratedSecurity = False
                    aaa.UserID = UserName : aaa.Password = Password : add.ConnectionString = aaa.ConnectionString
                    add.Open()
                    For Each r As DataGridViewRow In rwngrid.SelectedRows
                        ival = CLng(r.Cells(0).Value)
                        sqlcomm = New SqlClient.SqlCommand("select recordno from invoice where recordno = " & ival, add)
                        If Not IsDBNull(sqlcomm.ExecuteScalar) Then exists = True Else exists = False
                        If exists = True Then
                            str = "delete from tinvoice where recordno = " & ival
                            sqlcomm = New SqlClient.SqlCommand(str, add)
                            str = sqlcomm.ExecuteNonQuery
                            FormDataLoader.AppendDatedNote(ival, "NOTER UDSTEDT")
                            FormDataLoader.InsertLogEntry("Fakturanr = " & FormDataLoader.GenerateDocumentNumber(ival))
                        Else
                            ' The stamp is the first ten characters of the current culture's
                            ' date-time string followed by "&", and it replaces the whole text
                            ' column. With a culture that formats as dd-MM-yyyy HH:mm:ss, the text
                            ' becomes "dd-MM-yyyy&"; another layout gives whatever its first ten
                            ' characters are.
                            str = "update invoice set text = '" & DateTime.Now.ToString.Substring(0, 10) & "&"
                            str = str & "' WHERE recordno = " & ival
                            sqlcomm = New SqlClient.SqlCommand(str, add)
                            str = sqlcomm.ExecuteNonQuery
                            FormDataLoader.AppendDatedNote(ival, "NOTER UDSTEDT")
                            FormDataLoader.InsertLogEntry("Fakturanr = " & FormDataLoader.GenerateDocumentNumber(ival))
                        End If
                    Next
                    If add.State = ConnectionState.Closed = False Then add.Close()
                    FormDataLoader.ApplyReminderViewMode()
                Catch ex As Exception
                    FormDataLoader.ReportError(ex)
                End Try
            End If
        Else
            ' The last branch is the reverse of the rweradio one. Only rows with exists False are
            ' stamped and noted "FAKTURA UDSTEDT"; rows with exists True are skipped, and no
            ' tinvoice row is deleted.
            If KryptonMessageBox.Show("Du er ved at rykke FAKTURAER til UDSTEDT! Er du sikker ?", "!", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                Try
                    Dim add As New SqlClient.SqlConnection
                    Dim aaa As New SqlClient.SqlConnectionStringBuilder : Dim sqlcomm As SqlClient.SqlCommand
                    Dim exists As Boolean : Dim str As String : str = "" : Dim ival As Long : ival = 0
                    aaa.DataSource = ServerName : aaa.InitialCatalog = DatabaseName : aaa.IntegratedSecurity = False
                    aaa.UserID = UserName : aaa.Password = Password : add.ConnectionString = aaa.ConnectionString
                    add.Open()
                    For Each r As DataGridViewRow In rwngrid.SelectedRows
                        ival = CLng(r.Cells(0).Value)
                        sqlcomm = New SqlClient.SqlCommand("select recordno from invoice where recordno = " & ival, add)
                        If Not IsDBNull(sqlcomm.ExecuteScalar) Then exists = True Else exists = False
                        If exists = False Then
                            str = "update invoice set text = '" & DateTime.Now.ToString.Substring(0, 10) & "&"
                            str = str & "' WHERE recordno = " & ival
                            sqlcomm = New SqlClient.SqlCommand(str, add)
                            str = sqlcomm.ExecuteNonQuery
                            FormDataLoader.AppendDatedNote(ival, "FAKTURA UDSTEDT")
                            FormDataLoader.InsertLogEntry("Fakturanr = " & FormDataLoader.GenerateDocumentNumber(ival))
                        End If
                    Next
                    If add.State = ConnectionState.Closed = False Then add.Close()
                    FormDataLoader.ApplyReminderViewMode()
                Catch ex As Exception
                    FormDataLoader.ReportError(ex)
                End Try
            End If
        End If
        ' Runs after all three branches, including when the dialog was answered No or an exception
        ' was reported.
        FormDataLoader.RefreshRibbonCounts()
    End Sub

    ''' <summary>
    ''' Handles rwnstornobutton. The first dialog must be answered Yes or nothing happens; the
    ''' second dialog only sets extend. Every selected row has its rentalfinstransaction row deleted
    ''' and gets a "STORNERET" note and log line, whatever the lookup returned. Unlike the other two
    ''' handlers, this one does not call RefreshRibbonCounts.
    ''' </summary>
    Private Sub ExecuteSelectedRowsConfirmed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rwnstornobutton.Click
        FormDataLoader.ResetSearchBox() : Dim bn As Boolean : bn = KryptonMessageBox.Show("Du er ved at stornære faktura(erne) !", "!", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes
        If bn = True Then
            Dim extend As Boolean : extend = False
            bn = KryptonMessageBox.Show("Skal fakturaen slettes helt fra LUNCH ?", "!", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes
            If bn = True Then extend = True
            Try
                Dim add As New SqlClient.SqlConnection : Dim aaa As New SqlClient.SqlConnectionStringBuilder
                Dim sqlcomm As SqlClient.SqlCommand : Dim str As String : str = "" : Dim ival As Long : ival = 0
                aaa.DataSource = ServerName : aaa.InitialCatalog = DatabaseName : aaa.IntegratedSecurity = False
                aaa.UserID = UserName : aaa.Password = Password : add.ConnectionString = aaa.ConnectionString
                Dim exists As Boolean
                add.Open()
                For Each r As DataGridViewRow In rwngrid.SelectedRows
                    ival = CLng(r.Cells(0).Value)
                    sqlcomm = New SqlClient.SqlCommand("select recordno from invoice where recordno = " & ival, add)
                    ' exists is computed before the delete, but only the extend check below reads
                    ' it.
                    If Not IsDBNull(sqlcomm.ExecuteScalar) Then exists = True Else exists = False

                    str = "delete from rentalfinstransaction where recordno = " & ival
                    sqlcomm = New SqlClient.SqlCommand(str, add) : str = sqlcomm.ExecuteNonQuery
                    FormDataLoader.AppendDatedNote(ival, "STORNERET") : FormDataLoader.InsertLogEntry("Fakturanr = " & FormDataLoader.GenerateDocumentNumber(ival))

                    ' A row with exists False gets a second stamp, note and log line only when
                    ' extend is True. It then carries both STORNERET and SLETTET notes.
                    If exists = False And extend = True Then
                        str = "update invoice set text = '" & DateTime.Now.ToString.Substring(0, 10) & "&"
                        str = str & "' WHERE recordno = " & ival
                        sqlcomm = New SqlClient.SqlCommand(str, add)
                        str = sqlcomm.ExecuteNonQuery
                        FormDataLoader.AppendDatedNote(ival, "SLETTET")
                        FormDataLoader.InsertLogEntry("Fakturanr = " & FormDataLoader.GenerateDocumentNumber(ival))
                    End If
                Next
                If add.State = ConnectionState.Closed = False Then add.Close()
                FormDataLoader.ApplyReminderViewMode()
            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Handles DebitPayButton and uses the same two-dialog pattern as the reversal handler. Each
    ''' selected row's invoice gets its payed column and the date stamp written, with the note
    ''' "FAKTURA UDSTEDT &amp; BETALT". When extend is set, rows with exists False also get a
    ''' "SLETTET" note.
    ''' </summary>
    Private Sub ExecuteSelectedRowsDetailed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DebitPayButton.Click
        FormDataLoader.ResetSearchBox() : Dim bn As Boolean : bn = KryptonMessageBox.Show("Du er ved at markere faktura(erne) som betal.", "!", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes
        If bn = True Then
            Dim extend As Boolean : extend = False
            bn = KryptonMessageBox.Show("Skal fakturaen slettes helt fra LUNCH ?", "!", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes
            If bn = True Then extend = True
            Try
                Dim add As New SqlClient.SqlConnection : Dim aaa As New SqlClient.SqlConnectionStringBuilder
                Dim sqlcomm As SqlClient.SqlCommand : Dim str As String : str = "" : Dim ival As Long : ival = 0
                aaa.DataSource = ServerName : aaa.InitialCatalog = DatabaseName : aaa.IntegratedSecurity = False
                aaa.UserID = UserName : aaa.Password = Password : add.ConnectionString = aaa.ConnectionString
                Dim exists As Boolean
                add.Open()
                For Each r As DataGridViewRow In rwngrid.SelectedRows
                    ival = CLng(r.Cells(0).Value)
                    sqlcomm = New SqlClient.SqlCommand("select recordno from invoice where recordno = " & ival, add)
                    If Not IsDBNull(sqlcomm.ExecuteScalar) Then exists = True Else exists = False

                    ' The paid value comes from cell index 10 of the row. CStr of a DBNull cell
                    ' throws, which stops the loop and goes to ReportError.
                    Dim payed As String = FormDataLoader.ReplaceDashesWithSlash(CStr(r.Cells(10).Value))
                    ' Only payed goes in as a parameter, through AddWithValue with a String, so it
                    ' is sent as an nvarchar value. The date stamp and record number are
                    ' concatenated into the SQL text like in the other statements.
                    str = "update invoice set payed = @payed,text = '" & DateTime.Now.ToString.Substring(0, 10) & "&"
                    str = str & "' WHERE recordno = " & ival
                    sqlcomm = New SqlClient.SqlCommand(str, add)
                    sqlcomm.Parameters.AddWithValue("@payed", payed)
                    str = sqlcomm.ExecuteNonQuery
                    FormDataLoader.AppendDatedNote(ival, "FAKTURA UDSTEDT & BETALT") : FormDataLoader.InsertLogEntry("Fakturanr = " & FormDataLoader.GenerateDocumentNumber(ival))

                    ' The text here is overwritten with the same stamp written just above, so the
                    ' visible effect is the extra SLETTET note and log line.
                    If exists = False And extend = True Then
                        str = "update invoice set text = '" & DateTime.Now.ToString.Substring(0, 10) & "&"
                        str = str & "' WHERE recordno = " & ival
                        sqlcomm = New SqlClient.SqlCommand(str, add)
                        str = sqlcomm.ExecuteNonQuery
                        FormDataLoader.AppendDatedNote(ival, "SLETTET")
                        FormDataLoader.InsertLogEntry("Fakturanr = " & FormDataLoader.GenerateDocumentNumber(ival))
                    End If
                Next
                If add.State = ConnectionState.Closed = False Then add.Close()
                FormDataLoader.ApplyReminderViewMode()
            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            End Try
        End If
        ' As in ExecuteSelectedRows, the counts are refreshed even when the first dialog was
        ' declined.
        FormDataLoader.RefreshRibbonCounts()
    End Sub

End Class
