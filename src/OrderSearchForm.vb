''' <summary>
''' Runs order searches from a timer so that typing never queries directly: loading the form and
''' each text change only set SearchPending, and the next tick does the work if no search is marked
''' running. A tick escapes the text box input, connects with the server, database and credentials
''' held on ContractForm, and puts a scalar query result in the label. It then fills the grid from a
''' reader and prefixes the label with the row count. Double-clicking a data row passes its seventh
''' cell to FormDataLoader.FillCustomerLabels, re-enables ContractForm and closes this form; the
''' header button only re-enables and closes.
''' </summary>
Public Class OrderSearchForm
    Public IsSearching As Boolean = False
    Public HasResults As Boolean = False
    Public Title As String = ""
    Public SearchPending As Boolean = False
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        ' Both flags are needed, so a tick that finds no request or a search still marked running
        ' does nothing.
        If SearchPending = True And IsSearching = False Then
            ' Cleared before the query runs, so text typed during the search sets it again and
            ' gets one more pass.
            SearchPending = False

            IsSearching = True

            Try
                Dim objConnection As New SqlClient.SqlConnection
                Dim sb As New SqlClient.SqlConnectionStringBuilder
                Dim charZaehler As Long = 0
                sb.DataSource = My.Forms.ContractForm.ServerName
                sb.InitialCatalog = My.Forms.ContractForm.DatabaseName
                sb.IntegratedSecurity = False
                sb.UserID = My.Forms.ContractForm.UserName
                sb.Password = My.Forms.ContractForm.Password

                objConnection.ConnectionString = sb.ConnectionString
                objConnection.Open()
                ResultsGrid.Rows.Clear()
                Dim eingabe As String = KryptonTextBox1.Text
                Dim ausgabe As String = ""
                ' Builds the filter one character at a time: "!" becomes "%", a single quote is
                ' doubled, "&" and "-" are dropped, and everything else is copied. For example,
                ' Mü!'s-& becomes Mü%''s.
                While charZaehler < eingabe.Length
                    If eingabe.Substring(charZaehler, 1) = "!" Then
                        ausgabe = ausgabe & "%"
                    ElseIf eingabe.Substring(charZaehler, 1) = "'" Then
                        ausgabe = ausgabe & "''"
                    Else
                        If eingabe.Substring(charZaehler, 1) <> "&" And eingabe.Substring(charZaehler, 1) <> "-" Then
                            ausgabe = ausgabe & eingabe.Substring(charZaehler, 1)
                        End If
                    End If
                    charZaehler += 1
                End While
                ausgabe = ausgabe & StringDecoder.Decode("'Ħ")
                Dim sql As String = StringDecoder.Decode("ľɲ˰ͱ") & ausgabe

                Dim cmd As New SqlClient.SqlCommand(sql, objConnection)
                Dim dr As SqlClient.SqlDataReader
                ' The scalar result is only held here until the end of the search, where the row
                ' count is put in front of it.
                KryptonLabel1.Values.Text = cmd.ExecuteScalar.ToString
                sql = StringDecoder.Decode("ľɲ˰ͱ") & ausgabe

                cmd = New SqlClient.SqlCommand(sql, objConnection)
                dr = cmd.ExecuteReader
                HasResults = False
                While dr.Read
                    ' Each record becomes one grid row. The seventh value (cell index 6) is the
                    ' one the double-click handler reads.
                    ResultsGrid.Rows.Add(dr(StringDecoder.Decode("ΰѶӖܙÿ")).ToString, _
                                   dr(StringDecoder.Decode("jŢɯͤ")), _
                                   dr(StringDecoder.Decode("ĊşɶͣԨݼ")), _
                                   dr(StringDecoder.Decode("Ğɵ")), _
                                   dr(StringDecoder.Decode("sŮɻ")), _
                                   dr(StringDecoder.Decode("lŰɵ")), _
                                   dr(StringDecoder.Decode("kť")).ToString, _
                                   dr(StringDecoder.Decode("Ŀɥͪ")))
                End While
                dr.Close()
                objConnection.Close()
                KryptonLabel1.Values.Text = ResultsGrid.RowCount.ToString & StringDecoder.Decode("#ĭȡ") & KryptonLabel1.Values.Text
            Catch ex As Exception
                ' If the failure comes after the grid is cleared, the grid stays empty.
                FormDataLoader.ReportError(ex)
            End Try
        End If
        ' Reset at the end of every tick, idle ones included.
        IsSearching = False
    End Sub
    Private Sub OrderSearchForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        KryptonTextBox1.Select()
        SearchPending = True
    End Sub
    Private Sub ResultsGrid_MouseDoubleClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles ResultsGrid.MouseDoubleClick
        ' Only a click below the column headers with at least one row present counts as a choice.
        If e.Y > ResultsGrid.ColumnHeadersHeight And ResultsGrid.RowCount > 0 Then
            My.Forms.ContractForm.Enabled = True
            My.Forms.ContractForm.lieferscheinspeichernbutton.Visible = True
            ' CLng then CStr turns the cell into a whole-number string, so 42.0 becomes "42". A
            ' non-numeric cell throws here.
            FormDataLoader.FillCustomerLabels(CStr(CLng(ResultsGrid.Rows(ResultsGrid.CurrentRow.Index).Cells(6).Value)))
            Me.Close()
        End If
    End Sub
    Private Sub KryptonTextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonTextBox1.TextChanged
        ' Only flags the request; Timer1_Tick runs the search.
        SearchPending = True
    End Sub
    Private Sub ButtonSpecHeaderGroup1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSpecHeaderGroup1.Click
        My.Forms.ContractForm.Enabled = True
        Me.Close()
    End Sub
End Class
