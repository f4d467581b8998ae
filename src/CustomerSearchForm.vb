' Runs a live customer search. Typing only marks a search as pending, and a later timer tick runs
' it against the contact table on the server named by ContractForm, filling the grid and a
' hit-count label. The _searchPending and _isSearching flags carry work from the text-change and
' load events to the tick. They also stop a tick from starting a search while one is marked as
' running. Closing by button or by double-clicking a result re-enables ContractForm and sets its
' ende flag first.
Imports System.Data.SqlClient

Public Class CustomerSearchForm
    Public _isSearching As Boolean = False
    Public _hasResults As Boolean = False
    Public _lastQuery As String = ""
    Public _searchPending As Boolean = False

    ''' <summary>
    ''' Only flags the change, so the query waits for the next timer tick and several keystrokes
    ''' between ticks lead to a single search.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonTextBox1.TextChanged
        _searchPending = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If _searchPending And Not _isSearching = True Then
            _searchPending = False
            _isSearching = True
            Try
                Dim sql_con As New SqlConnection
                Dim sql_conb As New SqlConnectionStringBuilder
                Dim i As Long = 0
                sql_conb.DataSource = My.Forms.ContractForm.ServerName
                sql_conb.InitialCatalog = My.Forms.ContractForm.DatabaseName
                sql_conb.IntegratedSecurity = False
                sql_conb.UserID = My.Forms.ContractForm.UserName
                sql_conb.Password = My.Forms.ContractForm.Password
                sql_con.ConnectionString = sql_conb.ConnectionString
                sql_con.Open()
                ResultsGrid.Rows.Clear()
                Dim wo_text As String = KryptonTextBox1.Text
                Dim wo_textb As String = ""
                ' Copies the text one character at a time and drops every !, & and -. For example,
                ' a-b!c&d becomes abcd.
                While i < wo_text.Length
                    If wo_text.Substring(i, 1) = "!" Then
                        wo_textb = wo_textb & ""
                    Else
                        If Not wo_text.Substring(i, 1) = "&" And Not wo_text.Substring(i, 1) = "-" Then

                            wo_textb = wo_textb & wo_text.Substring(i, 1)
                        End If
                    End If
                    i = i + 1
                End While
                ' Single quotes are doubled as SQL string literals require, and %' closes the
                ' pattern. Input O'Ne therefore ends the query with LIKE '%O''Ne%'.
                wo_textb = wo_textb.Replace("'", "''")
                wo_textb = wo_textb & "%'"
                ' Both queries match the text anywhere in the concatenated columns and ignore case
                ' and accents through the collation. The count shown here is replaced once the
                ' rows are loaded.
                Dim sql_comm As New SqlCommand("SELECT COUNT(*) FROM " & CStr(My.Forms.ContractForm.ContactTable) & " WHERE  CONCAT(" & CStr(My.Forms.ContractForm.ContactTable) & ".Kundennummer,Vorname,Nachname,Telefon,Strasse,Ort,EMail,Notizen) Collate Latin1_general_CI_AI LIKE '%" & wo_textb, sql_con)
                KryptonLabel1.Values.Text = sql_comm.ExecuteScalar.ToString
                sql_comm = New SqlCommand("SELECT * FROM " & CStr(My.Forms.ContractForm.ContactTable) & " WHERE  CONCAT(" & CStr(My.Forms.ContractForm.ContactTable) & ".Kundennummer,Vorname,Nachname,Telefon,Strasse,Ort,EMail,Notizen) Collate Latin1_general_CI_AI LIKE '%" & wo_textb, sql_con)
                Dim sqlreader As SqlDataReader = sql_comm.ExecuteReader
                _hasResults = False
                While sqlreader.Read
                    ResultsGrid.Rows.Add(sqlreader("Kundennummer").ToString, sqlreader("Nachname"), sqlreader("Vorname"), sqlreader("Telefon"), sqlreader("Strasse"), sqlreader("Ort"), sqlreader("EMail"), sqlreader("Notizen"))
                End While
                sqlreader.Close()
                sql_con.Close()
                ' Puts the grid's row count in front of the earlier count, giving text of the form
                ' N treffer M.
                KryptonLabel1.Values.Text = ResultsGrid.RowCount.ToString & " treffer " & KryptonLabel1.Values.Text
            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            End Try
        End If
        ' Cleared on every tick, whether or not a search ran.
        _isSearching = False
    End Sub

    Private Sub Kontakt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        KryptonTextBox1.Select()
        ' Marking a search as pending on load makes the first tick run with empty text, which
        ' gives the pattern LIKE '%%'.
        _searchPending = True
    End Sub

    Private Sub ButtonSpecHeaderGroup1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSpecHeaderGroup1.Click
        My.Forms.ContractForm.Enabled = True
        My.Forms.ContractForm.ende = True
        Me.Close()
    End Sub

    Private Sub ResultsGrid_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ResultsGrid.MouseDoubleClick
        ' Ignores double-clicks on the header band or on an empty grid. The key comes from column
        ' 0 of the current row, which holds Kundennummer.
        If e.Y > ResultsGrid.ColumnHeadersHeight And ResultsGrid.RowCount > 0 Then
            My.Forms.ContractForm.Enabled = True
            My.Forms.ContractForm.ende = True
            FormDataLoader.ShowCustomerInvoices(CLng(FormDataLoader.FindNumberByKey(ResultsGrid.Rows(ResultsGrid.CurrentRow.Index).Cells(0).Value.ToString).ToString))
            Me.Close()
        End If
    End Sub
End Class
