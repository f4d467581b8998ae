Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit
Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when importzuchtbutton is clicked. It opens a SQL Server connection with SQL login
    ''' credentials held by the form and lets the user pick an .hk file. It then builds and runs one
    ''' command against pdftable for each data line of the file. At the end it shows the label and
    ''' invoice buttons, whose captions carry the item count. Any exception in the whole sequence
    ''' lands in the Catch below.
    ''' </summary>
    Private Sub ImportBreedFile(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles importzuchtbutton.Click
        FormDataLoader.ResetSearchBox()
        Try
            Dim connection As New SqlConnection
            Dim connectionstringbuilder As New SqlConnectionStringBuilder


            ' Fields are stored at indexes 1 to 40; index 0 is never used. A line whose characters
            ' run past its 40th field would index beyond the array and raise
            ' IndexOutOfRangeException, which the outer Catch reports.
            Dim item(40) As String


            connectionstringbuilder.DataSource = ServerName
            connectionstringbuilder.InitialCatalog = DatabaseName
            connectionstringbuilder.IntegratedSecurity = False
            connectionstringbuilder.UserID = UserName
            connectionstringbuilder.Password = Password
            ' IntegratedSecurity is False, so the server checks UserName and Password instead of
            ' the Windows account.
            connection.ConnectionString = connectionstringbuilder.ConnectionString

            ' The connection is opened before the file dialog, so it is open while the dialog is
            ' shown and also when the user cancels; it is closed after the If block in both cases.
            connection.Open()

            Dim OFD As New Windows.Forms.OpenFileDialog
            With OFD
                .Filter = "HK-Export Dateien (*.hk)|*.hk"
                .Title = "HK-Export Dateien"
            End With

            If OFD.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Before the file is read, rows of zuchtabstellig where Abgestellt minus GETDATE()
                ' is not negative get Abgestellt set to 1. The returned row count is only kept as
                ' text in count, and count is then reused for the command text below.
                Dim NET As New SqlCommand("UPDATE zuchtabstellig SET Abgestellt = 1 WHERE (Abgestellt - GetDate()) >= 0", connection)
                Dim count As String = NET.ExecuteNonQuery()

                ' The loop reads Lines(2) through Lines(LineCount), so the first line held by
                ' LineBuffer is never imported. A file with fewer than two lines skips the loop
                ' and goes straight to the summary.
                LineBuffer.LoadLines(OFD.FileName)
                zuchtimportbar.Visible = True
                zuchtimportbar.ForeColor = Color.Lime
                zuchtimportlabel.Visible = True
                ' Maximum is LineCount, so Value = j, which is at most LineCount, stays inside the
                ' bar's range.
                zuchtimportbar.Maximum = LineBuffer.LineCount
                zuchtimportrtb.Clear()
                For j As Integer = 2 To LineBuffer.LineCount
                    FormDataLoader.AppendColoredLine(LineBuffer.Lines(j), Color.Lime, zuchtimportrtb)
                    zuchtimportbar.Value = j
                    zuchtimportlabel.Text = j & "/" & (LineBuffer.LineCount - 1)
                    ' DoEvents repaints the bar, the label and the text box during the loop, but
                    ' it also lets other UI events, such as another button click, run in the
                    ' middle of the import.
                    Application.DoEvents()

                    ' Splits the line: each ":" starts the next field, each "&" is stored as "!",
                    ' and every other character is appended to the current field. For example,
                    ' "'A':'B&C'" gives item(1) = "'A'" and item(2) = "'B!C'".
                    Dim pointer As Long = 1
                    ' Clears the fields for each line, so a shorter line does not keep values from
                    ' the previous one.
                    For t = 1 To 40
                        item(t) = ""
                    Next
                    For i As Long = 0 To LineBuffer.Lines(j).Length - 1
                        If LineBuffer.Lines(j).Substring(i, 1) = ":" Then
                            pointer = pointer + 1
                        ElseIf LineBuffer.Lines(j).Substring(i, 1) = "&" Then
                            item(pointer) += "!"
                        Else
                            item(pointer) += LineBuffer.Lines(j).Substring(i, 1)
                        End If
                    Next
                    ' Fields 1 to 27 must each hold at least 2 characters. Their first and last
                    ' characters are dropped ("'A'" becomes "A"), and single quotes are doubled
                    ' because the values are embedded in SQL text. A shorter or missing field
                    ' makes Substring throw ArgumentOutOfRangeException, which ends the whole
                    ' import; rows already inserted stay in the table.
                    For t = 1 To 27
                        item(t) = item(t).Substring(1, (item(t).Length - 2)).Replace("'", "''")
                    Next

                    ' count now becomes the command text. It starts with a fixed INSERT into the
                    ' BLOB column of pdftable, and the rest is joined from parsed fields and
                    ' pieces returned by StringDecoder.Decode.
                    count = "INSERT INTO pdftable (BLOB) VALUES ("
                    ' When item(20) starts with a lowercase "a", item(23) replaces item(22), so
                    ' both places below that use item(22) get that value.
                    If item(20).StartsWith("a") Then
                        item(22) = item(23)
                    End If
                    ' A non-empty item(19) is added to the end of item(24), after a decoded
                    ' separator.
                    If item(19) <> "" Then
                        item(24) += StringDecoder.Decode("$") + item(19)
                    End If
                    ' Of the parsed fields, only 2, 15, 16, 19, 20 and 22 to 25 reach the command.
                    ' The other fields of 1 to 27 only have to pass the quote-stripping step
                    ' above.
                    count += StringDecoder.Decode("&") + item(16) + StringDecoder.Decode("$") + item(15) + StringDecoder.Decode("$") + item(20) + StringDecoder.Decode("$") + item(22) + StringDecoder.Decode("!") + item(24) + StringDecoder.Decode("$") + item(25) + StringDecoder.Decode("$") + item(22) + StringDecoder.Decode("%")
                    Select Case item(25)
                        Case "", "E"
                            count += ""
                        Case Else
                            count += ""
                    End Select
                    count += StringDecoder.Decode(".§") + item(2) + StringDecoder.Decode("&")

                    count += StringDecoder.Decode("(")

                    Dim pewpew As New SqlCommand(count, connection)
                    ' The command runs on the same open connection for each line. Its scalar
                    ' result is written to count, which is overwritten when the next line starts.
                    count = pewpew.ExecuteScalar()

                Next

                FormDataLoader.AppendColoredLine("ENTRY: ", Color.Lime, zuchtimportrtb)
                ' LineCount - 1 equals the number of lines the loop processed, Lines(2) through
                ' Lines(LineCount).
                FormDataLoader.AppendColoredLine(LineBuffer.LineCount - 1 & " Items angehängt", Color.Lime, zuchtimportrtb)
                zuchtimportbar.Visible = False
                zuchtimportlabel.Visible = False
                ' The caption holds the item count, for example "Etiketten 10.pdf".
                ' ConfirmAndApplyImport cuts a substring out of this caption, so the two formats
                ' have to be changed together.
                etikettenzuchtbutton.Text = "Etiketten " & (LineBuffer.LineCount - 1) & ".pdf"
                etikettenzuchtbutton.Visible = True

                Dim getcost As New SqlCommand("SELECT Rechnungsnummer FROM Rechnungen", connection)
                ' ExecuteScalar returns Rechnungsnummer from the first row returned. That value is
                ' multiplied by the item count, divided by 12 and formatted with
                ' FormatFixedLengthCode(…, 8, 2). For example, a value of 24 with 10 items gives
                ' 24 * 10 / 12 = 20.
                rechnungzuchtbutton.Text = "Rechnungen " & FormDataLoader.FormatFixedLengthCode(((getcost.ExecuteScalar * (LineBuffer.LineCount - 1)) / 12), 8, 2) & "€.pdf"
                rechnungzuchtbutton.Visible = True


            End If
            ' This point is reached both after a completed import and after a cancelled dialog;
            ' the same log text is written in both cases.
            connection.Close()
            FormDataLoader.InsertLogEntry("Zuchtdatenimport abgebrochen.")
        Catch ex As Exception
            ' Every error shows the same generic German message, and the details go to
            ' ReportError.
            KryptonMessageBox.Show("Es ist ein Fehler aufgetreten.")
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs when etikettenzuchtbutton is clicked. After a Yes/No prompt it reads pdftable row by
    ''' row and builds one command per row. Two connections with the same credentials are opened.
    ''' The first one is busy with the open SqlDataReader, so the commands run on the second.
    ''' </summary>
    Private Sub ConfirmAndApplyImport(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles etikettenzuchtbutton.Click
        FormDataLoader.ResetSearchBox()
        ' The prompt text drops the first 20 and the last 2 characters of the caption, so the
        ' caption must be at least 22 characters long. Otherwise Substring throws, and because
        ' this call sits outside the Try, the handler does not catch it.
        If (KryptonMessageBox.Show("Alle Etiketten mit Druckdatum am" + vbCrLf + etikettenzuchtbutton.Text.Substring(20, etikettenzuchtbutton.Text.Length - 20 - 2) + " löschen?" + vbCrLf, "Etiketten?", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes) Then
            Try

                Dim connection As New SqlConnection
                Dim connection2 As New SqlConnection
                Dim connectionstringbuilder As New SqlConnectionStringBuilder

                Dim pdfselect As SqlCommand
                Dim datareader As SqlDataReader

                Dim pdfspeichern As Boolean
                Dim pdfdrucken As Boolean

                Dim count As Integer

                Dim pointer As Integer

                Dim sql As String

                connectionstringbuilder.DataSource = ServerName
                connectionstringbuilder.InitialCatalog = DatabaseName
                connectionstringbuilder.IntegratedSecurity = False
                connectionstringbuilder.UserID = UserName
                connectionstringbuilder.Password = Password
                connection.ConnectionString = connectionstringbuilder.ConnectionString
                connection.Open()
                connection2.ConnectionString = connectionstringbuilder.ConnectionString
                connection2.Open()

                ' The [Pdf Drucken] value of texte row 5 picks the mode: 0 means save and 1 means
                ' print. Any other value leaves both Booleans at False, so neither suffix is added
                ' below.
                Dim pre As New SqlCommand("SELECT [Pdf Drucken] FROM [texte] WHERE Nummer = 5", connection)
                Dim pdfmodus As Long = pre.ExecuteScalar
                Select Case pdfmodus
                    Case 0
                        pdfspeichern = True
                        pdfdrucken = False
                    Case 1
                        pdfspeichern = False
                        pdfdrucken = True
                End Select

                pdfselect = New SqlCommand("SELECT COUNT(*) FROM pdftable", connection)
                ' gesamt becomes the bar's Maximum. Setting Value to pointer only works while the
                ' reader below returns no more rows than this count.
                Dim gesamt As Integer = pdfselect.ExecuteScalar
                pointer = 0
                count = 0
                zuchtimportbar.Visible = True
                zuchtimportlabel.Visible = True
                zuchtimportbar.Maximum = gesamt
                zuchtimportbar.ForeColor = Color.Cyan
                zuchtimportrtb.Clear()
                pdfselect = New SqlCommand("SELECT [BLOB], [Nummer], [Format] FROM pdftable", connection)
                datareader = pdfselect.ExecuteReader
                Do While datareader.Read
                    pointer = pointer + 1
                    FormDataLoader.AppendColoredLine(datareader(0) + ".pdf | " + datareader(1) + ".pdf | " + datareader(2) + ".pdf | " + datareader(3) + ".pdf | " + datareader(4), Color.Cyan, zuchtimportrtb)
                    zuchtimportbar.Value = pointer
                    zuchtimportlabel.Text = pointer & "/" & gesamt
                    ' DoEvents keeps the bar and the text box repainting, and lets other UI events
                    ' run, while the reader stays open.
                    Application.DoEvents()

                    ' Rows whose Format column equals "Etikett" are counted as labels; in the
                    ' summary every other row counts as an invoice.
                    If datareader(2) = "Etikett" Then
                        count = count + 1

                        sql = ""
                        sql += "&" + datareader(0) + "$" + datareader(1) + "$" + datareader(2) + "$" + datareader(3) + "$"
                        Select Case datareader(2)
                            Case "Etikett", "E"
                                sql += ""
                            Case "EŃ"
                                sql += ""
                            Case "@"
                                sql += ""
                            Case "O"
                                sql += "O"
                            Case "Vertrag1"
                                sql += "Vertrag1"
                            Case "Lō"
                                sql += ""
                            Case "G"
                                sql += ""
                            Case "Aś"
                                sql += ""
                            Case "M"
                                sql += ""
                            Case "FŊ"
                                sql += ""
                            Case "Aŉ"
                                sql += ""
                            Case "Rō"
                                sql += "Uŋɏ͇я"
                            Case "C"
                                sql += ""
                            Case Else
                                sql += datareader(2)
                        End Select
                        sql += "" + datareader(0) + "$Ɗ̊̐̐̒̑" + datareader(3) + "&"

                        ' The save and print suffixes depend on the mode read from texte, so in
                        ' mode 0 only "§" is added and in mode 1 only ".".
                        If pdfspeichern Then
                            sql += "§"
                        Else
                            sql += ""
                        End If
                        If pdfdrucken Then
                            sql += "."
                        Else
                            sql += ""
                        End If

                        sql += "("
                    Else
                        sql = ""
                        sql += "&" + datareader(0) + "$" + datareader(1) + "$" + datareader(2) + "$" + datareader(3) + "$" + datareader(4) + "%"
                        sql += "" + datareader(0) + "$Ɗ̊̐̐̒̑" + datareader(1) + "§"
                    End If
                    Dim sql2 As New SqlCommand(sql, connection2)
                    ' The command runs on connection2, because connection still has the open
                    ' reader. Its result is stored in sql, which is reset when the next row
                    ' starts.
                    sql = sql2.ExecuteNonQuery
                Loop
                datareader.Close()

                FormDataLoader.AppendColoredLine("PDFTableitems exportiert.", Color.Orange, zuchtimportrtb)
                ' For example, 15 rows with 6 labels print "9 Rechnungen" and "6 Etiketten".
                FormDataLoader.AppendColoredLine(gesamt - count & " Rechnungen ", Color.Cyan, zuchtimportrtb)
                FormDataLoader.AppendColoredLine(count & " Etiketten", Color.Cyan, zuchtimportrtb)
                zuchtimportbar.Visible = False
                zuchtimportlabel.Visible = False
                connection.Close()
                FormDataLoader.RefreshRibbonCounts()
                FormDataLoader.InsertLogEntry("PDF Export abgebrochen.")
                ' connection2 is closed only if it is not already closed.
                If (connection2.State <> ConnectionState.Closed) Then connection2.Close()
            Catch ex As Exception
                ' Unlike ImportBreedFile, this handler shows no message box; the error only goes
                ' to ReportError.
                FormDataLoader.ReportError(ex)
            End Try
        End If
    End Sub

End Class
