Partial Module FormDataLoader
    ''' <summary>
    ''' Loads order-confirmation data into the shared ContractForm. That covers the header and
    ''' customer details, the position grid with net and gross per line, a customer-dependent
    ''' recalculation of those lines, a gross total and two count-based flags for a document. Each
    ''' routine opens its own connection from ContractForm's credentials and appends ids or numbers
    ''' to query text taken from impex. LoadCustomerDetails and LoadPositionGrid2 set AutoRefresh or
    ''' IsReady to False while loading and back to True afterwards, even on failure.
    ''' RefreshPositionRows reads, by index, the cells that LoadPositionGrid2 writes, so both must
    ''' keep the same column order.
    ''' </summary>
    Public Function GetDocumentFlags(ByVal documentId As Long) As String
        Dim flags As String = String.Empty
        Try
            Dim connection As New SqlClient.SqlConnection
            Dim builder As New SqlClient.SqlConnectionStringBuilder
            Dim query As String = String.Empty
            builder.DataSource = ContractForm.ServerName
            builder.InitialCatalog = ContractForm.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = ContractForm.UserName
            builder.Password = ContractForm.Password
            connection.ConnectionString = builder.ConnectionString
            connection.Open()
            Dim command As New SqlClient.SqlCommand(impex.CountDeliveredPositionsSql & documentId, connection)
            ' flags gets the first decoded letter when the CountDeliveredPositionsSql count is
            ' positive, and the second is appended when the CountInvoicedPositionsSql count is
            ' positive. The result is empty when both counts are zero or an error occurs.
            If command.ExecuteScalar > 0 Then flags = StringDecoder.Decode("M")
            command = New SqlClient.SqlCommand(impex.CountInvoicedPositionsSql & documentId, connection)
            If command.ExecuteScalar > 0 Then flags &= StringDecoder.Decode("S")
            connection.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try
        Return flags
    End Function
    ''' <summary>
    ''' Fills the order-confirmation header from the order view for documentId; if several rows come
    ''' back, the last row read wins.
    ''' </summary>
    Public Sub LoadCustomerDetails(ByVal documentId As Long)
        ContractForm.AutoRefresh = False
        Try
            Dim connection As New SqlClient.SqlConnection
            Dim builder As New SqlClient.SqlConnectionStringBuilder
            Dim query As String = String.Empty
            Dim text1 As String = String.Empty
            Dim text2 As String = String.Empty
            builder.DataSource = ContractForm.ServerName
            builder.InitialCatalog = ContractForm.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = ContractForm.UserName
            builder.Password = ContractForm.Password
            connection.ConnectionString = builder.ConnectionString
            connection.Open()
            query = impex.SelectOrderViewSql & documentId.ToString()
            Dim command As New SqlClient.SqlCommand(query, connection)
            Dim reader As SqlClient.SqlDataReader = command.ExecuteReader
            While reader.Read
                ContractForm.abkundennummerlab.Text = CStr(reader(impex.CustomerNumberColumn))
                ContractForm.abnamelab.Text = reader(StringDecoder.Decode("jŢɯͤ"))
                ContractForm.abvornamelab.Text = reader(impex.FirstNameColumn)
                ContractForm.abanschriftlab.Text = reader(impex.StreetColumn)
                ' The location label joins three decoded column values with two decoded separator
                ' strings.
                ContractForm.abortlab.Text = reader(StringDecoder.Decode("oũɻ")) + StringDecoder.Decode(",") + reader(StringDecoder.Decode("sŮɻ")) + StringDecoder.Decode("!") + reader(StringDecoder.Decode("lŰɵ"))
                ContractForm.abdatumpicker.Value = CDate(reader(impex.OrderDateColumn))
                ContractForm.abbemerkungentb.Text = reader(impex.RemarkColumn)
                ContractForm.abtexttb.Text = CStr(reader(StringDecoder.Decode("pŦɺ͵")))
                ' A zero cash-discount percentage selects the no-discount radio, hides the five
                ' discount controls and puts a decoded default into both boxes. Any other value
                ' shows those controls with the percentage and days from the row.
                If CDec(reader(impex.CashDiscountPercentColumn)) = 0 Then
                    ContractForm.abkeinskontoradio.Checked = True
                    ContractForm.abskontoprozenttb.Visible = False
                    ContractForm.abskontotagetb.Visible = False
                    ContractForm.abskontolab1.Visible = False
                    ContractForm.abskontolab2.Visible = False
                    ContractForm.abskontolab3.Visible = False
                    ContractForm.abskontoprozenttb.Text = StringDecoder.Decode("1")
                    ContractForm.abskontotagetb.Text = StringDecoder.Decode("1")
                Else
                    ContractForm.abskontoradio.Checked = True
                    ContractForm.abskontoprozenttb.Visible = True
                    ContractForm.abskontotagetb.Visible = True
                    ContractForm.abskontolab1.Visible = True
                    ContractForm.abskontolab2.Visible = True
                    ContractForm.abskontolab3.Visible = True
                    ContractForm.abskontoprozenttb.Text = reader(impex.CashDiscountPercentColumn).ToString
                    ContractForm.abskontotagetb.Text = reader(impex.CashDiscountDaysColumn).ToString
                End If
            End While
            reader.Close()
            connection.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try
        ContractForm.AutoRefresh = True
    End Sub
    ''' <summary>
    ''' Fills abposgrid with the positions of the order whose id is in the first selected cell of
    ''' auftragsgrid. Any error, including having no selected cell, is dropped silently, and the
    ''' grid keeps its old rows.
    ''' </summary>
    Public Sub LoadPositionGrid2()
        ContractForm.IsReady = False
        Try
            Dim connection As New SqlClient.SqlConnection
            Dim builder As New SqlClient.SqlConnectionStringBuilder
            Dim orderId As Long = CLng(ContractForm.auftragsgrid.SelectedCells(0).Value)
            Dim amount As Decimal
            Dim netAmount As Decimal
            Dim grossAmount As Decimal
            Dim quantityText As String
            Dim discountText As String
            builder.DataSource = ContractForm.ServerName
            builder.InitialCatalog = ContractForm.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = ContractForm.UserName
            builder.Password = ContractForm.Password
            connection.ConnectionString = builder.ConnectionString
            connection.Open()
            Dim command As New SqlClient.SqlCommand("SELECT * FROM zefa_anfragetext WHERE anr = " & orderId & " ORDER BY id", connection)
            Dim reader As SqlClient.SqlDataReader = command.ExecuteReader
            ' The grid is cleared only after the query succeeded, so a failed query leaves the
            ' previous rows in place.
            ContractForm.abposgrid.Rows.Clear()
            While reader.Read
                discountText = ""
                ' discountText holds a decoded prefix followed by lsnr, or stays empty when lsnr
                ' is null.
                If Not IsDBNull(reader("lsnr")) Then discountText = StringDecoder.Decode("@") & reader("lsnr").ToString
                ' Net is the decoded-name column times preis, with the three discounts applied one
                ' after another, each to the already reduced amount; VAT then gives gross.
                ' Example: 10 × 5.00 = 50, less 10% = 45, less 10% = 40.50, less 0% = 40.50, plus
                ' 19% = 48.195, displayed rounded as 48.20.
                amount = reader(StringDecoder.Decode("hšɭͥѤ")) * reader("preis")
                amount -= (amount / 100) * reader("rabatt1")
                amount -= (amount / 100) * reader("rabatt2")
                amount -= (amount / 100) * reader("rabatt3")
                netAmount = amount
                amount *= 1 + reader("mwst") / 100
                grossAmount = amount
                ' The next three lines trim the three-decimal text. Each of the next two drops the
                ' last character when that leaves the value unchanged, and the third drops two
                ' characters when the value is whole. For example, 2.500 becomes 2.50 and then
                ' 2.5, while 1.000 becomes 1.00, then 1.0, then 1.
                quantityText = FormatDecimal(CStr(reader(StringDecoder.Decode("hšɭͥѤ"))), 4, 3)
                If CDec(quantityText) = CDec(quantityText.Substring(0, quantityText.Length - 1)) Then quantityText = quantityText.Substring(0, quantityText.Length - 1)
                If CDec(quantityText) = CDec(quantityText.Substring(0, quantityText.Length - 1)) Then quantityText = quantityText.Substring(0, quantityText.Length - 1)
                If CInt(quantityText) = CDec(quantityText) Then quantityText = quantityText.Substring(0, quantityText.Length - 2)
                ' Cell order is relied on elsewhere: 1 holds the quantity text, 2 artikelnummer, 4
                ' net, 5 gross, 6 discountText, 8 mwst, 9 rabatt3, 10 rabatt1, 11 rabatt2 and 12
                ' preis.
                ContractForm.abposgrid.Rows.Add(New Object() {CStr(reader(StringDecoder.Decode("kť"))), quantityText, reader("artikelnummer"), reader(StringDecoder.Decode("jŢɯͤ")), FormatDecimal(CStr(Math.Round(netAmount, 2)), 6, 2), FormatDecimal(CStr(Math.Round(grossAmount, 2)), 6, 2), discountText, reader("beschreibung"), reader("mwst").ToString, reader("rabatt3").ToString, reader("rabatt1").ToString, reader("rabatt2").ToString, reader("preis").ToString})
            End While
            reader.Close()
            connection.Close()
        Catch ex As Exception
        End Try
        If ContractForm.abposgrid.Rows.Count > 0 Then
            ContractForm.abposuntengroup.Visible = True
            ' Setting ScrollBars to None and then Vertical resets the scrollbar after the rows
            ' have changed.
            ContractForm.abposgrid.ScrollBars = ScrollBars.None
            ContractForm.abposgrid.ScrollBars = ScrollBars.Vertical
        Else
            ContractForm.abposuntengroup.Visible = False
        End If
        ContractForm.IsReady = True
    End Sub
    ''' <summary>
    ''' Shows the customer's address in the header, then recomputes each grid row's net and gross.
    ''' Cell 10 is replaced either with a per-article value or with a decoded default, depending on
    ''' a scalar check against the customer.
    ''' </summary>
    Public Sub RefreshPositionRows(ByVal customerNumber As String)
        Try
            Dim connection As New SqlClient.SqlConnection
            Dim builder As New SqlClient.SqlConnectionStringBuilder
            builder.DataSource = ContractForm.ServerName
            builder.InitialCatalog = ContractForm.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = ContractForm.UserName
            builder.Password = ContractForm.Password
            connection.ConnectionString = builder.ConnectionString
            connection.Open()
            ' The customer number is placed between the impex query prefix and a decoded suffix.
            Dim command As New SqlClient.SqlCommand(impex.SelectCustomerSql & customerNumber & StringDecoder.Decode("&"), connection)
            Dim reader As SqlClient.SqlDataReader = command.ExecuteReader
            While reader.Read
                ContractForm.abkundennummerlab.Text = CStr(reader(impex.CustomerNumberColumn))
                ContractForm.abnamelab.Text = reader(StringDecoder.Decode("jŢɯͤ"))
                ContractForm.abvornamelab.Text = reader(impex.FirstNameColumn)
                ContractForm.abanschriftlab.Text = reader(impex.StreetColumn)
                ContractForm.abortlab.Text = reader(StringDecoder.Decode("oũɻ")) + StringDecoder.Decode(",") + reader(StringDecoder.Decode("sŮɻ")) + StringDecoder.Decode("!") + reader(StringDecoder.Decode("lŰɵ"))
            End While
            reader.Close()
            ' The same query runs again as a scalar, so only the first column of its first row is
            ' compared with the decoded marker.
            command = New SqlClient.SqlCommand(impex.SelectCustomerSql & customerNumber & StringDecoder.Decode("&"), connection)
            If command.ExecuteScalar = StringDecoder.Decode("Pűɷͤ") Then
                For Each row As DataGridViewRow In ContractForm.abposgrid.Rows
                    ' Cell 2 (artikelnummer) goes through ExecuteScalarLong and then
                    ' QueryDecimalValue, and the result replaces the rabatt1 value in cell 10.
                    Dim rowDiscount As Decimal = QueryDecimalValue(ExecuteScalarLong(row.Cells(2).Value.ToString))
                    row.Cells(10).Value = rowDiscount.ToString
                    row.Selected = True
                    row.Selected = False
                    ' Net is recomputed as quantity × preis × (1 − rabatt3/100) × (1 − cell
                    ' 10/100) × (1 − rabatt2/100). This is the same product as the step-by-step
                    ' reduction in LoadPositionGrid2. Gross is then the formatted net read back
                    ' and multiplied by (1 + mwst/100).
                    row.Cells(4).Value = FormatFixedLengthCode(CStr(CDec(row.Cells(1).Value) * CDec(row.Cells(12).Value) * (1 - CDec(row.Cells(9).Value) / 100) * (1 - CDec(row.Cells(10).Value) / 100) * (1 - CDec(row.Cells(11).Value) / 100)), 6, 2)
                    row.Cells(5).Value = FormatFixedLengthCode(CStr(CDec(row.Cells(4).Value) * (1 + CDec(row.Cells(8).Value) / 100)), 6, 2)
                Next
            Else
                For Each row As DataGridViewRow In ContractForm.abposgrid.Rows
                    ' In this branch cell 10 gets the decoded default before the same
                    ' recomputation.
                    row.Cells(10).Value = StringDecoder.Decode("1")
                    row.Selected = True
                    row.Selected = False
                    row.Cells(4).Value = FormatFixedLengthCode(CStr(CDec(row.Cells(1).Value) * CDec(row.Cells(12).Value) * (1 - CDec(row.Cells(9).Value) / 100) * (1 - CDec(row.Cells(10).Value) / 100) * (1 - CDec(row.Cells(11).Value) / 100)), 6, 2)
                    row.Cells(5).Value = FormatFixedLengthCode(CStr(CDec(row.Cells(4).Value) * (1 + CDec(row.Cells(8).Value) / 100)), 6, 2)
                Next
            End If
            If connection.State <> ConnectionState.Closed Then
                connection.Close()
            End If
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Despite the name, each line amount includes VAT: the discounts are applied as in
    ''' LoadPositionGrid2, then VAT, and each line is rounded to cents before summing. For example,
    ''' two lines of 48.195 add up to 96.40, not 96.39. A document with no rows gives 0.
    ''' </summary>
    Public Function CalculateNetTotal(ByVal documentId As Long) As Decimal
        Try
            Dim connection As New SqlClient.SqlConnection
            Dim builder As New SqlClient.SqlConnectionStringBuilder
            Dim total As Decimal = CDec(0)
            builder.DataSource = ContractForm.ServerName
            builder.InitialCatalog = ContractForm.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = ContractForm.UserName
            builder.Password = ContractForm.Password
            connection.ConnectionString = builder.ConnectionString
            connection.Open()
            Dim command As New SqlClient.SqlCommand(impex.SelectOrderViewSql & documentId, connection)
            Dim reader As SqlClient.SqlDataReader = command.ExecuteReader
            Do While reader.Read
                Dim lineAmount As Decimal = CDec(reader.Item(StringDecoder.Decode("hšɭͥѤ")) * reader.Item(impex.PriceColumn))
                lineAmount -= (lineAmount / 100) * reader.Item(impex.Discount1Column)
                lineAmount -= (lineAmount / 100) * reader.Item(impex.Discount2Column)
                lineAmount -= (lineAmount / 100) * reader.Item(impex.Discount3Column)
                lineAmount *= 1 + reader.Item(impex.VatColumn) / 100
                lineAmount = Math.Round(lineAmount, 2)
                total += lineAmount
            Loop
            reader.Close()
            connection.Close()
            Return total
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Function
End Module
