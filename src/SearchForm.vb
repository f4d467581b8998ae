' A search dialog that finds address records whose company name contains the typed text and lists
' them in a grid. Typing and loading only mark a search as pending, and the timer tick runs the
' query, so keystrokes between ticks lead to one query. Each query opens a SQL Server connection
' built from ContractForm's settings, fetches a count and then the rows, and writes both into the
' label. A double-click hands the chosen row's first cell to FormDataLoader and closes the form.
Imports ComponentFactory.Krypton.Toolkit

Public Class SearchForm

    ''' <summary>
    ''' Set while a tick is querying, so a tick only starts a search when this is False.
    ''' </summary>
    Public _isSearching As Boolean = False
    Public _hasResults As Boolean = False
    Public _defaultSearch As String = ""
    Public _searchPending As Boolean = False
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub klueber(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonTextBox1.TextChanged
        ' Only flags the change; the query itself waits for the next timer tick.
        _searchPending = True
    End Sub

    Private Sub timer1_tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim kdadverb As SqlClient.SqlConnection
        Dim kdadverb2 As SqlClient.SqlConnectionStringBuilder
        Dim kdadverb3 As SqlClient.SqlCommand
        Dim kdadverb4 As SqlClient.SqlDataReader
        Dim x As Long
        Dim select1 As String
        Dim escaped As String

        If _searchPending = True And _isSearching = False Then
            ' Cleared before querying, so text typed while this query runs schedules one more
            ' search.
            _searchPending = False
            _isSearching = True
            Try
                kdadverb = New SqlClient.SqlConnection
                kdadverb2 = New SqlClient.SqlConnectionStringBuilder
                x = 0
                kdadverb2.DataSource = ContractForm.ServerName
                kdadverb2.InitialCatalog = ContractForm.DatabaseName
                kdadverb2.IntegratedSecurity = False
                kdadverb2.UserID = ContractForm.UserName
                kdadverb2.Password = ContractForm.Password
                kdadverb.ConnectionString = kdadverb2.ConnectionString
                kdadverb.Open()
                ResultGrid.Rows.Clear()
                Dim text As String = KryptonTextBox1.Text
                escaped = ""
                ' Builds the LIKE pattern: each "!" is doubled, "&" and "-" are dropped, other
                ' characters are kept. For example "A&B-!x" gives "AB!!x".
                Do While Not x >= text.Length
                    If text.Substring(CInt(x), 1) = "!" Then
                        escaped &= "!!"
                    ElseIf text.Substring(CInt(x), 1) <> "&" And text.Substring(CInt(x), 1) <> "-" Then
                        escaped &= text.Substring(CInt(x), 1)
                    End If
                    x += 1
                Loop
                ' The "%" on both sides matches the text anywhere in FIRMA.
                escaped = "%" & escaped & "%"
                select1 = "SELECT COUNT(*) FROM ADRESSEN WHERE FIRMA LIKE @firma"
                kdadverb3 = New SqlClient.SqlCommand(select1, kdadverb)
                kdadverb3.Parameters.AddWithValue("@firma", escaped)
                ' The count is kept in the label here and gets the grid's row count prefixed
                ' below; with 3 rows it reads "3 Datensätze:3".
                KryptonLabel1.Values.Text = kdadverb3.ExecuteScalar().ToString
                select1 = "SELECT * FROM ADRESSEN WHERE FIRMA LIKE @firma"
                kdadverb3 = New SqlClient.SqlCommand(select1, kdadverb)
                kdadverb3.Parameters.AddWithValue("@firma", escaped)
                kdadverb4 = kdadverb3.ExecuteReader
                _hasResults = False
                Do While kdadverb4.Read
                    ' Column kdnr goes into the first cell, which the double-click handler reads
                    ' as the key.
                    ResultGrid.Rows.Add(kdadverb4.Item("kdnr").ToString, kdadverb4.Item("firma"), kdadverb4.Item("vorname"), kdadverb4.Item("name"), kdadverb4.Item("strasse"), kdadverb4.Item("ort"), kdadverb4.Item("e-mail"), kdadverb4.Item("notizen"))
                Loop
                kdadverb4.Close()
                kdadverb.Close()
                KryptonLabel1.Values.Text = ResultGrid.RowCount.ToString & " Datensätze:" & KryptonLabel1.Values.Text
            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            End Try
        End If
        ' Reset on every tick, whether or not a search ran.
        _isSearching = False
    End Sub

    Private Sub SearchForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        KryptonTextBox1.Select()
        _searchPending = True
    End Sub

    Private Sub ButtonSpecHeaderGroup1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSpecHeaderGroup1.Click
        ContractForm.Enabled = True
        Me.Close()

    End Sub

    Private Sub ResultGrid_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ResultGrid.MouseDoubleClick
        ' Clicks on the header band are ignored, and the row count check ensures CurrentRow
        ' exists.
        If e.Y > ResultGrid.ColumnHeadersHeight And ResultGrid.RowCount > 0 Then
            ContractForm.Enabled = True
            ContractForm.agvspeichernbutton.Visible = True
            FormDataLoader.LoadCustomerDetails2(ResultGrid.Rows(ResultGrid.CurrentRow.Index).Cells(0).Value.ToString)
            Me.Close()
        End If
    End Sub

End Class
