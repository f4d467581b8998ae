' Handles a click on agvneubutton by creating one new record from a source row and then pricing
' it. The handler opens its own SqlConnection, reads the source values, derives a run of month
' flags starting at today's month, and builds an insert statement by string concatenation. The
' scalar fetched after the insert is taken as the new record's key. It then reads price levels,
' counts marker matches in rows fetched for that key, and runs one update whose price part depends
' on that count. Finally it reloads ContractGrid, selects the matching row and switches
' KryptonNavigator19 to KryptonPage64; any exception goes to FormDataLoader.ReportError.
Imports System.Data.SqlClient

Partial Public Class ContractForm
    Inherits Form

    ''' <summary>
    ''' The steps run in a fixed order on one connection: read the source, insert, fetch the key,
    ''' read prices, count flags, update. Each step uses values set by the ones before it, so they
    ''' cannot be reordered.
    ''' </summary>
    Private Sub OnSaveClick2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles agvneubutton.Click

        ' Runs outside the Try, so the search box is reset even when a later step throws.
        FormDataLoader.ResetSearchBox()

        ' Assigned only from the first reader and written into the insert statement.
        Dim recordNumber As Long

        Try

            Dim termValue As Integer

            Dim unitPrice As Decimal

            Dim monthCount As Integer

            Dim isMonthly As Boolean
            Dim groupCount As Integer

            Dim priceLevel1 As Decimal
            Dim priceLevel2 As Decimal
            Dim priceLevel3 As Decimal
            Dim priceLevel4 As Decimal
            Dim isActive As Boolean
            Dim baseAmount As Decimal

            Dim referenceNumber As Integer
            Dim addGroupImages As Boolean
            Dim quantity As Integer
            Dim endCustomerAmount As Decimal

            Dim applyPrice As Boolean
            Dim applyTier As Boolean

            ' Every command below shares this one connection, opened once with SQL authentication
            ' from ServerName, DatabaseName, UserName and Password.
            Dim connection As SqlConnection = New SqlConnection
            Dim builder As SqlConnectionStringBuilder = New SqlConnectionStringBuilder
            builder.DataSource = ServerName
            builder.InitialCatalog = DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = UserName
            builder.Password = Password
            connection.ConnectionString = builder.ConnectionString
            connection.Open()

            Dim seriesName As String = StringDecoder.Decode("")
            Dim customerName As String = StringDecoder.Decode("")
            ' The returned key goes into the insert and later into the check that can cancel
            ' applyPrice.
            Dim positionKey As Long = FormDataLoader.ExecuteLongQuery(FormDataLoader.GetTextByNumber(PositionId))

            Dim selectCommand As SqlCommand = New SqlCommand(StringDecoder.Decode(""), connection)
            Dim reader As SqlDataReader = selectCommand.ExecuteReader

            ' Each row overwrites every local, so when several rows come back the last one wins.
            ' With no rows, the numbers and flags keep their defaults and the strings keep their
            ' initial values.
            While reader.Read()

                baseAmount = reader.Item(StringDecoder.Decode("uŶɦͫѲ"))
                seriesName = reader.Item(StringDecoder.Decode("jŢɯͤ"))
                customerName = reader.Item(StringDecoder.Decode(""))
                referenceNumber = reader.Item(StringDecoder.Decode(""))
                recordNumber = reader.Item(StringDecoder.Decode("kť"))
                ' isActive is True only when the column equals the marker string. The same marker
                ' is used for every flag test further down.
                If reader.Item(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then isActive = True Else isActive = False
                quantity = reader.Item(StringDecoder.Decode(""))
                groupCount = reader.Item(StringDecoder.Decode(""))
                endCustomerAmount = reader.Item(StringDecoder.Decode(""))
                termValue = reader.Item(StringDecoder.Decode(""))

                ' Billing mode: 1 clears both flags, 2 sets only isMonthly, and 3 sets both. Any
                ' other value leaves them as they were, which is False unless an earlier row set
                ' them.
                Select Case reader.Item(StringDecoder.Decode(""))
                    Case 1
                        isMonthly = False
                        addGroupImages = False
                    Case 2
                        isMonthly = True
                        addGroupImages = False
                    Case 3
                        isMonthly = True
                        addGroupImages = True
                End Select

                monthCount = reader.Item(StringDecoder.Decode("aťɶͧѳ"))

            End While

            ' The reader must be closed before the next command runs, because the connection
            ' string does not enable multiple active result sets on this connection.
            reader.Close()

            'Monat + 1 in der schleife und bigger 12 mit year + 1
            Dim january As Boolean = False
            Dim february As Boolean = False
            Dim march As Boolean = False
            Dim april As Boolean = False
            Dim may As Boolean = False
            Dim june As Boolean = False
            Dim july As Boolean = False
            Dim august As Boolean = False
            Dim september As Boolean = False
            Dim october As Boolean = False
            Dim november As Boolean = False
            Dim december As Boolean = False

            ' The covered period starts at today's month and year. endYear and currentMonth then
            ' advance from these values.
            Dim startMonth As Long = Date.Now.Month
            Dim startYear As Long = Date.Now.Year
            Dim endYear As Long = startYear
            Dim currentMonth As Long = startMonth

            ' Example: with monthCount 3 and startMonth 11, the flags for November, December and
            ' January are set. currentMonth goes 11, 12, then 13 wraps to 1, endYear becomes
            ' startYear + 1, and endMonth ends as 1.
            For monthIndex As Long = 1 To monthCount
                If currentMonth = 1 Then january = True
                If currentMonth = 2 Then february = True
                If currentMonth = 3 Then march = True
                If currentMonth = 4 Then april = True
                If currentMonth = 5 Then may = True
                If currentMonth = 6 Then june = True
                If currentMonth = 7 Then july = True
                If currentMonth = 8 Then august = True
                If currentMonth = 9 Then september = True
                If currentMonth = 10 Then october = True
                If currentMonth = 11 Then november = True
                If currentMonth = 12 Then december = True

                ' The month advances only between iterations, so after the loop currentMonth is
                ' the last month covered, not the one after it.
                If monthIndex < monthCount Then
                    currentMonth = currentMonth + 1
                    If currentMonth = 13 Then
                        currentMonth = 1
                        endYear = endYear + 1
                    End If
                End If

            Next

            ' If monthCount is 0 or less, the loop never runs: endMonth equals startMonth, endYear
            ' equals startYear, and every month flag stays False. With 12 or more months, all
            ' twelve flags are True and endYear grows once per wrap.
            Dim endMonth As Long = currentMonth

            'Und hier die Werte für die RG zusammen schustern
            Dim sql As String
            Dim newInvoiceId As Long

            sql = StringDecoder.Decode("") 'rechnungsdatum-------------------
            sql = sql & StringDecoder.Decode("") 'aktuelles Datum------------------
            sql = sql & StringDecoder.Decode("") 'rg umme 
            sql = sql & StringDecoder.Decode("") 'rg dt
            ' Decimals are turned into text with ToString under the current culture and then
            ' passed through FormDataLoader.ReplaceDashesWithSlash before being spliced in.
            sql = sql & FormDataLoader.ReplaceDashesWithSlash(baseAmount.ToString) & StringDecoder.Decode("/ĳȭ") 'rg abc
            If isMonthly = True Then sql = sql & StringDecoder.Decode("") Else sql = sql & StringDecoder.Decode("") '============== Monatliche Fakturierung auf True oder False 
            If addGroupImages = True Then sql = sql & StringDecoder.Decode("") Else sql = sql & StringDecoder.Decode("") '============== Gruppen Bilder hinzufügen auf True oder False

            ' The period values are appended in this order: start month, end month, start year,
            ' end year.
            sql = sql & FormDataLoader.ReplaceDashesWithSlash(endCustomerAmount.ToString) & StringDecoder.Decode("") & startMonth.ToString & StringDecoder.Decode("-") & endMonth.ToString & StringDecoder.Decode("-") & startYear.ToString & StringDecoder.Decode("-") & endYear.ToString & StringDecoder.Decode("-") 'endkunde abs -- bis , leistungszeit
            sql = sql & StringDecoder.Decode("") & seriesName & StringDecoder.Decode("$ĮȦ") & customerName & StringDecoder.Decode("")

            ' Each flag appends one of two fragments, and the month flags follow in
            ' January-to-December order.
            If isActive = True Then sql = sql & StringDecoder.Decode("") Else sql = sql & StringDecoder.Decode("")
            If january = True Then sql = sql & StringDecoder.Decode("") Else sql = sql & StringDecoder.Decode("")
            If february = True Then sql = sql & StringDecoder.Decode("") Else sql = sql & StringDecoder.Decode("")
            If march = True Then sql = sql & StringDecoder.Decode("") Else sql = sql & StringDecoder.Decode("")
            If april = True Then sql = sql & StringDecoder.Decode("") Else sql = sql & StringDecoder.Decode("")
            If may = True Then sql = sql & StringDecoder.Decode("") Else sql = sql & StringDecoder.Decode("")
            If june = True Then sql = sql & StringDecoder.Decode("") Else sql = sql & StringDecoder.Decode("")
            If july = True Then sql = sql & StringDecoder.Decode("") Else sql = sql & StringDecoder.Decode("")
            If august = True Then sql = sql & StringDecoder.Decode("") Else sql = sql & StringDecoder.Decode("")
            If september = True Then sql = sql & StringDecoder.Decode("") Else sql = sql & StringDecoder.Decode("")
            If october = True Then sql = sql & StringDecoder.Decode("") Else sql = sql & StringDecoder.Decode("")
            If november = True Then sql = sql & StringDecoder.Decode("") Else sql = sql & StringDecoder.Decode("")
            If december = True Then sql = sql & StringDecoder.Decode("") Else sql = sql & StringDecoder.Decode("")

            ' The date is the first ten characters of today's date as text in the current culture,
            ' so it depends on that culture's date format.
            sql = sql & termValue.ToString & StringDecoder.Decode(".Ħ") & Date.Now.Date.ToString.Substring(0, 10) & StringDecoder.Decode("") & positionKey.ToString & StringDecoder.Decode("-")
            sql = sql & recordNumber.ToString & StringDecoder.Decode("-") & referenceNumber.ToString & StringDecoder.Decode("-") & quantity.ToString & StringDecoder.Decode("-") & groupCount.ToString & StringDecoder.Decode("(")

            Dim insertCommand As SqlCommand = New SqlCommand(sql, connection)
            sql = insertCommand.ExecuteNonQuery

            Dim idCommand As SqlCommand = New SqlCommand(StringDecoder.Decode(""), connection)
            ' The scalar is read right after the insert on the same connection and converted to
            ' Long. This key drives the position query, the final update and the grid selection.
            newInvoiceId = idCommand.ExecuteScalar

            Dim priceCommand As SqlCommand = New SqlCommand(StringDecoder.Decode(""), connection)
            Dim priceReader As SqlDataReader = priceCommand.ExecuteReader
            ' As with the source reader, the last row's price levels and unit price win.
            While priceReader.Read
                priceLevel1 = priceReader.Item(StringDecoder.Decode("iŢɮ̰"))
                priceLevel2 = priceReader.Item(StringDecoder.Decode("iŢɮ̳"))
                priceLevel3 = priceReader.Item(StringDecoder.Decode("iŢɮ̲"))
                priceLevel4 = priceReader.Item(StringDecoder.Decode("iŢɮ̵"))
                unitPrice = priceReader.Item(StringDecoder.Decode(""))
            End While

            priceReader.Close()

            '########################################################################## Positionen der RG anhängen

            Dim flagCount As Short = 0
            ' Both flags start False. Once a row sets one, it stays True for the rest of the loop.
            applyPrice = False
            applyTier = False

            Dim positionCommand As SqlCommand = New SqlCommand(StringDecoder.Decode("") & newInvoiceId.ToString, connection)
            priceReader = positionCommand.ExecuteReader
            ' flagCount adds up over all rows rather than per row. Each row can add up to twelve.
            While priceReader.Read

                If priceReader.Item(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then applyTier = True
                If priceReader.Item(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then applyPrice = True
                If priceReader.Item(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then flagCount = flagCount + 1
                If priceReader.Item(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then flagCount = flagCount + 1
                If priceReader.Item(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then flagCount = flagCount + 1
                If priceReader.Item(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then flagCount = flagCount + 1
                If priceReader.Item(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then flagCount = flagCount + 1
                If priceReader.Item(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then flagCount = flagCount + 1
                If priceReader.Item(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then flagCount = flagCount + 1
                If priceReader.Item(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then flagCount = flagCount + 1
                If priceReader.Item(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then flagCount = flagCount + 1
                If priceReader.Item(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then flagCount = flagCount + 1
                If priceReader.Item(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then flagCount = flagCount + 1
                If priceReader.Item(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then flagCount = flagCount + 1
            End While

            priceReader.Close()

            If applyPrice = True Then
                ' Even when a row asked for applyPrice, it is cleared if this scalar equals the
                ' given string.
                Dim checkCommand As SqlCommand = New SqlCommand(StringDecoder.Decode("") & positionKey.ToString, connection)
                If checkCommand.ExecuteScalar = StringDecoder.Decode("") Then applyPrice = False
            End If

            sql = StringDecoder.Decode("")
            If applyPrice = True Then
                sql = sql & StringDecoder.Decode("") & FormDataLoader.ReplaceDashesWithSlash(unitPrice.ToString)
            Else
                sql = sql & StringDecoder.Decode("")
            End If

            If applyTier = True Then
                ' The tier is chosen from flagCount - 1. For example, flagCount 4 gives 3 and
                ' selects priceLevel2, and flagCount 7 gives 6 and selects priceLevel3. A result
                ' of 0 appends a fixed fragment with no price. A flagCount of 0, or above 12,
                ' matches no case, so nothing is appended.
                Select Case flagCount - 1
                    Case 0
                        sql = sql & StringDecoder.Decode("")
                    Case 1 To 2
                        sql = sql & StringDecoder.Decode("") & FormDataLoader.ReplaceDashesWithSlash(priceLevel1.ToString)
                    Case 3 To 4
                        sql = sql & StringDecoder.Decode("") & FormDataLoader.ReplaceDashesWithSlash(priceLevel2.ToString)
                    Case 5 To 10
                        sql = sql & StringDecoder.Decode("") & FormDataLoader.ReplaceDashesWithSlash(priceLevel3.ToString)
                    Case 11
                        sql = sql & StringDecoder.Decode("") & FormDataLoader.ReplaceDashesWithSlash(priceLevel4.ToString)
                End Select
            End If
            ' The new key is appended last, so the update applies to newInvoiceId.
            sql = sql & StringDecoder.Decode("") & newInvoiceId.ToString

            Dim updateCommand As SqlCommand = New SqlCommand(sql, connection)
            sql = updateCommand.ExecuteNonQuery

            ' The grid is reloaded only after the update, so the selection below sees the new
            ' record with its final values.
            FormDataLoader.FillContractGrid()

            Dim row As DataGridViewRow
            For Each row In ContractGrid.Rows
                ' Rows are matched by converting the first cell with CLng. Every row that does not
                ' match is deselected, leaving at most the new record selected.
                If CLng(row.Cells(0).Value) = newInvoiceId Then row.Selected = True Else row.Selected = False
            Next
            agvspeichernbutton.Visible = False
            KryptonNavigator19.SelectedPage = KryptonPage64
            connection.Close()

        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

End Class
