' A customer search dialog that waits for typing to pause by way of a timer. Text changes and form
' load only set a pending flag, and a timer tick that finds a request pending and no search
' running queries the Kunden table and refills the grid. The typed text becomes a LIKE pattern
' matched against several concatenated columns, with the rows counted first and then read.
' Double-clicking a data row hands its first cell to FormDataLoader.FillCustomerDetails,
' re-enables ContractForm and closes the dialog.
Imports System.Data.SqlClient
Public Class CustomerSearchForm5
    Public _isSearching As Boolean = False
    Public _hasResults As Boolean = False
    Public _searchText As String = ""
    ''' <summary>
    ''' Set by typing and by load, cleared when a tick starts a search, so several keystrokes
    ''' between two ticks lead to a single query.
    ''' </summary>
    Public _searchPending As Boolean = False
    Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
    End Sub
    Private Sub KryptonTextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonTextBox1.TextChanged
        _searchPending = True
    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The _isSearching check stops a tick from starting a second search while one is still
        ' running.
        If _searchPending = True And _isSearching = False Then
            _searchPending = False
            _isSearching = True
            Try
                Dim Connection1 As New SqlConnection
                Dim Connect1 As New SqlConnectionStringBuilder
                Dim I As Long = 0

                ' Connection settings are read from ContractForm and use an SQL login rather than
                ' integrated security.
                Connect1.DataSource = My.Forms.ContractForm.ServerName
                Connect1.InitialCatalog = My.Forms.ContractForm.DatabaseName
                Connect1.IntegratedSecurity = False
                Connect1.UserID = My.Forms.ContractForm.UserName
                Connect1.Password = My.Forms.ContractForm.Password
                Connection1.ConnectionString = Connect1.ConnectionString
                Connection1.Open()

                ResultsGrid.Rows.Clear()

                Dim inputString As String = KryptonTextBox1.Text
                Dim PStringData As String = ""

                ' The pattern is built one character at a time: "!" becomes an apostrophe, "&" and
                ' "-" are dropped, and everything else is kept, so "O!Brien-&" yields "O'Brien".
                While I < inputString.Length
                    If inputString.Substring(I, 1) = "!" Then
                        PStringData = PStringData & "'"
                    Else
                        If Not inputString.Substring(I, 1) = "&" And Not inputString.Substring(I, 1) = "-" Then
                            PStringData = PStringData & inputString.Substring(I, 1)
                        End If
                    End If
                    I += 1
                End While
                ' The surrounding % signs make this a substring match, and empty input gives "%%",
                ' which matches every row.
                PStringData = "%" & PStringData & "%"

                Dim test1 As String
                test1 = "Select Count (*) From Kunden WHERE CONCAT(kundennummer, Nachname, Vorname, Adresse, Ort) like @search"
                Dim CommandAnzahlZeilen As New SqlCommand(test1, Connection1)
                CommandAnzahlZeilen.Parameters.AddWithValue("@search", PStringData)
                KryptonLabel1.Values.Text = CommandAnzahlZeilen.ExecuteScalar.ToString

                Dim test As String
                test = "Select * From Kunden WHERE CONCAT(kundennummer, Nachname, Vorname, Adresse, Ort) like @search"
                Dim Command1 As New SqlCommand(test, Connection1)
                Command1.Parameters.AddWithValue("@search", PStringData)
                Dim Reader1 As SqlDataReader = Command1.ExecuteReader

                _hasResults = False

                While Reader1.Read
                    ResultsGrid.Rows.Add(Reader1("kundennummer").ToString, Reader1("Nachname"), Reader1("Vorname"), Reader1("Adresse"), Reader1("HausNr"), Reader1("Ort"), Reader1("Emailadresse"), Reader1("Ansprechpartner"))
                End While

                Reader1.Close()
                Connection1.Close()
                ' With 3 rows found and a count of "3", the label reads "3 Gefunden3".
                KryptonLabel1.Values.Text = ResultsGrid.RowCount.ToString + " Gefunden" + KryptonLabel1.Values.Text

            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            End Try
        End If

        ' This runs on every tick, whether or not a search ran.
        _isSearching = False
    End Sub

    Private Sub CustomerSearchForm5_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        KryptonTextBox1.Select()

        _searchPending = True
    End Sub


    Private Sub ButtonSpecHeaderGroup1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSpecHeaderGroup1.Click
        My.Forms.ContractForm.Enabled = True
        Me.Close()

    End Sub

    Private Sub ResultsGrid_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ResultsGrid.MouseDoubleClick
        ' Clicks at or above the header height are ignored, and the row count check keeps an empty
        ' grid from being read.
        If e.Y > ResultsGrid.ColumnHeadersHeight And ResultsGrid.RowCount > 0 Then
            My.Forms.ContractForm.Enabled = True
            My.Forms.ContractForm.agkspeichernbutton.Visible = True
            ' Cell 0 holds the kundennummer as a string, added in the read loop above.
            FormDataLoader.FillCustomerDetails(ResultsGrid.Rows(ResultsGrid.CurrentRow.Index).Cells(0).Value.ToString)
            Me.Close()
        End If

    End Sub
End Class
