Partial Module FormDataLoader

#Region "Zahlungsnachricht"

    ''' <summary>
    ''' Runs the periodic batch. The first connection streams rows selected relative to the current
    ''' time minus four hours, while the second runs per-row commands, because a connection with an
    ''' open reader cannot run other commands. Afterwards it either starts or continues a numbered
    ''' run tracked in ContractForm.textfileway, or only logs the current run.
    ''' </summary>
    Public Sub ProcessInvoiceBatch()
        Try
            Dim objConnection As New SqlClient.SqlConnection
            Dim objConnection2 As New SqlClient.SqlConnection

            Dim builder As New SqlClient.SqlConnectionStringBuilder
            Dim sqlcommand As SqlClient.SqlCommand
            Dim output As String

            builder.DataSource = ContractForm.ServerName
            builder.InitialCatalog = ContractForm.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = ContractForm.UserName
            builder.Password = ContractForm.Password
            objConnection.ConnectionString = builder.ConnectionString
            objConnection.Open()
            objConnection2.ConnectionString = builder.ConnectionString
            objConnection2.Open()

            ' The time is inserted through Date.Now.ToString, so its text follows the current
            ' culture.
            sqlcommand = New SqlClient.SqlCommand(StringDecoder.Decode("Zľ") & Date.Now.AddHours(-4).ToString & StringDecoder.Decode("&"), objConnection)

            Dim inq As SqlClient.SqlDataReader = sqlcommand.ExecuteReader()

            While inq.Read

                Try
                    ' The first two per-row commands sit in their own empty Try blocks, so their
                    ' failures are ignored and processing continues with the next command.
                    Dim sqlcommand2 As SqlClient.SqlCommand = New SqlClient.SqlCommand(StringDecoder.Decode("ČÑÇŽÆÆ÷Ș") & inq(StringDecoder.Decode("kť")), objConnection2)
                    output = sqlcommand2.ExecuteNonQuery
                Catch ex As Exception

                End Try
                Try
                    Dim sqlcommand2 As SqlClient.SqlCommand = New SqlClient.SqlCommand(StringDecoder.Decode("ČÑÈŹÆÆ÷Ș") & inq(StringDecoder.Decode("kť")), objConnection2)
                    output = sqlcommand2.ExecuteNonQuery
                Catch ex As Exception

                End Try
                ' The remaining per-row commands are unguarded; a failure here jumps to the outer
                ' catch and skips every later row and the run bookkeeping.
                Dim sqlcommand200 As SqlClient.SqlCommand = New SqlClient.SqlCommand(StringDecoder.Decode("ČÑËĿÆÆ÷Ș") & inq(StringDecoder.Decode("kť")), objConnection2)
                output = sqlcommand200.ExecuteNonQuery

                Dim sqlcommand20 As SqlClient.SqlCommand = New SqlClient.SqlCommand(StringDecoder.Decode("ČÑÈŹÆÆ÷Ș") & inq(StringDecoder.Decode("kť")), objConnection2)
                output = sqlcommand20.ExecuteNonQuery

                Dim sqlcommand2000 As SqlClient.SqlCommand = New SqlClient.SqlCommand(StringDecoder.Decode("ČÑÇґÆÆ÷Ș") & inq(StringDecoder.Decode("kť")), objConnection2)
                output = sqlcommand2000.ExecuteNonQuery

            End While
            inq.Close()
            ' Runs once after all rows, on the second connection.
            Dim sqlcommand0 As SqlClient.SqlCommand = New SqlClient.SqlCommand(StringDecoder.Decode("Čɹ͐ӋҭˏÏËɹ͐ɶѳƂÐѳɪĻÑÈŹņĸŽÖ"), objConnection2)
            output = sqlcommand0.ExecuteNonQuery


            ' A textfileway of -1 means no run number is held yet, so one has to be assigned
            ' before records are written.
            If ContractForm.textfileway = -1 Then
                sqlcommand = New SqlClient.SqlCommand(StringDecoder.Decode("Čͩ͝ѷɱ͑ѥǹħˊÍďɮশ̃ѡƉďॵ̓ӡË"), objConnection)


                ' A positive scalar means earlier runs exist. The new number becomes the scalar
                ' from the next query plus one, and it is then used in the following inserts.
                If sqlcommand.ExecuteScalar > 0 Then
                    sqlcommand = New SqlClient.SqlCommand(StringDecoder.Decode("Čͩ͝ѷɱ͑ѥǹħˊÍďɮശ॥ҥ"), objConnection)
                    ContractForm.textfileway = sqlcommand.ExecuteScalar + 1
                    sqlcommand = New SqlClient.SqlCommand(StringDecoder.Decode("ČɷŐ") & ContractForm.textfileway & StringDecoder.Decode(".Ħ") & Date.Now.ToString & StringDecoder.Decode("%Ĩ"), objConnection)
                    output = sqlcommand.ExecuteNonQuery
                    sqlcommand = New SqlClient.SqlCommand(StringDecoder.Decode("ČɷŐ") & ContractForm.textfileway & StringDecoder.Decode("-") & ContractForm.textfilefakwaynr & StringDecoder.Decode("("), objConnection)
                    output = sqlcommand.ExecuteNonQuery
                Else
                    ' Here the two inserts are built while textfileway is still -1; it becomes 1
                    ' only afterwards.
                    sqlcommand = New SqlClient.SqlCommand(StringDecoder.Decode("Čɷ৬Ə") & Date.Now.ToString & StringDecoder.Decode("%Ĩ"), objConnection)
                    output = sqlcommand.ExecuteNonQuery
                    sqlcommand = New SqlClient.SqlCommand(StringDecoder.Decode("ČɷŐ") & ContractForm.textfileway & StringDecoder.Decode("-") & ContractForm.textfilefakwaynr & StringDecoder.Decode("("), objConnection)
                    output = sqlcommand.ExecuteNonQuery
                    ContractForm.textfileway = 1
                End If
                sqlcommand = New SqlClient.SqlCommand(StringDecoder.Decode("ČɷŐ") & ContractForm.textfileway & StringDecoder.Decode("ͦϯѴҰɶķ"), objConnection)
                output = sqlcommand.ExecuteNonQuery
                sqlcommand = New SqlClient.SqlCommand(StringDecoder.Decode("ČɷŐ") & ContractForm.textfileway & StringDecoder.Decode("ıɤŢŬ४ʡυԲԦĿŖŖ"), objConnection)
                output = sqlcommand.ExecuteNonQuery
                sqlcommand = New SqlClient.SqlCommand(StringDecoder.Decode("ČɷŐ") & ContractForm.textfileway & StringDecoder.Decode("ÿ౔̊"), objConnection)
                output = sqlcommand.ExecuteNonQuery


                ' Resetting textfileneuesagent and reloading textfilefakwaynr must happen before
                ' SaveInvoiceRecord, which runs under the new run number.
                ContractForm.textfileneuesagent = False

                sqlcommand = New SqlClient.SqlCommand(StringDecoder.Decode("Čήѫ") & ContractForm.textfileway, objConnection)
                ' Runs the query once to test for DBNull and again to read the value. An empty
                ' result starts textfilefakwaynr at 1.
                If IsDBNull(sqlcommand.ExecuteScalar) Then
                    ContractForm.textfilefakwaynr = 1
                Else
                    ContractForm.textfilefakwaynr = sqlcommand.ExecuteScalar
                End If



                SaveInvoiceRecord()
            Else
                ' When a run number is already held, only this single command runs, with the
                ' current time and that number.
                sqlcommand = New SqlClient.SqlCommand(StringDecoder.Decode("ČɷŐ") & Date.Now.ToString & StringDecoder.Decode("ċĪŤ") & ContractForm.textfileway, objConnection)
                output = sqlcommand.ExecuteNonQuery
            End If

            objConnection2.Close()
            objConnection.Close()

        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

