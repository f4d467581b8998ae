Imports System.Data.SqlClient

Partial Module FormDataLoader
    ''' <summary>
    ''' Gathers values for one address, computes a discounted line total, runs an insert built from
    ''' them, then runs one of two update commands chosen by booked. Every command shares the single
    ''' connection opened here. Any exception goes to ReportError and is not rethrown, so callers
    ''' cannot tell whether any command ran.
    ''' </summary>
    Sub PostDebitEntry(ByVal addressId As Long, ByVal booked As Boolean)
        Try
            Dim tp As Date
            Dim rabattonr As String

            Dim rab As Decimal
            Dim rabattz As Decimal
            Dim cmd As SqlCommand
            Dim vk1 As Decimal
            Dim rech1 As Decimal
            Dim text As String
            Dim nr As String
            Dim akt As String
            Dim result As String
            Dim reader As SqlDataReader
            Dim tkz As String
            Dim sqc As SqlConnectionStringBuilder
            Dim sqz As SqlConnection
            Dim pp As String
            ' The connection uses SQL Server authentication (IntegratedSecurity False), with
            ' server, database, user and password taken from ContractForm.
            sqz = New SqlConnection
            sqc = New SqlConnectionStringBuilder
            pp = StringDecoder.Decode("")
            sqc.DataSource = My.Forms.ContractForm.ServerName
            sqc.InitialCatalog = My.Forms.ContractForm.DatabaseName
            sqc.IntegratedSecurity = False
            sqc.UserID = My.Forms.ContractForm.UserName
            sqc.Password = My.Forms.ContractForm.Password
            sqz.ConnectionString = sqc.ConnectionString
            sqz.Open()
            ' addressId is appended to the command text as a number, so this query is scoped to
            ' that one address.
            cmd = New SqlCommand(StringDecoder.Decode("") & addressId, sqz)
            reader = cmd.ExecuteReader()
            ' These defaults remain in use if the reader returns no rows. In that case tp also
            ' keeps its default Date value for the later substring step.
            tkz = StringDecoder.Decode("")
            rabattonr = StringDecoder.Decode("")
            text = StringDecoder.Decode("")
            nr = StringDecoder.Decode("")
            ' Each row overwrites every variable, so if several rows come back only the last row's
            ' values reach the insert.
            While reader.Read()
                rab = reader(StringDecoder.Decode(""))

                nr = reader(StringDecoder.Decode(""))
                ' When the read value equals the default, nr is composed from two other columns
                ' joined by a separator.
                If nr = StringDecoder.Decode("") Then
                    nr = reader(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode(".ġ") + reader(StringDecoder.Decode(""))
                End If

                ' Capped at 50 characters, so a 60-character value keeps only its first 50.
                If nr.Length > 50 Then
                    nr = nr.Substring(0, 50)
                End If

                text = reader(StringDecoder.Decode("aŮɻ"))
                rabattonr = reader(StringDecoder.Decode(""))
                rabattz = reader(StringDecoder.Decode(""))
                tkz = reader(StringDecoder.Decode(""))
                ' Left-pads until tkz is at least 5 characters; a 3-character value gets two pad
                ' characters, and longer values are left untouched.
                While tkz.Length < 5
                    tkz = StringDecoder.Decode("1") + tkz
                End While
                pp = reader(StringDecoder.Decode("hūɭͣѵ"))
                ' Padded only when pp is exactly one character; empty or longer values pass
                ' through unchanged.
                If pp.Length = 1 Then
                    pp = StringDecoder.Decode("1") + pp
                End If
                ' The final tkz is another column's text, followed by pp, followed by the padded
                ' tkz from above. It is later embedded in akt.
                tkz = CStr(reader(StringDecoder.Decode("nŢɪͳ"))) + pp + tkz
                tp = reader(StringDecoder.Decode(""))

            End While
            reader.Close()
            ' rech1 must start at zero because the loop below only adds to it.
            rech1 = 0

            cmd = New SqlCommand(StringDecoder.Decode("") & addressId, sqz)


            reader = cmd.ExecuteReader()
            While reader.Read()
                ' Per row: a product of two columns, then three percentage reductions, then a
                ' percentage increase. The reductions compound: 2 × 50 = 100, less 10% gives 90,
                ' less 10% again gives 81 (not 80), and +19% gives 96.39.
                vk1 = reader(StringDecoder.Decode("hšɭͥѤ")) * reader(StringDecoder.Decode(""))
                vk1 = vk1 - vk1 / 100 * reader(StringDecoder.Decode(""))

                vk1 = vk1 - vk1 / 100 * reader(StringDecoder.Decode(""))
                vk1 = vk1 - vk1 / 100 * reader(StringDecoder.Decode(""))
                vk1 = vk1 * (1 + (reader(StringDecoder.Decode("")) / 100))
                rech1 = rech1 + vk1
            End While
            reader.Close()
            ' The total discount rabattz is applied once to the summed total, so 96.39 with 5
            ' becomes 91.5705.
            rech1 = rech1 - (rabattz * rech1) / 100

            cmd = New SqlCommand(StringDecoder.Decode("") & addressId, sqz)
            ' The scalar result decides how akt is formed. A value above 1 builds akt from tkz
            ' plus characters 0–5 and 8–9 of tp's culture-dependent string form. With a dd.MM.yyyy
            ' culture, that keeps day and month with their dots plus the last two year digits.
            If cmd.ExecuteScalar() > 1 Then
                akt = StringDecoder.Decode("QŅȡ") + tkz + StringDecoder.Decode("%ŲɬͯС") + CStr(tp).Substring(0, 6) + CStr(tp).Substring(8, 2)
            Else
                ' Otherwise akt is read directly from a second scalar query for the address.
                cmd = New SqlCommand(StringDecoder.Decode("") & addressId, sqz)
                akt = cmd.ExecuteScalar()
            End If


            ' The current date is the first 10 characters of the culture-dependent DateTime text.
            ' Text fields have single quotes doubled, and the amount is the discounted total minus
            ' rab, passed through ReplaceDashesWithSlash.
            cmd = New SqlCommand(StringDecoder.Decode("") + DateTime.Now.ToString().Substring(0, 10) + StringDecoder.Decode("$ĮȦ") + Replace(rabattonr, "'", "''") + StringDecoder.Decode("$ĮȦ") + Replace(text, "'", "''") + StringDecoder.Decode("$ĮȦ") + Replace(nr, "'", "''") + StringDecoder.Decode("%ĭ") + ReplaceDashesWithSlash(CStr(rech1 - rab)) + StringDecoder.Decode(".Ħ") + akt + StringDecoder.Decode("%Ĩ"), sqz)
            result = cmd.ExecuteNonQuery()
            ' The note and log entry follow the insert, so they are only written if the insert did
            ' not throw.
            AppendDatedNote(addressId, StringDecoder.Decode(""))
            InsertLogEntry(StringDecoder.Decode("") + GenerateDocumentNumber(addressId) + StringDecoder.Decode(""))
            ' booked chooses between two update commands. Both carry the undeducted total rech1,
            ' and the booked form embeds today's date twice instead of once.
            If booked Then

                cmd = New SqlCommand(StringDecoder.Decode("") + ReplaceDashesWithSlash(CStr(rech1)) + StringDecoder.Decode("") + DateTime.Now.ToString().Substring(0, 10) + StringDecoder.Decode("") + DateTime.Now.ToString().Substring(0, 10) + StringDecoder.Decode("") & addressId, sqz)

            Else
                cmd = New SqlCommand(StringDecoder.Decode("") + ReplaceDashesWithSlash(CStr(rech1)) + StringDecoder.Decode("") + DateTime.Now.ToString().Substring(0, 10) + StringDecoder.Decode("") & addressId, sqz)
            End If
            ' Runs whichever update was chosen above.
            result = cmd.ExecuteNonQuery()

            ' For booked entries the extra note is appended before the second log entry.
            If booked Then
                AppendDatedNote(addressId, StringDecoder.Decode(""))
            End If
            If booked Then
                InsertLogEntry(StringDecoder.Decode("") + GenerateDocumentNumber(addressId) + StringDecoder.Decode(""))
            End If
            sqz.Close()
        Catch exe As Exception

            ' Errors are reported and swallowed. If one occurs, the rest of the sequence is
            ' skipped and the connection is not closed here.
            ReportError(exe)


        End Try
    End Sub
    ''' <summary>
    ''' Reloads the direct-debit grid from lastschriften in datum order and refreshes the sum label.
    ''' It also sets the visibility and caption of the debit page from the row count.
    ''' </summary>
    Sub RefreshDebitGrid()
        Try
            Dim anza As Integer
            Dim cmd As SqlCommand
            Dim sqc As SqlConnectionStringBuilder
            Dim text As String
            Dim reader As SqlDataReader
            Dim sqz As SqlConnection
            Dim text2 As String

            sqz = New SqlConnection
            sqc = New SqlConnectionStringBuilder
            anza = 0
            sqc.DataSource = My.Forms.ContractForm.ServerName
            sqc.InitialCatalog = My.Forms.ContractForm.DatabaseName
            sqc.IntegratedSecurity = False
            sqc.UserID = My.Forms.ContractForm.UserName
            sqc.Password = My.Forms.ContractForm.Password
            sqz.ConnectionString = sqc.ConnectionString
            sqz.Open()

            text = StringDecoder.Decode("")
            text2 = StringDecoder.Decode("")
            ' Clearing first keeps repeated refreshes from duplicating rows.
            My.Forms.ContractForm.lastschriftgrid.Rows.Clear()
            cmd = New SqlCommand("SELECT * FROM lastschriften ORDER BY datum", sqz)
            reader = cmd.ExecuteReader()
            While reader.Read()
                ' anza counts the loaded rows and later drives the page's visibility and caption.
                anza = anza + 1
                text = reader("name")
                ' name and zweck are cut to 27 characters for display only; the stored values are
                ' unchanged.
                If text.Length > 27 Then
                    text = text.Substring(0, 27)
                End If
                text2 = reader("zweck")
                If text2.Length > 27 Then
                    text2 = text2.Substring(0, 27)
                End If
                ' The cell order here is what FillBankDetails relies on when it writes
                ' SelectedCells 1 to 6 and uses cell 0 as the row id. The date keeps its first 10
                ' characters, and the amount is rounded to 2 decimals.
                My.Forms.ContractForm.lastschriftgrid.Rows.Add(reader(StringDecoder.Decode("kť")).ToString(), reader("datum").ToString().Substring(0, 10), text, reader(StringDecoder.Decode("hŶɮ")), reader(StringDecoder.Decode("aŮɻ")), Math.Round(reader("betrag"), 2).ToString(), text2)
            End While
            reader.Close()


            cmd = New SqlCommand("SELECT SUM(betrag) FROM lastschriften", sqz)
            ' SUM over an empty table yields DBNull; in that case the label keeps whatever text it
            ' had before.
            If Not IsDBNull(cmd.ExecuteScalar) Then


                ' The scalar is executed a second time to get the value for rounding and
                ' FormatFixedLengthCode with 6 and 2.
                My.Forms.ContractForm.lssumlab.Text = StringDecoder.Decode("") + FormatFixedLengthCode(Math.Round(cmd.ExecuteScalar(), 2).ToString(), 6, 2) + StringDecoder.Decode("")
            End If
            ' With no rows the page is hidden. With rows it is shown only when feature bit 14 of
            ' BatchId is set; otherwise its visibility is left as it was.
            If anza = 0 Then
                My.Forms.ContractForm.rglastschriftpage.Visible = False
            Else
                If IsFeatureBitSet(My.Forms.ContractForm.BatchId, 14) = True Then
                    My.Forms.ContractForm.rglastschriftpage.Visible = True
                    My.Forms.ContractForm.rglastschriftpage.Text = StringDecoder.Decode("") + CStr(anza) + StringDecoder.Decode("""Ĩ")
                End If

            End If
            sqz.Close()


        Catch exc As Exception

            ReportError(exc)

        End Try
    End Sub
    ''' <summary>
    ''' Runs only when ContractForm.IsSelected. It normalises and trims the edit boxes and shows the
    ''' bank name for the entered code. It then writes the edits to the selected lastschriften row,
    ''' mirrors them into the grid and refreshes the sum.
    ''' </summary>
    Sub FillBankDetails()
        Dim cmd As SqlCommand
        Dim sqc As SqlConnectionStringBuilder
        Dim text As String
        Dim sqz As SqlConnection
        If My.Forms.ContractForm.IsSelected Then
            Try

                sqz = New SqlConnection
                sqc = New SqlConnectionStringBuilder

                sqc.DataSource = My.Forms.ContractForm.ServerName
                sqc.InitialCatalog = My.Forms.ContractForm.DatabaseName
                sqc.IntegratedSecurity = False
                sqc.UserID = My.Forms.ContractForm.UserName
                sqc.Password = My.Forms.ContractForm.Password
                sqz.ConnectionString = sqc.ConnectionString
                sqz.Open()

                ' Ampersands are removed before truncation, so the length limits below apply to
                ' the cleaned text.
                My.Forms.ContractForm.lsinhaberbox.Text = RemoveAmpersands(My.Forms.ContractForm.lsinhaberbox.Text)
                My.Forms.ContractForm.AccountNumberBox2.Text = RemoveAmpersands(My.Forms.ContractForm.AccountNumberBox2.Text)
                My.Forms.ContractForm.BankCodeBox2.Text = RemoveAmpersands(My.Forms.ContractForm.BankCodeBox2.Text)
                My.Forms.ContractForm.PurposeBox.Text = RemoveAmpersands(My.Forms.ContractForm.PurposeBox.Text)
                ' The amount box is reformatted with the same FormatFixedLengthCode(…, 6, 2) used
                ' for the sum label.
                My.Forms.ContractForm.lsbetragbox.Text = FormatFixedLengthCode(My.Forms.ContractForm.lsbetragbox.Text, 6, 2)
                ' The field widths are 27 for holder and purpose, 10 for account number and 8 for
                ' bank code; longer text is cut to these lengths.
                If My.Forms.ContractForm.lsinhaberbox.Text.Length > 27 Then
                    My.Forms.ContractForm.lsinhaberbox.Text = My.Forms.ContractForm.lsinhaberbox.Text.Substring(0, 27)
                End If
                If My.Forms.ContractForm.AccountNumberBox2.Text.Length > 10 Then
                    My.Forms.ContractForm.AccountNumberBox2.Text = My.Forms.ContractForm.AccountNumberBox2.Text.Substring(0, 10)
                End If
                If My.Forms.ContractForm.BankCodeBox2.Text.Length > 8 Then
                    My.Forms.ContractForm.BankCodeBox2.Text = My.Forms.ContractForm.BankCodeBox2.Text.Substring(0, 8)
                End If
                If My.Forms.ContractForm.PurposeBox.Text.Length > 27 Then
                    My.Forms.ContractForm.PurposeBox.Text = My.Forms.ContractForm.PurposeBox.Text.Substring(0, 27)
                End If

                ' Looks up the bank name for the code. With no matching row ExecuteScalar returns
                ' Nothing and the label gets the default text; a match runs the query again to
                ' read it.
                cmd = New SqlCommand("SELECT bezeichnung FROM blz WHERE blz = '" + Replace(My.Forms.ContractForm.BankCodeBox2.Text, "'", "''") + StringDecoder.Decode("&"), sqz)
                If Not IsNothing(cmd.ExecuteScalar()) Then
                    My.Forms.ContractForm.lsbanklab.Text = cmd.ExecuteScalar().ToString()
                Else
                    My.Forms.ContractForm.lsbanklab.Text = StringDecoder.Decode("")
                End If


                ' The date is the first 10 characters of the picker value's culture-dependent
                ' string.
                text = "UPDATE lastschriften SET " + "datum = '" + My.Forms.ContractForm.lspicker.Value.ToString().Substring(0, 10) + StringDecoder.Decode("&")
                text = text + ", blz = '" + Replace(My.Forms.ContractForm.BankCodeBox2.Text, "'", "''") + StringDecoder.Decode("&")
                text = text + StringDecoder.Decode("*ŮɰͬпԦ") + Replace(My.Forms.ContractForm.AccountNumberBox2.Text, "'", "''") + StringDecoder.Decode("&")
                text = text + ", name = '" + Replace(My.Forms.ContractForm.lsinhaberbox.Text, "'", "''") + StringDecoder.Decode("&")
                text = text + ", zweck = '" + Replace(My.Forms.ContractForm.PurposeBox.Text, "'", "''") + StringDecoder.Decode("&")
                ' betrag is inserted unquoted, so the formatted amount text must read as a numeric
                ' literal.
                text = text + ", betrag = " + Replace(ReplaceDashesWithSlash(My.Forms.ContractForm.lsbetragbox.Text), "'", "''")
                ' The row id comes from the first selected grid cell. With nothing selected this
                ' index throws and ReportError handles it before any update runs.
                text = text + " WHERE id = " + CStr(My.Forms.ContractForm.lastschriftgrid.SelectedCells(0).Value)
                cmd = New SqlCommand(text, sqz)
                text = cmd.ExecuteNonQuery()
                ' The grid row is updated in place instead of reloaded, so these indices must
                ' match the column order set in RefreshDebitGrid.
                My.Forms.ContractForm.lastschriftgrid.SelectedCells(1).Value = My.Forms.ContractForm.lspicker.Value.ToString().Substring(0, 10)
                My.Forms.ContractForm.lastschriftgrid.SelectedCells(2).Value = My.Forms.ContractForm.lsinhaberbox.Text
                My.Forms.ContractForm.lastschriftgrid.SelectedCells(3).Value = My.Forms.ContractForm.AccountNumberBox2.Text
                My.Forms.ContractForm.lastschriftgrid.SelectedCells(4).Value = My.Forms.ContractForm.BankCodeBox2.Text
                My.Forms.ContractForm.lastschriftgrid.SelectedCells(5).Value = My.Forms.ContractForm.lsbetragbox.Text
                My.Forms.ContractForm.lastschriftgrid.SelectedCells(6).Value = My.Forms.ContractForm.PurposeBox.Text
                cmd = New SqlCommand("SELECT SUM(betrag) FROM lastschriften", sqz)

                ' Same sum refresh as RefreshDebitGrid: DBNull leaves the label unchanged.
                If Not IsDBNull(cmd.ExecuteScalar) Then

                    My.Forms.ContractForm.lssumlab.Text = StringDecoder.Decode("") + FormatFixedLengthCode(Math.Round(cmd.ExecuteScalar(), 2).ToString(), 6, 2) + StringDecoder.Decode("")
                End If

                sqz.Close()


            Catch exc As Exception

                ReportError(exc)

            End Try
        End If
    End Sub

End Module
