' A timer polls a flag that text edits and form load set, and when no run is in progress it
' connects to SQL Server using settings read from ContractForm. It filters the search text, runs
' two commands built from it, fills grid kdgv1 from the reader and reports the row count in
' KryptonLabel1. Double-clicking a data row hands the first cell to
' FormDataLoader.LoadCustomerDetails, re-enables ContractForm and closes.
Imports System.Data.SqlClient
Public Class InvoiceSearchForm
    Public _rowsLoaded As Boolean = False
    Public _isQueryRunning As Boolean = False
    Public _searchText As String = "DEFAULT"
    Public _searchPending As Boolean = False

    Private Sub KryptonTextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonTextBox1.TextChanged
        ' Only marks a search as due; Timer1_Tick does the work, so quick typing collapses into
        ' one run per tick.
        _searchPending = True
    End Sub

#Region "Set Treffer Search"
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If _searchPending = True Then
            If _isQueryRunning = False Then
                ' Flags change before the query, so edits made while it runs set _searchPending
                ' again and cause another run on a later tick.
                _searchPending = False
                _isQueryRunning = True
                Try
                    Dim Cnn = New SqlConnection
                    Dim myBuilder As New SqlConnectionStringBuilder
                    Dim lVal As Long = 0


                    myBuilder.DataSource = My.Forms.ContractForm.ServerName
                    myBuilder.InitialCatalog = My.Forms.ContractForm.DatabaseName
                    myBuilder.IntegratedSecurity = False
                    myBuilder.UserID = My.Forms.ContractForm.UserName
                    myBuilder.Password = My.Forms.ContractForm.Password
                    Cnn.ConnectionString = myBuilder.ConnectionString


                    Cnn.Open()

                    ' Cleared before any rows are read, so an exception after this point leaves
                    ' the grid empty.
                    kdgv1.Rows.Clear()

                    Dim strCommand As String

                    Dim eintrag As String = KryptonTextBox1.Text
                    Dim sbrep As String = ""
                    ' Drops each "!", "&" and "-" and doubles each single quote; for example
                    ' "a-b'c!" becomes "ab''c".
                    While lVal < eintrag.Length
                        If eintrag.Substring(CInt(lVal), 1) = "!" Then
                            sbrep = sbrep & ""
                        ElseIf eintrag.Substring(CInt(lVal), 1) = "&" Then
                        ElseIf eintrag.Substring(CInt(lVal), 1) = "-" Then
                        Else
                            sbrep = sbrep & eintrag.Substring(CInt(lVal), 1).Replace("'", "''")
                        End If
                        lVal += 1
                    End While
                    ' The fixed suffix is appended after filtering, so it is neither stripped nor
                    ' doubled.
                    sbrep = sbrep & "'Ħ"

                    strCommand = "" & sbrep

                    Dim Befehl = New SqlCommand(strCommand, Cnn)

                    KryptonLabel1.Values.Text = Befehl.ExecuteScalar.ToString

                    strCommand = "" & sbrep


                    Befehl = New SqlCommand(strCommand, Cnn)


                    Dim DR As SqlDataReader
                    DR = Befehl.ExecuteReader
                    _rowsLoaded = False
                    While DR.Read


                        ' Column 0 is stored as text because the double-click handler reads it
                        ' back with ToString as the key.
                        kdgv1.Rows.Add(DR("azköxéfͥ").ToString, DR("KÛåç"), DR("Cö"), DR("Cë"), _
                                                  DR("Të"), DR("LÛåç"), DR("tKKö"), DR("Nöë"))
                    End While
                    DR.Close()
                    Cnn.Close()

                    KryptonLabel1.Values.Text = kdgv1.RowCount.ToString & " Datensaätze gefunden." & KryptonLabel1.Values.Text

                Catch ex As Exception
                    FormDataLoader.ReportError(ex)
                End Try
            End If
        End If
        ' Runs on every tick, including idle ticks and after an exception, so a failure never
        ' blocks later searches.
        _isQueryRunning = False
    End Sub
#End Region

#Region "Buttons"
    ''' <summary>
    ''' Despite its name this handles Load; setting the flag makes the first tick search the initial
    ''' text.
    ''' </summary>
    Private Sub Form8_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        KryptonTextBox1.Select()
        _searchPending = True
    End Sub

    Private Sub ButtonSpecHeaderGroup1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSpecHeaderGroup1.Click
        My.Forms.ContractForm.Enabled = True
        Me.Close()
    End Sub

    Private Sub kdgv1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles kdgv1.MouseDoubleClick
        ' The Y check ignores double-clicks on the header row, and the count check keeps
        ' CurrentRow from being read on an empty grid.
        If e.Y > kdgv1.ColumnHeadersHeight And kdgv1.RowCount > 0 Then
            My.Forms.ContractForm.Enabled = True
            FormDataLoader.LoadCustomerDetails(kdgv1.Rows(kdgv1.CurrentRow.Index).Cells(0).Value.ToString)
            Me.Close()
        End If
    End Sub
#End Region
End Class