#End Region

#Region "zahlungsgrid laden"

    ''' <summary>
    ''' Reloads kdrggrid with every row for one fakid, computing status images, amounts and day
    ''' counts per row. It then totals selected cells across the grid into the summary boxes, so the
    ''' summaries always reflect exactly the rows just loaded.
    ''' </summary>
    Public Sub FillInvoiceGrid(ByVal fakid As Long)
        Try
            Dim anzahlzahler As Integer = 0

            Dim neoffen As Decimal = 0

            Dim inibezahlt As Decimal = 0

            Dim inineoffen As Decimal = 0

            Dim offeninsgesamt As Decimal = 0

            Dim ztage As String = StringDecoder.Decode("")
            Dim zinsanteil As String = ""
            Dim datelysübertrag As Boolean = False
            Dim fakidsüber As Long = 0

            Dim builder As SqlClient.SqlConnectionStringBuilder
            Dim sqlcommand As SqlClient.SqlCommand
            Dim sqlConnection1 As SqlClient.SqlConnection
            Dim reader As SqlClient.SqlDataReader

            sqlConnection1 = New SqlClient.SqlConnection

            builder = New SqlClient.SqlConnectionStringBuilder
            builder.DataSource = ContractForm.ServerName
            builder.InitialCatalog = ContractForm.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = ContractForm.UserName
            builder.Password = ContractForm.Password

            sqlConnection1.ConnectionString = builder.ConnectionString
            sqlConnection1.Open()


            CType(ContractForm.kdrggrid, Windows.Forms.DataGridView).Rows.Clear()

            sqlcommand = New SqlClient.SqlCommand(StringDecoder.Decode("Čɹ͐ǷĮዏĬĳɹ͐¸ˏğďɩƅ͇୾ķǸ") & fakid & StringDecoder.Decode("ï"), sqlConnection1)


            reader = sqlcommand.ExecuteReader()

            While reader.Read
                Dim datelyÜbertrag As Boolean

                If IsDBNull(reader(StringDecoder.Decode("єɮшдҭțʽλɱʼʿ"))) Then
                    datelyÜbertrag = True
                Else
                    datelyÜbertrag = False
                End If
                Dim offenstatus As Image

                If datelyÜbertrag = True Then
                    offenstatus = App.Resources.Resources2.NULL
                Else
                    offenstatus = App.Resources.Resources2.tick
                End If

                ' The reference amount comes from CalculateBalance and is rounded to cents, like
                ' the two stored amounts below.
                neoffen = Math.Round(CalculateBalance(reader(StringDecoder.Decode("kť"))), 2)

                inibezahlt = Math.Round(reader(StringDecoder.Decode("є͕ѪѬҸ̀țʽλɱʼʿ")), 2)

                inineoffen = Math.Round(reader(StringDecoder.Decode("єͧҾҭ৞ҁҙҬӪɴțʽλɱʼʿ")), 2)

                ' The remainder is the balance minus the two stored amounts. For example, 100 − 30
                ' − 0 = 70 gives the half-paid image, 100 − 100 − 0 = 0 gives the paid image, and
                ' any negative result is shown as 0.
                offeninsgesamt = neoffen - inibezahlt - inineoffen

                Dim bezahltstatus As Image

                If offeninsgesamt <= 0 Then
                    bezahltstatus = App.Resources.Resources2.money
                    offeninsgesamt = 0
                Else
                    If inibezahlt = 0 Then
                        bezahltstatus = App.Resources.Resources2.NULL
                    Else
                        bezahltstatus = App.Resources.Resources2.moneyhalf
                    End If
                End If

                Dim kreuzstatus As Image

                ' The same column and value test drives the cross image, the second image, the row
                ' code and datelysübertrag, so all four change together.
                If reader(StringDecoder.Decode("ҳɲѦѴΰƎ")) = StringDecoder.Decode("Pűɷͤ") Then
                    kreuzstatus = App.Resources.Resources2.cross
                Else
                    kreuzstatus = App.Resources.Resources2.NULL
                End If

                Dim ruecklastschriftstatus As Image

                If reader(StringDecoder.Decode("ҳɲѦѴΰƎ")) = StringDecoder.Decode("Pűɷͤ") Then
                    ruecklastschriftstatus = App.Resources.Resources2.ruecklastschrift
                Else
                    ruecklastschriftstatus = App.Resources.Resources2.NULL
                End If

                Dim zeilynr As String

                If reader(StringDecoder.Decode("ҳɲѦѴΰƎ")) = StringDecoder.Decode("Pűɷͤ") Then
                    zeilynr = StringDecoder.Decode("NŒ")
                Else
                    zeilynr = StringDecoder.Decode("Pņ")
                End If

                Dim zeilyzahlaktr As String = reader(StringDecoder.Decode("͹"))

                ' Left-pads the number to five characters with the decoded pad character, then
                ' pads the two-character part, and prefixes another column's text.
                While zeilyzahlaktr.Length < 5
                    zeilyzahlaktr = StringDecoder.Decode("1") & zeilyzahlaktr
                End While

                Dim zeilyzahlmon As String = reader(StringDecoder.Decode("hūɭͣѵ"))

                If zeilyzahlmon.Length = 1 Then
                    zeilyzahlmon = StringDecoder.Decode("1") & zeilyzahlmon
                End If

                zeilyzahlaktr = reader(StringDecoder.Decode("nŢɪͳ")).ToString & zeilyzahlmon & zeilyzahlaktr

                If reader(StringDecoder.Decode("ҳɲѦѴΰƎ")) = StringDecoder.Decode("Pűɷͤ") Then
                    datelysübertrag = True
                Else
                    datelysübertrag = False
                End If

                ' A zero in this column leaves the interest cell with the decoded empty text;
                ' otherwise the value is formatted by FormatFixedLengthCode and given a suffix.
                ' The raw value also goes to cell 15.
                If reader(StringDecoder.Decode("ʩѺ")) = 0 Then
                    zinsanteil = StringDecoder.Decode("")
                Else

                    zinsanteil = FormatFixedLengthCode(reader(StringDecoder.Decode("ʩѺ")), 2, 2) & StringDecoder.Decode("$")
                End If

                fakidsüber = reader(StringDecoder.Decode("ʩѺ"))

                ' When this column is null, the day count runs from a stored date to today and is
                ' wrapped in a decoded prefix and suffix. Otherwise it is the span between two
                ' stored dates, unwrapped. Both use whole dates, so TotalDays is an integer.
                If IsDBNull(reader(StringDecoder.Decode("є۫ډƯΦմğҿЀౠුࠣतੀ൮șѡɾřҔżࢤŞࠌѣୌʣ௨ũૻČтԇЅ"))) = True Then
                    Dim datenow As Date = Date.Now
                    Dim datetilltoday As Date = datenow.Date
                    Dim datefromdb As Date = reader(StringDecoder.Decode("єͧысъҡįɴаӃ"))
                    Dim dateinitdb As TimeSpan = datetilltoday.Subtract(datefromdb.Date)
                    ztage = CInt(dateinitdb.TotalDays)

                    ' Only one-digit counts are padded; a negative count such as "-3" already has
                    ' two characters and stays as is.
                    If ztage.Length = 1 Then
                        ztage = StringDecoder.Decode("1") & ztage
                    End If

                    ztage = StringDecoder.Decode("Z") & ztage & StringDecoder.Decode("\")


                Else
                    Dim datefromdb As Date = reader(StringDecoder.Decode("є۫ցěҵļɯӲалၨ฼๥ૢ"))
                    Dim datetilltoday As Date = datefromdb.Date
                    Dim datefirstowsdb As Date = reader(StringDecoder.Decode("єͫɶҾҭde"))
                    Dim dateinitdb As TimeSpan = datetilltoday.Subtract(datefirstowsdb.Date)
                    ztage = CInt(dateinitdb.TotalDays)

                    If ztage.Length = 1 Then
                        ztage = StringDecoder.Decode("1") & ztage
                    End If
                End If

                With CType(ContractForm.kdrggrid, Windows.Forms.DataGridView).Rows
                    ' The cell indexes are 9 for the balance, 10 and 11 for the stored amounts, 12
                    ' for the remainder, 13 for interest, 14 for days and 16 for datelysübertrag;
                    ' the summary loop below depends on this order.
                    .Add(reader(StringDecoder.Decode("kť")).ToString, offenstatus, bezahltstatus, kreuzstatus, ruecklastschriftstatus, zeilynr, zeilyzahlaktr, CDate(reader(StringDecoder.Decode("єͧҾҭ"))), CDbl(Math.Round(reader(StringDecoder.Decode("")), 2)), Convert.ToDouble(neoffen), Convert.ToDouble(inibezahlt), Convert.ToDouble(inineoffen), Convert.ToDouble(offeninsgesamt), zinsanteil, ztage, CDbl(fakidsüber), datelysübertrag)
                End With
            End While
            reader.Close()
            sqlConnection1.Close()

            Dim betragzielanz As Decimal = 0
            Dim offenzielanz As Decimal = 0
            Dim bezahlzielanz As Decimal = 0
            Dim ausfallzielanz As Decimal = 0
            Dim zahlgeschwindigkeitzahl As Decimal = 0

            For Each row As Windows.Forms.DataGridViewRow In CType(ContractForm.kdrggrid, Windows.Forms.DataGridView).Rows
                betragzielanz += CDec(row.Cells(9).Value)
                offenzielanz += CDec(row.Cells(12).Value)
                bezahlzielanz += CDec(row.Cells(10).Value)
                ausfallzielanz += CDec(row.Cells(11).Value)

                ' Counts marked with the decoded prefix are skipped, so only closed spans enter
                ' the average. For example, 10, 20 and one marked row average to 15.
                If row.Cells(14).Value.ToString.StartsWith(StringDecoder.Decode("Z")) = False Then
                    zahlgeschwindigkeitzahl += CDec(row.Cells(14).Value)
                    anzahlzahler += 1
                End If

                ' The interest cell is struck through when datelysübertrag is False.
                If CBool(row.Cells(16).Value) = True Then
                    row.Cells(13).Style.Font = New Drawing.Font(StringDecoder.Decode(""), 8, System.Drawing.FontStyle.Regular)
                Else
                    row.Cells(13).Style.Font = New Drawing.Font(StringDecoder.Decode(""), 8, System.Drawing.FontStyle.Strikeout)
                End If
            Next
            ' The guard prevents a division by zero when no row has a closed day count; the
            ' average then stays 0.
            If anzahlzahler > 0 Then
                zahlgeschwindigkeitzahl = zahlgeschwindigkeitzahl / anzahlzahler
            End If

            ' Each total is prefixed with the same decoded text and formatted by
            ' FormatFixedLengthCode. The day average uses different width and decimal arguments.
            ContractForm.CustomerAmountBox.Text = StringDecoder.Decode("Ԁੀ") & FormatFixedLengthCode(betragzielanz, 6, 2)
            ContractForm.CustomerOpenBox.Text = StringDecoder.Decode("Ԁੀ") & FormatFixedLengthCode(offenzielanz, 6, 2)
            ContractForm.CustomerPaidBox.Text = StringDecoder.Decode("Ԁੀ") & FormatFixedLengthCode(bezahlzielanz, 6, 2)
            ContractForm.DefaultBox.Text = StringDecoder.Decode("Ԁੀ") & FormatFixedLengthCode(ausfallzielanz, 6, 2)
            ContractForm.PaymentTermBox.Text = StringDecoder.Decode("Ԁੀ") & FormatFixedLengthCode(zahlgeschwindigkeitzahl, 3, 1)
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

#End Region

End Module
