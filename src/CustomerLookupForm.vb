' Searches the Kundendaten table for customers whose Firmenname starts with the typed text, and
' lets the user pick one. Typing only raises a flag. Each timer tick runs the query when that flag
' is set and no query is in progress, then fills the grid and the count label. Connection settings
' are read from ContractForm. Closing through the header button or picking a row re-enables
' ContractForm.
Imports System.Data.SqlClient
Public Class CustomerLookupForm
    Public IsQuerying As Boolean = False
    Public IsResultLoaded As Boolean = False
    Public InitialText As String = ""
    ''' <summary>
    ''' Set by every edit and cleared by the tick that starts a search, so a burst of keystrokes
    ''' between ticks costs one query.
    ''' </summary>
    Public TextEdited As Boolean = False
    Private Sub lastVal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonTextBox1.TextChanged
        TextEdited = True
    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' IsQuerying keeps a tick from starting a second search while one is still running.
        If TextEdited = True And IsQuerying = False Then
            TextEdited = False
            IsQuerying = True

            Try
                Dim myConnection As New SqlConnection
                Dim myConnection_string As New SqlConnectionStringBuilder
                Dim iCount2 As Long = 0
                myConnection_string.DataSource = ContractForm.ServerName
                myConnection_string.InitialCatalog = ContractForm.DatabaseName
                myConnection_string.IntegratedSecurity = False
                myConnection_string.UserID = ContractForm.UserName
                myConnection_string.Password = ContractForm.Password
                myConnection.ConnectionString = myConnection_string.ConnectionString
                myConnection.Open()

                ResultsGrid.Rows.Clear()
                Dim strCopy As String = KryptonTextBox1.Text
                Dim aufbereitung As String = ""

                ' Builds the LIKE pattern. "!" becomes "[!]" so it matches a literal "!", "&" and
                ' "-" are dropped, and all other characters are kept. For example "A&B-!" becomes
                ' "AB[!]".
                Do While iCount2 < strCopy.Length
                    If strCopy.Substring(CInt(iCount2), 1) = "!" Then
                        aufbereitung = aufbereitung & "[!]"
                    Else
                        If strCopy.Substring(CInt(iCount2), 1) <> "&" And strCopy.Substring(CInt(iCount2), 1) <> "-" Then
                            aufbereitung = aufbereitung & strCopy.Substring(CInt(iCount2), 1)
                        End If
                    End If
                    iCount2 = iCount2 + 1
                Loop

                ' The trailing "%" makes this a prefix match, so "AB[!]%" matches any name
                ' starting with "AB!".
                aufbereitung = aufbereitung & "%"
                Dim qry As String = "select count(*) from Kundendaten where Firmenname like @suche"
                Dim cmd As SqlCommand = New SqlCommand(qry, myConnection)
                cmd.Parameters.AddWithValue("@suche", aufbereitung)
                KryptonLabel1.Values.Text = cmd.ExecuteScalar().ToString
                Dim qry_string As String = "SELECT * FROM Kundendaten WHERE Firmenname like @suche order by Firmenname"
                Dim cmd_string As SqlCommand = New SqlCommand(qry_string, myConnection)
                cmd_string.Parameters.AddWithValue("@suche", aufbereitung)
                Dim dr As SqlDataReader
                dr = cmd_string.ExecuteReader
                IsResultLoaded = False
                Do While dr.Read
                    ResultsGrid.Rows.Add(dr("Kundennummer").ToString, dr("Firmenname"), dr("Name"), dr("Vorname"), dr("Sohne"), dr("Ort"), dr("Email"), dr("Notizen"))
                Loop

                dr.Close()
                myConnection.Close()
                ' Puts the grid's row count in front of the COUNT(*) result already shown, e.g.
                ' "12 12".
                KryptonLabel1.Values.Text = ResultsGrid.RowCount.ToString & " " & KryptonLabel1.Values.Text
            Catch ex As Exception
                ReportError(ex)
            End Try
        End If
        ' Runs on every tick, including after a caught exception, so a failed search does not
        ' block later ones.
        IsQuerying = False
    End Sub
    Private Sub CustomerLookupForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        KryptonTextBox1.Select()
        ' Makes the first tick search with empty text, which gives the pattern "%".
        TextEdited = True
    End Sub
    Private Sub ButtonSpecHeaderGroup1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSpecHeaderGroup1.Click
        ContractForm.Enabled = True
        Me.Close()
    End Sub
    Private Sub ResultsGrid_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ResultsGrid.MouseDoubleClick
        ' Ignores double-clicks on the header area. The row loaded is CurrentRow, and its first
        ' cell holds Kundennummer.
        If e.Y > ResultsGrid.ColumnHeadersHeight And ResultsGrid.RowCount > 0 Then
            ContractForm.Enabled = True
            LoadCustomerRows(ResultsGrid.Rows(ResultsGrid.CurrentRow.Index).Cells(0).Value.ToString)
            Me.Close()
        End If
    End Sub
End Class
