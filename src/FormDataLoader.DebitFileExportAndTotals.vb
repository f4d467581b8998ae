Partial Module FormDataLoader
    ''' <summary>
    ''' Builds one fixed-width export text made of a header, one block per row of the detail query,
    ''' and a trailer with counts and sums. The user then saves the text, and may choose to run a
    ''' follow-up command and reinitialise the invoice forms.
    ''' </summary>
    Public Sub ExportReport()
        Try
            Dim saveDialog As New SaveFileDialog
            Dim output As String = StringDecoder.Decode("öųÓÏÛÓËÙàØèÌ×ÌàìÐÌËàֶáíØÜØÝóãÒçĢËÎÓϾÍÇįѬ۰֣ۧءЦÕËÖÓȦÑÛÛùõìôÕÏÅǶ֪ܦ")
            Dim connection As New System.Data.SqlClient.SqlConnection
            Dim builder As New System.Data.SqlClient.SqlConnectionStringBuilder
            Dim rowCount As Integer = 0
            builder.DataSource = My.Forms.ContractForm.ServerName
            builder.InitialCatalog = My.Forms.ContractForm.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = My.Forms.ContractForm.UserName
            builder.Password = My.Forms.ContractForm.Password
            connection.ConnectionString = builder.ConnectionString
            connection.Open()
            Dim codeTotal As Long = 0
            Dim valueTotal As Long = 0
            Dim grandTotal As Decimal = 0
            Dim temp As String
            output += StringDecoder.Decode("4ĲȰ̹")
            output += StringDecoder.Decode("@")
            output += StringDecoder.Decode("NŊ")
            Dim command As New System.Data.SqlClient.SqlCommand(StringDecoder.Decode("öųÓÏÛÓËÙà؁Ïáñ"), connection)
            Dim headerId As String = CStr(command.ExecuteScalar)
            ' Each field is cut to a fixed width. Identifier and amount fields are then padded on
            ' the left with a decoded fill fragment, and name fields on the right. headerId is 8
            ' characters wide and is repeated in every detail block.
            If headerId.Length > 8 Then headerId = headerId.Substring(0, 8)
            While headerId.Length < 8
                headerId = StringDecoder.Decode("1") & headerId
            End While
            output += headerId
            output += StringDecoder.Decode("МÍËàùÓÑàìÐÌËàùÓÑÙÓÎàÐàùÍȬ۰ۧ")
            command = New System.Data.SqlClient.SqlCommand(StringDecoder.Decode("öųÓÏÛÓËÙà٪ͅæË"), connection)
            Dim headerName As String = CStr(command.ExecuteScalar)
            ' headerName is 27 characters wide, cut and padded on the right, and is repeated in
            ' every detail block.
            If headerName.Length > 27 Then headerName = headerName.Substring(0, 27)
            While headerName.Length < 27
                headerName = headerName & StringDecoder.Decode("!")
            End While
            output += headerName
            ' Takes characters 0–1, 3–4 and 8–9 of the current-culture date-time string. With a
            ' dd.MM.yyyy layout these are the day, the month and the last two digits of the year.
            output += DateTime.Now.ToString.Substring(0, 2) & DateTime.Now.ToString.Substring(3, 2) & DateTime.Now.ToString.Substring(8, 2)
            output += StringDecoder.Decode("$ģȢ̡")
            command = New System.Data.SqlClient.SqlCommand(StringDecoder.Decode("öųÓÏÛÓËÙàչͬò˨Î˱"), connection)
            Dim headerNumber As String = CStr(command.ExecuteScalar)
            ' headerNumber is 10 characters wide and padded on the left.
            If headerNumber.Length > 10 Then headerNumber = headerNumber.Substring(0, 10)
            While headerNumber.Length < 10
                headerNumber = StringDecoder.Decode("1") & headerNumber
            End While
            output += headerNumber
            output += StringDecoder.Decode("ŴĬĶ")
            For i As Integer = 1 To 47
                output += StringDecoder.Decode("!")
            Next
            output += StringDecoder.Decode("0")
            ' Each row of this reader becomes one detail block, and rowCount, codeTotal,
            ' valueTotal and grandTotal accumulate here for the trailer.
            command = New System.Data.SqlClient.SqlCommand(StringDecoder.Decode("óõÔÒù؄¿Ì"), connection)
            Dim reader As System.Data.SqlClient.SqlDataReader = command.ExecuteReader
            While reader.Read
                rowCount += 1
                output += StringDecoder.Decode("4ĲȺ̶")
                output += StringDecoder.Decode("B")
                output += StringDecoder.Decode("ŴĬĶ")
                temp = CStr(reader.Item(StringDecoder.Decode("aŮɻ")))
                If temp.Length > 8 Then temp = temp.Substring(0, 8)
                While temp.Length < 8
                    temp = StringDecoder.Decode("1") & temp
                End While
                output += temp
                ' codeTotal and valueTotal add up the truncated, padded field text, so the trailer
                ' sums match what was written rather than the raw database values.
                codeTotal += CInt(temp)
                temp = CStr(reader.Item(StringDecoder.Decode("hŶɮ")))
                If temp.Length > 10 Then temp = temp.Substring(0, 10)
                While temp.Length < 10
                    temp = StringDecoder.Decode("1") & temp
                End While
                output += temp
                valueTotal += CLng(temp)
                output += StringDecoder.Decode("ŴĬĶ")
                output += StringDecoder.Decode("2Ĵ")
                output += StringDecoder.Decode("3Ĳȱ")
                output += StringDecoder.Decode("!")
                output += StringDecoder.Decode("ŴĬĶ")
                output += headerId
                output += headerNumber
                ' Calls a Math method, named by the decoded string, through late binding with the
                ' row's betrag and 2. The Decimal result is added to grandTotal and also formatted
                ' for this block.
                Dim amount As Decimal = CDec(Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(Math), StringDecoder.Decode("Wūɶͬѥ"), New Object() {reader.Item("betrag"), 2}, Nothing, Nothing, Nothing))
                grandTotal += amount
                temp = CStr(amount)
                ' The amount text goes through ExtractDigitsKey and is then left-padded to 11
                ' characters. It is never truncated, so a longer result widens the block.
                temp = ExtractDigitsKey(temp)
                While temp.Length < 11
                    temp = StringDecoder.Decode("1") & temp
                End While
                output += temp
                output += StringDecoder.Decode("#Ģȡ")
                ' Two 27-character name fields follow, each right-padded in the same way as
                ' headerName.
                temp = CStr(reader.Item(StringDecoder.Decode("`ͅ÷Ѡ")))
                If temp.Length > 27 Then temp = temp.Substring(0, 27)
                While temp.Length < 27
                    temp = temp & StringDecoder.Decode("!")
                End While
                output += temp
                output += StringDecoder.Decode("ŴĬĶ")
                output += headerName

                temp = CStr(reader.Item(StringDecoder.Decode("`ϥť΄ȭ")))
                If temp.Length > 27 Then temp = temp.Substring(0, 27)
                While temp.Length < 27
                    temp = temp & StringDecoder.Decode("!")
                End While
                output += temp
                output += StringDecoder.Decode("0")
                output += StringDecoder.Decode("""ġ")
                output += StringDecoder.Decode("2ı")
                ' 58 fill fragments and then 11 more end each detail block.
                For i As Integer = 1 To 58
                    output += StringDecoder.Decode("!")
                Next
                For i As Integer = 1 To 11
                    output += StringDecoder.Decode("!")
                Next
            End While
            reader.Close()
            output += StringDecoder.Decode("4ĲȰ̹")
            output += StringDecoder.Decode("D")
            output += StringDecoder.Decode("%Ĥȣ̢С")
            ' Trailer layout: rowCount in 7 characters, valueTotal and codeTotal in 17 each,
            ' grandTotal via ExtractDigitsKey in 13, then 51 fill fragments.
            temp = CStr(rowCount)
            While temp.Length < 7
                temp = StringDecoder.Decode("1") & temp
            End While
            output += temp

            output += StringDecoder.Decode("ŴĬĶ")
            temp = CStr(valueTotal)
            While temp.Length < 17
                temp = StringDecoder.Decode("1") & temp
            End While
            output += temp
            temp = CStr(codeTotal)
            While temp.Length < 17
                temp = StringDecoder.Decode("1") & temp
            End While
            output += temp
            temp = CStr(grandTotal)
            temp = ExtractDigitsKey(temp)
            While temp.Length < 13
                temp = StringDecoder.Decode("1") & temp
            End While
            output += temp
            For i As Integer = 1 To 51
                output += StringDecoder.Decode("!")
            Next
            ' The whole export is a single string stored at index 1 of LineBuffer.Lines with
            ' LineCount set to 1, and SaveLines writes it from there.
            LineBuffer.Lines(1) = output
            LineBuffer.LineCount = 1
            saveDialog.Title = StringDecoder.Decode("ÂÕÛØÂÙàýôÖùõÓÖØÚÙÕÑ")
            saveDialog.FileName = StringDecoder.Decode("ÂÕÛØÂÙàØÓÚôàýôÖùõÓÖØÚÙÕÑ͵Ѭ")
            If saveDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                LineBuffer.SaveLines(saveDialog.FileName)
                ' The follow-up command and InitializeInvoiceForms run only when the user answers
                ' Yes. Cancelling the save dialog skips this prompt altogether, and the connection
                ' stays open until afterwards.
                If ComponentFactory.Krypton.Toolkit.KryptonMessageBox.Show(StringDecoder.Decode("ÂÕÛØÂÙà×ÓÖÕßàͱÍÇà×ÙÕÑÌàÕèÌàÂÏïôËÙÌàýôÖùõÓÖØÚÙÕÑàûÖÓÚãÒ¾"), StringDecoder.Decode("!"), System.Windows.Forms.MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                    command = New System.Data.SqlClient.SqlCommand(StringDecoder.Decode("ü"), connection)
                    temp = command.ExecuteNonQuery
                    InitializeInvoiceForms()
                End If
            End If
            connection.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Sums a total for each line of the query for recordId, then makes a second pass over the same
    ''' query to adjust the sum. On any exception, ReportError runs and the function returns the
    ''' default Decimal, 0.
    ''' </summary>
    Public Function CalculateBalance(ByVal recordId As Long) As Decimal
        Try
            Dim connection As New System.Data.SqlClient.SqlConnection
            Dim builder As New System.Data.SqlClient.SqlConnectionStringBuilder
            Dim total As Decimal = 0
            builder.DataSource = My.Forms.ContractForm.ServerName
            builder.InitialCatalog = My.Forms.ContractForm.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = My.Forms.ContractForm.UserName
            builder.Password = My.Forms.ContractForm.Password
            connection.ConnectionString = builder.ConnectionString
            connection.Open()
            Dim command As New System.Data.SqlClient.SqlCommand(StringDecoder.Decode("ÊÈóÌòôôàýóÑØÓàÂÏÐ۴") & CStr(recordId), connection)
            Dim reader As System.Data.SqlClient.SqlDataReader = command.ExecuteReader
            While reader.Read
                ' Each line starts as the product of two row fields. Each of the three reductions
                ' takes its percentage of the already-reduced amount, and a final percentage is
                ' then added. Example: 2 × 50 = 100; reduce by 10% → 90; by 0% → 90; by 0% → 90;
                ' add 19% → 107.1.
                Dim lineTotal As Decimal = reader.Item(StringDecoder.Decode("hšɭͥѤ")) * reader.Item(StringDecoder.Decode("ď"))
                lineTotal -= (lineTotal / 100) * reader.Item(StringDecoder.Decode("ã"))
                lineTotal -= (lineTotal / 100) * reader.Item(StringDecoder.Decode("ă"))
                lineTotal -= (lineTotal / 100) * reader.Item(StringDecoder.Decode("ă"))
                lineTotal = lineTotal * (1 + (reader.Item(StringDecoder.Decode("Ć")) / 100))
                total += lineTotal
            End While
            reader.Close()
            command = New System.Data.SqlClient.SqlCommand(StringDecoder.Decode("ÊÈóÌòôôàýóÑØÓàÂÏÐ۴") & CStr(recordId), connection)
            reader = command.ExecuteReader
            While reader.Read
                ' In the second pass, a row whose field equals the decoded value subtracts its
                ' percentage of the running total, and every row adds another field's value.
                ' Because of this, row order changes the result.
                If reader.Item(StringDecoder.Decode("ď")) = StringDecoder.Decode("Pűɷͤ") Then
                    total -= (reader.Item(StringDecoder.Decode("Ć")) * total) / 100
                End If
                total += reader.Item(StringDecoder.Decode("ĉ"))
            End While
            reader.Close()
            connection.Close()
            Return total
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Function
    ''' <summary>
    ''' Uses the same per-line totals, then subtracts the percentage returned by a separate scalar
    ''' query: a total of 200 with 5 gives 200 − 10 = 190. Returns 0 on exception.
    ''' </summary>
    Public Function CalculateTaxTotal(ByVal recordId As Long) As Decimal
        Try
            Dim connection As New System.Data.SqlClient.SqlConnection
            Dim builder As New System.Data.SqlClient.SqlConnectionStringBuilder
            Dim total As Decimal = 0
            builder.DataSource = My.Forms.ContractForm.ServerName
            builder.InitialCatalog = My.Forms.ContractForm.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = My.Forms.ContractForm.UserName
            builder.Password = My.Forms.ContractForm.Password
            connection.ConnectionString = builder.ConnectionString
            connection.Open()
            Dim command As New System.Data.SqlClient.SqlCommand(StringDecoder.Decode("ÊÈóÌòôôàýóÑØÓàÂÏÐ۴") & CStr(recordId), connection)
            Dim reader As System.Data.SqlClient.SqlDataReader = command.ExecuteReader
            While reader.Read
                Dim lineTotal As Decimal = reader.Item(StringDecoder.Decode("hšɭͥѤ")) * reader.Item(StringDecoder.Decode("ď"))
                lineTotal -= (lineTotal / 100) * reader.Item(StringDecoder.Decode("ă"))
                lineTotal -= (lineTotal / 100) * reader.Item(StringDecoder.Decode("ă"))
                lineTotal -= (lineTotal / 100) * reader.Item(StringDecoder.Decode("ă"))
                lineTotal = lineTotal * (1 + (reader.Item(StringDecoder.Decode("Ć")) / 100))
                total += lineTotal
            End While
            reader.Close()
            command = New System.Data.SqlClient.SqlCommand(StringDecoder.Decode("ÊÈóÌÆÔÛÒÓàÑÕØÙØÚÙ۳") & CStr(recordId), connection)
            total -= (command.ExecuteScalar * total) / 100
            connection.Close()
            Return total
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Function
    ''' <summary>
    ''' Returns only the sum of the per-line totals, including the three reductions and the added
    ''' percentage, without the later adjustments of CalculateBalance or CalculateTaxTotal; returns
    ''' 0 on exception.
    ''' </summary>
    Public Function CalculateDiscountedTotal(ByVal recordId As Long) As Decimal
        Try
            Dim connection As New System.Data.SqlClient.SqlConnection
            Dim builder As New System.Data.SqlClient.SqlConnectionStringBuilder
            Dim total As Decimal = 0
            builder.DataSource = My.Forms.ContractForm.ServerName
            builder.InitialCatalog = My.Forms.ContractForm.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = My.Forms.ContractForm.UserName
            builder.Password = My.Forms.ContractForm.Password
            connection.ConnectionString = builder.ConnectionString
            connection.Open()
            Dim command As New System.Data.SqlClient.SqlCommand(StringDecoder.Decode("ÊÈóÌòôôàýóÑØÓàÂÏÐ۴") & CStr(recordId), connection)
            Dim reader As System.Data.SqlClient.SqlDataReader = command.ExecuteReader
            While reader.Read
                Dim lineTotal As Decimal = reader.Item(StringDecoder.Decode("hšɭͥѤ")) * reader.Item(StringDecoder.Decode("ď"))
                lineTotal -= (lineTotal / 100) * reader.Item(StringDecoder.Decode("ă"))
                lineTotal -= (lineTotal / 100) * reader.Item(StringDecoder.Decode("ă"))
                lineTotal -= (lineTotal / 100) * reader.Item(StringDecoder.Decode("ă"))
                lineTotal = lineTotal * (1 + (reader.Item(StringDecoder.Decode("Ć")) / 100))
                total += lineTotal
            End While
            reader.Close()
            connection.Close()
            Return total
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Function
    ''' <summary>
    ''' Applies no reductions: each line is the product of the two fields times (1 + rate/100), so 2
    ''' × 50 with 7 gives 107. Returns 0 on exception.
    ''' </summary>
    Public Function CalculateCompoundTotal(ByVal recordId As Long) As Decimal
        Try
            Dim connection As New System.Data.SqlClient.SqlConnection
            Dim builder As New System.Data.SqlClient.SqlConnectionStringBuilder
            Dim total As Decimal = 0
            builder.DataSource = My.Forms.ContractForm.ServerName
            builder.InitialCatalog = My.Forms.ContractForm.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = My.Forms.ContractForm.UserName
            builder.Password = My.Forms.ContractForm.Password
            connection.ConnectionString = builder.ConnectionString
            connection.Open()
            Dim command As New System.Data.SqlClient.SqlCommand(StringDecoder.Decode("ÊÈóÌòôôàýóÑØÓàÂÏÐ۴") & CStr(recordId), connection)
            Dim reader As System.Data.SqlClient.SqlDataReader = command.ExecuteReader
            While reader.Read
                Dim lineTotal As Decimal = reader.Item(StringDecoder.Decode("hšɭͥѤ")) * reader.Item(StringDecoder.Decode("ď"))
                lineTotal = lineTotal * (1 + (reader.Item(StringDecoder.Decode("Ć")) / 100))
                total += lineTotal
            End While
            reader.Close()
            connection.Close()
            Return total
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Function
    ''' <summary>
    ''' Passes the same id straight to InvoiceReport.LoadInvoice.
    ''' </summary>
    Public Sub ArchiveRecord(ByVal recordId As Long)
        InvoiceReport.LoadInvoice(recordId)
    End Sub
    ''' <summary>
    ''' Appends a dated entry to the stored note text for recordId. Environment.NewLine is placed
    ''' between the old and new text only when the stored text differs from the decoded comparison
    ''' value. The new entry is the ten-character date prefix, a decoded separator and the note.
    ''' </summary>
    Public Sub AppendDatedNote(ByVal recordId As Long, ByVal note As String)
        Try
            Dim noteText As String
            Dim existing As String
            Dim command As System.Data.SqlClient.SqlCommand
            Dim builder As New System.Data.SqlClient.SqlConnectionStringBuilder
            Dim result As String
            Dim connection As New System.Data.SqlClient.SqlConnection
            builder.DataSource = My.Forms.ContractForm.ServerName
            builder.InitialCatalog = My.Forms.ContractForm.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = My.Forms.ContractForm.UserName
            builder.Password = My.Forms.ContractForm.Password
            connection.ConnectionString = builder.ConnectionString
            connection.Open()
            command = New System.Data.SqlClient.SqlCommand(StringDecoder.Decode("ÂÏËÛÕÑàýóÑØÓàÓÖàÂÏÐۣ") & CStr(recordId), connection)
            existing = CStr(command.ExecuteScalar)
            If existing <> StringDecoder.Decode("") Then
                noteText = System.Environment.NewLine
            Else
                noteText = StringDecoder.Decode("")
            End If
            noteText = existing & noteText & DateTime.Now.ToString.Substring(0, 10) & StringDecoder.Decode("!") & note
            ' Single quotes are doubled across the whole combined text, so apostrophes in old or
            ' new entries stay inside the SQL string literal. recordId is appended as text to
            ' select the row.
            command = New System.Data.SqlClient.SqlCommand(StringDecoder.Decode("ÂÜÓĦÓàÂÌËàÖÓÃàõôÙÓàÓÖàÂÏÐۣ") & noteText.Replace("'", "''") & StringDecoder.Decode("ý") & CStr(recordId), connection)
            result = command.ExecuteNonQuery
            connection.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub
End Module
