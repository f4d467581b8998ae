' Searches the Kunden table as the user types and lets them pick a customer for the contract form.
' Text changes only set a dirty flag, and the timer tick later acts on it: it connects with the
' contract form's server and login settings, counts and loads the matching rows into the grid, and
' updates the label. A double-click on a row re-enables the contract form, passes the row's
' customer number to FormDataLoader.RefreshPositionRows and closes this form.
Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit

Public Class CustomerSearchForm4
    ''' <summary>
    ''' Set by typing and on load, and cleared by the tick that starts a query, so several
    ''' keystrokes between two ticks cause only one search.
    ''' </summary>
    Public _isSearchDirty As Boolean = False
    Public _rowsAvailable As Boolean = False
    Public _pendingValue As String = ""
    ''' <summary>
    ''' Keeps a tick from starting a second query while one is still in progress.
    ''' </summary>
    Public _isQueryRunning As Boolean = False
    Private Sub KryptonTextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonTextBox1.TextChanged
        _isSearchDirty = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim verbindung As SqlConnection
        Dim sqlbefehl As SqlCommand
        Dim dateileser As SqlDataReader
        Dim sqlcmd As String
        If _isSearchDirty = True And _isQueryRunning = False Then
            _isSearchDirty = False
            _isQueryRunning = True
            Try
                verbindung = New SqlConnection
                Dim verbindungsstring As SqlConnectionStringBuilder = New SqlConnectionStringBuilder
                Dim sqlparamvar As Long = 0
                verbindungsstring.DataSource = My.Forms.ContractForm.ServerName
                verbindungsstring.InitialCatalog = My.Forms.ContractForm.DatabaseName
                verbindungsstring.IntegratedSecurity = False
                verbindungsstring.UserID = My.Forms.ContractForm.UserName
                verbindungsstring.Password = My.Forms.ContractForm.Password
                verbindung.ConnectionString = verbindungsstring.ConnectionString
                verbindung.Open()
                kdgv1.Rows.Clear()
                Dim tempsuchtext As String = KryptonTextBox1.Text
                Dim suchtext As String = ""
                ' Drops '!', '&' and '-' from the typed text and keeps every other character, so
                ' for example "A-b!c" becomes "Abc".
                Do While sqlparamvar < tempsuchtext.Length
                    If tempsuchtext.Substring(sqlparamvar, 1) = "!" Then
                        suchtext = suchtext & ""
                    ElseIf tempsuchtext.Substring(sqlparamvar, 1) <> "&" And tempsuchtext.Substring(sqlparamvar, 1) <> "-" Then
                        suchtext = suchtext & tempsuchtext.Substring(sqlparamvar, 1)
                    End If
                    sqlparamvar = sqlparamvar + 1
                Loop
                ' Closes the SQL literal so the pattern reads '%' + @suchtext + '%', a contains
                ' match; an empty search matches every row whose facebookanfrage is not null.
                Dim sqlrest As String = "%'"
                sqlcmd = "SELECT COUNT(*) AS anzahl FROM Kunden WHERE facebookanfrage like '%' + @suchtext + '" + sqlrest
                sqlbefehl = New SqlCommand(sqlcmd, verbindung)
                sqlbefehl.Parameters.AddWithValue("@suchtext", suchtext)
                ' The count is held in the label text until the rows are loaded, then combined
                ' with the grid's row count.
                KryptonLabel1.Values.Text = sqlbefehl.ExecuteScalar.ToString
                sqlcmd = "SELECT * FROM Kunden WHERE facebookanfrage like '%' + @suchtext + '" + sqlrest
                sqlbefehl = New SqlCommand(sqlcmd, verbindung)
                sqlbefehl.Parameters.AddWithValue("@suchtext", suchtext)
                dateileser = sqlbefehl.ExecuteReader()
                _rowsAvailable = False
                Do While dateileser.Read()
                    ' The first cell gets kundennummer, which the double-click handler reads back.
                    kdgv1.Rows.Add(dateileser("kundennummer").ToString, dateileser(StringDecoder.Decode("jŢɯͤ")), dateileser("VORNAME"), dateileser("strasse"), dateileser(StringDecoder.Decode("sŮɻ")), dateileser(StringDecoder.Decode("lŰɵ")), dateileser(StringDecoder.Decode("`ũɢͫѭ")), dateileser("NOTIZ"))
                Loop
                dateileser.Close()
                verbindung.Close()
                KryptonLabel1.Values.Text = kdgv1.RowCount.ToString & StringDecoder.Decode("#ĭȡ") & KryptonLabel1.Values.Text
            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            End Try
        End If
        ' Runs on every tick, also when no query was started.
        _isQueryRunning = False
    End Sub

    Private Sub Kundensuche_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        KryptonTextBox1.Select()
        ' Marks the search dirty so the first tick fills the grid with the unfiltered result.
        _isSearchDirty = True
    End Sub

    Private Sub ButtonSpecHeaderGroup1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSpecHeaderGroup1.Click
        ' The contract form is enabled again whether this form is left by the header button or by
        ' picking a row.
        My.Forms.ContractForm.Enabled = True
        Me.Close()
    End Sub

    Private Sub kdgv1_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles kdgv1.MouseDoubleClick
        ' Ignores double-clicks in the column header band and on an empty grid.
        If e.Y > kdgv1.ColumnHeadersHeight And kdgv1.RowCount > 0 Then
            My.Forms.ContractForm.Enabled = True
            My.Forms.ContractForm.auftragspeichernbutton.Visible = True
            ' Reads the first cell of the current row, which holds the customer number.
            FormDataLoader.RefreshPositionRows(kdgv1.Rows(kdgv1.CurrentRow.Index).Cells(0).Value.ToString)
            Me.Close()
        End If
    End Sub
End Class
