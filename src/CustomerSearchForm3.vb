' Lets the user search customers by name and pick one. Text edits only set a pending flag, and a
' later timer tick runs the query, so a burst of typing becomes one search per tick. Each search
' opens a new SQL connection with ContractForm's server and credentials, counts the matching
' Kunden rows, then fills the grid with each match plus its number of Vorgang rows.
' Double-clicking a data row hands its first cell to FormDataLoader.ShowCustomerAddress,
' re-enables ContractForm and closes this form.
Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit
Public Class CustomerSearchForm3
    Public _isSearching As Boolean = False
    Public _isLoaded As Boolean = False
    Public _titleText As String = ""
    ''' <summary>
    ''' Set by text changes and by Load; cleared by the tick that consumes it.
    ''' </summary>
    Public _searchPending As Boolean = False

    Private Sub VorgangTextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonTextBox1.TextChanged
        _searchPending = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The _isSearching check keeps a tick from starting a second search while one is still
        ' running.
        If _searchPending = True And _isSearching = False Then
            _searchPending = False
            _isSearching = True
            Try
                Dim SQLConn As New SqlConnection
                Dim SQLString As String
                Dim SQLCommand As SqlCommand
                Dim sb As New SqlConnectionStringBuilder

                Dim i As Long = 0
                Dim SQLString1 As String

                sb.DataSource = ContractForm.ServerName
                sb.InitialCatalog = ContractForm.DatabaseName
                sb.IntegratedSecurity = False
                sb.UserID = ContractForm.UserName
                sb.Password = ContractForm.Password

                SQLConn.ConnectionString = sb.ConnectionString
                SQLConn.Open()

                kdgv1.Rows.Clear()

                SQLString1 = KryptonTextBox1.Text
                Dim SQLString2 As String = " WHERE v1.name LIKE '%"

                ' Builds the LIKE pattern one character at a time. "!" becomes "›", "&" and "-"
                ' are dropped, and each single quote is doubled so it stays inside the SQL
                ' literal. For example, O'Ne-il yields %O''Neil.
                While i < SQLString1.Length
                    If SQLString1.Substring(i, 1) = "!" Then
                        SQLString2 = SQLString2 & "›"
                    ElseIf SQLString1.Substring(i, 1) <> "&" And SQLString1.Substring(i, 1) <> "-" Then
                        SQLString2 = SQLString2 & SQLString1.Substring(i, 1).Replace("'", "''")
                    End If
                    i = i + 1
                End While

                SQLString2 = SQLString2 & StringDecoder.Decode("'Ħ")

                SQLString = "set nocount on select count(*) from Kunden v1" & SQLString2
                SQLCommand = New SqlCommand(SQLString, SQLConn)
                ' The total match count is stored here first and combined with the grid row count
                ' after loading.
                KryptonLabel1.Values.Text = SQLCommand.ExecuteScalar.ToString

                SQLString = "set nocount on select v1.*,(select count(*) from Vorgang v2 where v2.KUNDENNUMMER = v1.HAUPTNUMMER) as Anzahl from Kunden v1" & SQLString2
                SQLCommand = New SqlCommand(SQLString, SQLConn)

                Dim SQLReader As SqlDataReader
                SQLReader = SQLCommand.ExecuteReader

                _isLoaded = False

                While SQLReader.Read

                    ' Grid columns follow this order. Cell 0 holds HAUPTNUMMER as text, which the
                    ' double-click handler reads.
                    kdgv1.Rows.Add(SQLReader.Item("HAUPTNUMMER").ToString, SQLReader.Item(StringDecoder.Decode("jŢɯͤ")), SQLReader.Item("VORNAME"), SQLReader.Item("NAME2"), SQLReader.Item(StringDecoder.Decode("sŮɻ")), SQLReader.Item(StringDecoder.Decode("lŰɵ")), SQLReader.Item(StringDecoder.Decode("`ũɢͫѭ")), SQLReader.Item("NOTIZ"))

                End While

                SQLReader.Close()
                SQLConn.Close()

                ' Puts the number of loaded grid rows and a separator in front of the count
                ' already shown in the label.
                KryptonLabel1.Values.Text = kdgv1.RowCount.ToString + "#ĭȡ" + KryptonLabel1.Values.Text
            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            End Try
        End If

        ' Runs on every tick, including after an exception, so a failed search never leaves later
        ' searches blocked.
        _isSearching = False

    End Sub

    Private Sub KundenFinden_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        KryptonTextBox1.Select()
        ' Queues a first search for the current text, which the next timer tick runs.
        _searchPending = True
    End Sub

    Private Sub ButtonSpecHeaderGroup1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSpecHeaderGroup1.Click
        ContractForm.Enabled = True
        Me.Close()
    End Sub

    Private Sub kdgv1_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles kdgv1.MouseDoubleClick
        ' Ignores double-clicks on the column header area and on an empty grid.
        If e.Y > kdgv1.ColumnHeadersHeight And kdgv1.RowCount > 0 Then
            ContractForm.Enabled = True
            If ContractForm.kgabbrechenbutton.Visible = False Then
                ContractForm.kgaendernbutton.Visible = True
            End If
            FormDataLoader.ShowCustomerAddress(kdgv1.Rows(kdgv1.CurrentRow.Index).Cells(0).Value.ToString)
            Me.Close()
        End If
    End Sub

End Class
