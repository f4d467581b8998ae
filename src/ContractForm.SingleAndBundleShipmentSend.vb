' Two click handlers on the contract form write dispatch data to a SQL Server database, and both
' build their connection strings from ServerName, DatabaseName, UserName and Password.
' SendSingleShipments asks for confirmation first. It then reads a mode value that sets two flags,
' and for each row of versandeinzelgrid it reads the matching invoice records and runs one
' composed statement per record on a second connection. After that it runs a per-row statement and
' logs it. SendBundleSlips runs only that per-row statement for the selected rows of
' versandbundzettelgrid. Both then call FormDataLoader.LoadDispatchGrids and pass any exception to
' FormDataLoader.ReportError.
Imports System.Data.SqlClient

Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The Yes/No question comes before any connection is opened, so answering No leaves the
    ''' handler without touching the database.
    ''' </summary>
    Private Sub SendSingleShipments(ByVal sender As Object, ByVal e As EventArgs) Handles KryptonButton54.Click
        FormDataLoader.ResetSearchBox()
        If ComponentFactory.Krypton.Toolkit.KryptonMessageBox.Show(nvp, StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = DialogResult.Yes Then
            Try
                ' Two connections are needed because the reader stays open on readConnection while
                ' each write runs, and a SqlConnection can't run another command while it has an
                ' open reader.
                Dim readConnection As SqlConnection = New SqlConnection
                Dim writeConnection As SqlConnection = New SqlConnection
                Dim readCommand, writeCommand As SqlCommand
                Dim reader As SqlDataReader
                Dim orderText, dateText, chassisText, vehicleText, paymentText As String
                Dim dealerText As String
                Dim row As DataGridViewRow
                Dim builder As New SqlConnectionStringBuilder
                Dim counter As Long = 0
                Dim sql As String
                Dim paymentType As Object
                Dim firstMode, secondMode As Boolean
                Dim isActive As Boolean
                builder.DataSource = ServerName
                builder.InitialCatalog = DatabaseName
                builder.IntegratedSecurity = False
                builder.UserID = UserName
                builder.Password = Password
                readConnection.ConnectionString = builder.ConnectionString
                readConnection.Open()
                writeConnection.ConnectionString = builder.ConnectionString
                writeConnection.Open()
                readCommand = New SqlClient.SqlCommand(nvz, readConnection)
                ' A mode of 0 sets firstMode and a mode of 1 sets secondMode. Any other value
                ' leaves both flags False, so the statements below get nxv and nxx.
                Dim mode As Long = CLng(readCommand.ExecuteScalar())
                Select Case mode
                    Case 0
                        firstMode = True
                        secondMode = False
                    Case 1
                        firstMode = False
                        secondMode = True
                End Select
                ' The bar's Maximum equals the grid's row count, and counter runs from 1 up to it.
                ' DoEvents lets the form repaint between rows.
                einzelversandpb.Visible = True
                einzelversandpb.Maximum = versandeinzelgrid.Rows.Count
                For Each row In versandeinzelgrid.Rows
                    counter += 1
                    einzelversandpb.Value = counter
                    Application.DoEvents()
                    ' The lookup query is nxv followed by nvy twice, with the text of cell 0
                    ' appended as is.
                    sql = nvx
                    sql = sql & nvy
                    sql = sql & nvy
                    sql = sql & row.Cells(0).Value.ToString()
                    readCommand = New SqlCommand(sql, readConnection)
                    reader = readCommand.ExecuteReader()
                    ' Each record read produces one write. A row with no matching records writes
                    ' nothing, but it still gets the per-row statement below.
                    Do While reader.Read()
                        ' isActive is set to True again for every record, and only the first
                        ' payment branch clears it. It decides between nxq and nxr.
                        isActive = True
                        Dim invoiceType As String
                        invoiceType = reader("FakturaTyp").ToString()
                        ' The invoice type chooses the order and date texts. The first pair of
                        ' types gets nwc and a date joined with another column. The next type gets
                        ' a prefixed column value. Every other type uses the column value
                        ' directly.
                        If invoiceType = StringDecoder.Decode("L") OrElse invoiceType = StringDecoder.Decode("V") Then
                            orderText = nwc
                            dateText = reader("RechDatum") + StringDecoder.Decode("!") + reader(StringDecoder.Decode("jŢɯͤ"))
                        ElseIf invoiceType = StringDecoder.Decode("@") Then
                            orderText = StringDecoder.Decode("") + reader(StringDecoder.Decode("jŢɯͤ"))
                            dateText = reader("RechDatum")
                        Else
                            orderText = reader(StringDecoder.Decode("jŢɯͤ"))
                            dateText = reader("RechDatum")
                        End If
                        chassisText = reader("FahrgestellNummer")
                        dealerText = CStr(reader(StringDecoder.Decode("sŮɻ")))
                        vehicleText = dealerText + StringDecoder.Decode("!") + reader(StringDecoder.Decode("lŰɵ"))
                        paymentText = nwd
                        paymentType = reader(StringDecoder.Decode("oũɻ"))
                        ' Most payment codes map to nwd. Only the first branch also clears
                        ' isActive. A few codes map to their own text, and any unlisted code is
                        ' passed through as the column's own text.
                        If paymentType = nwe OrElse paymentType = StringDecoder.Decode("E") Then
                            paymentText = nwd
                            isActive = False
                        ElseIf paymentType = StringDecoder.Decode("EŃ") Then
                            paymentText = nwd
                        ElseIf paymentType = StringDecoder.Decode("@") Then
                            paymentText = nwd
                        ElseIf paymentType = StringDecoder.Decode("Vőɀ") Then
                            paymentText = StringDecoder.Decode("Vőɀ")
                        ElseIf paymentType = StringDecoder.Decode("Lō") Then
                            paymentText = nwd
                        ElseIf paymentType = StringDecoder.Decode("G") Then
                            paymentText = nwd
                        ElseIf paymentType = StringDecoder.Decode("Aś") Then
                            paymentText = nwd
                        ElseIf paymentType = StringDecoder.Decode("M") Then
                            paymentText = nwd
                        ElseIf paymentType = StringDecoder.Decode("FŊ") Then
                            paymentText = nwq
                        ElseIf paymentType = StringDecoder.Decode("Aŉ") Then
                            paymentText = nwd
                        ElseIf paymentType = StringDecoder.Decode("Rō") Then
                            paymentText = StringDecoder.Decode("Uŋɏ͇я")
                        ElseIf paymentType = StringDecoder.Decode("C") Then
                            paymentText = StringDecoder.Decode("")
                        Else
                            ' Fallback: the raw column value converted with CStr.
                            paymentText = CStr(reader(StringDecoder.Decode("oũɻ")))
                        End If
                        ' The statement starts from nxn, and the five texts are each wrapped in
                        ' the same decoded delimiters. The last one is closed with nwx instead.
                        sql = nxn
                        sql = sql & StringDecoder.Decode("&") & orderText & StringDecoder.Decode("%ĭ")
                        sql = sql & StringDecoder.Decode("&") & dateText & StringDecoder.Decode("%ĭ")
                        sql = sql & StringDecoder.Decode("&") & chassisText & StringDecoder.Decode("%ĭ")
                        sql = sql & StringDecoder.Decode("&") & vehicleText & StringDecoder.Decode("%ĭ")
                        sql = sql & StringDecoder.Decode("&") & paymentText & nwx
                        If isActive Then
                            sql = sql & nxq
                        Else
                            sql = sql & nxr
                        End If
                        ' The dealer text and the invoice number are appended after the
                        ' active/inactive fragment.
                        sql = sql + (StringDecoder.Decode("&") + dealerText + StringDecoder.Decode("$ĮȦ") + reader("FakturaNr") + StringDecoder.Decode("&"))
                        ' Each flag picks one of two fragments, so every statement gets exactly
                        ' one of nxu/nxv and exactly one of nxw/nxx.
                        If firstMode Then
                            sql = sql & nxu
                        Else
                            sql = sql & nxv
                        End If
                        If secondMode Then
                            sql = sql & nxw
                        Else
                            sql = sql & nxx
                        End If
                        sql = sql & StringDecoder.Decode("(")
                        writeCommand = New SqlClient.SqlCommand(sql, writeConnection)
                        sql = writeCommand.ExecuteNonQuery
                    Loop
                    ' The reader has to be closed before readConnection runs the per-row
                    ' statement.
                    reader.Close()
                    ' The per-row statement is nxz, then the first two characters of cell 2, then
                    ' nya, a decoded fragment and cell 0. If cell 2 holds fewer than two
                    ' characters, Substring throws and the remaining rows are not processed.
                    sql = nxz & row.Cells(2).Value.ToString().Substring(0, 2) & nya
                    sql = sql & StringDecoder.Decode("jŦȼ") & row.Cells(0).Value.ToString
                    readCommand = New SqlClient.SqlCommand(sql, readConnection)
                    sql = readCommand.ExecuteNonQuery
                    ' The log text puts cell 0 where the executed statement has the cell 2 prefix,
                    ' so the logged text differs from what was run.
                    FormDataLoader.InsertLogEntry(nxz + row.Cells(0).Value.ToString + nya)
                Next
                ' The grids are reloaded once, after every row has been processed, and not per
                ' row.
                FormDataLoader.LoadDispatchGrids()
                FormDataLoader.RefreshRibbonCounts()
                writeConnection.Close()
                readConnection.Close()
            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' This handler opens its single connection before asking for confirmation. It needs only one
    ''' connection because it never holds a reader open.
    ''' </summary>
    Private Sub SendBundleSlips(ByVal sender As Object, ByVal e As EventArgs) Handles KryptonButton50.Click
        FormDataLoader.ResetSearchBox()
        Try
            Dim counter As Long = 0
            Dim command As SqlClient.SqlCommand
            Dim builder As New SqlConnectionStringBuilder
            Dim sql As String
            Dim connection As SqlConnection = New SqlConnection
            Dim row As DataGridViewRow
            builder.DataSource = ServerName
            builder.InitialCatalog = DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = UserName
            builder.Password = Password
            connection.ConnectionString = builder.ConnectionString
            connection.Open()
            If ComponentFactory.Krypton.Toolkit.KryptonMessageBox.Show(nvp, StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = DialogResult.Yes Then
                bundzettelversandpb.Visible = True
                ' The bar counts the selected rows only, and they are processed in the order of
                ' the SelectedRows collection.
                bundzettelversandpb.Maximum = versandbundzettelgrid.SelectedRows.Count
                For Each row In versandbundzettelgrid.SelectedRows
                    counter += 1
                    bundzettelversandpb.Value = counter
                    Application.DoEvents()
                    ' This is the same statement as the per-row step in SendSingleShipments.
                    sql = nxz & row.Cells(2).Value.ToString().Substring(0, 2) & nya
                    sql = sql & StringDecoder.Decode("jŦȼ") & row.Cells(0).Value.ToString
                    command = New SqlCommand(sql, connection)
                    sql = command.ExecuteNonQuery
                    FormDataLoader.InsertLogEntry(nxz + row.Cells(0).Value.ToString + nya)
                Next
                FormDataLoader.LoadDispatchGrids()
            End If
            ' This line is reached whether the answer was Yes or No, because the connection was
            ' opened before the question.
            connection.Close()
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub
End Class
