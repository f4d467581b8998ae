' Runs a debounced customer surname search. Typing or loading the form only sets _searchRequested,
' and Timer1_Tick runs the actual query when that flag is set and no search is active. The search
' uses the connection settings held on ContractForm. It strips some characters from the input,
' runs a LIKE count and a LIKE select against tb1Adressen, and fills CustomerGrid with the rows.
' Double-clicking a row re-enables ContractForm, passes that row's first cell to
' FormDataLoader.ShowDetailLabels and closes the form.
Imports System.Data.SqlClient

Public Class CustomerSearchForm2
    ''' <summary>
    ''' Stays True only while one tick runs a search, so a tick that starts while it is set skips
    ''' the query and leaves the request pending.
    ''' </summary>
    Public _isBusy As Boolean = False
    Public _isFiltered As Boolean = False
    Public _statusText As String = ""
    ''' <summary>
    ''' Many text changes between two ticks collapse into a single query, because the tick clears
    ''' this flag once.
    ''' </summary>
    Public _searchRequested As Boolean = False

    Public Sub New()
        'Initialisierung der Komponenten
        InitializeComponent()
    End Sub

    Private Sub KryptonTextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonTextBox1.TextChanged
        _searchRequested = True
    End Sub
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If (_searchRequested = True) And (_isBusy = False) Then ' sucht nur, wenn was eingegeben wurde und nicht eh schon eine Suche läuft
            _searchRequested = False ' Suche wieder deaktivieren
            _isBusy = True ' Suche als aktiv markieren
            Dim connection As New SqlConnection ' Verbindung zur DB
            Dim builder As New SqlConnectionStringBuilder ' Builder für die Verbindung
            Dim index As Long = 0 ' Position des aktuellen Zeichens in der Eingabe

            Try
                'Verbindungstring zusammenbauen und DB öffnen
                builder.DataSource = ContractForm.ServerName
                builder.InitialCatalog = ContractForm.DatabaseName
                builder.IntegratedSecurity = False
                builder.UserID = ContractForm.UserName
                builder.Password = ContractForm.Password
                connection.ConnectionString = builder.ConnectionString
                connection.Open()
                'Datagridview leeren
                CustomerGrid.Rows.Clear()
                ' Schleife, die alle Zeichen, die eingegeben wurden prüft, und bestimmte filtert
                Dim zIn As String = KryptonTextBox1.Text
                Dim zOut As String = ""
                ' Every "!", "&" and "-" is dropped and all other characters are kept in order;
                ' for example, "Mül-ler!" becomes "Müller".
                Do Until index >= zIn.Length
                    If zIn.Substring(index, 1) = "!" Then
                        zOut += ""
                    ElseIf (zIn.Substring(index, 1) <> "&") And (zIn.Substring(index, 1) <> "-") Then
                        zOut += zIn.Substring(index, 1)
                    End If
                    index += 1
                Loop
                ' Ende der Schleife

                zOut += "%"

                'SQL-Abfrage für die Anzahl der Ergebnisse
                Dim sql As String = "SELECT COUNT(*) FROM tb1Adressen WHERE (Nachname LIKE @Nachname)"
                Dim command As New SqlCommand(sql, connection)
                command.Parameters.AddWithValue("@Nachname", zOut)
                KryptonLabel1.Values.Text = command.ExecuteScalar.ToString

                'SQL - Anweisung 
                sql = "SELECT * FROM tb1Adressen WHERE (Nachname LIKE @Nachname)"
                command = New SqlCommand(sql, connection)
                command.Parameters.AddWithValue("@Nachname", zOut)

                'Zuweisung von DB-Inhalt an Datagridview
                Dim reader As SqlDataReader = command.ExecuteReader()
                _isFiltered = False
                While reader.Read
                    CustomerGrid.Rows.Add(reader("Nummer").ToString, reader("Nachname"), reader("Vorname"), reader("Straße"), reader("Staat"), reader("Ort"), reader("E-Mail"), reader("Notizen"))
                End While

                'DB-Verbindung schließen
                reader.Close()
                connection.Close()

                KryptonLabel1.Values.Text = CustomerGrid.RowCount.ToString & " Einträge " & KryptonLabel1.Values.Text

            Catch Ex As Exception
                FormDataLoader.ReportError(Ex)
            End Try
        End If
        ' This runs on every tick, including after a caught exception, so a failed search does not
        ' block later ones.
        _isBusy = False
    End Sub
    Private Sub Form6_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        KryptonTextBox1.Select()
        ' Queues a first search, which with an empty box uses the pattern "%".
        _searchRequested = True
    End Sub

    Private Sub ButtonSpecHeaderGroup1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSpecHeaderGroup1.Click
        ContractForm.Enabled = True
        Me.Close()

    End Sub
    Private Sub CustomerGrid_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CustomerGrid.MouseDoubleClick
        ' Clicks on the header area or on an empty grid are ignored.
        If (e.Y > CustomerGrid.ColumnHeadersHeight) And (CustomerGrid.RowCount > 0) Then
            ContractForm.Enabled = True
            FormDataLoader.ShowDetailLabels(CustomerGrid.Rows(CustomerGrid.CurrentRow.Index).Cells(0).Value.ToString)
            Me.Close()
        End If
    End Sub
End Class
