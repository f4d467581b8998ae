Imports System.Data.Sql
Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit
Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles rwnlastschriftbutton. A No to the first prompt does nothing further. The second
    ''' prompt only sets myChangeStatus. All selected rows are then processed on one open
    ''' connection, and each row is posted through PostDebitEntry only when its invoice type matches
    ''' a row in rechnungsarten.
    ''' </summary>
    Private Sub DeleteSelectedRows3(ByVal sender As Object, ByVal e As EventArgs) Handles rwnlastschriftbutton.Click
        ' The search box is reset before the first prompt, so it is reset even when the user
        ' answers No.
        Call FormDataLoader.ResetSearchBox()
        If KryptonMessageBox.Show("Sie sind dabei mehrere Lastschriften als bezahlt zu ERFASSEN wollen. Wollen Sie wirklich fortfahren?", StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = DialogResult.Yes Then

            ' Stays False unless the second prompt is answered Yes. It decides whether the extra
            ' command runs for each posted row.
            Dim myChangeStatus As Boolean = False
            If KryptonMessageBox.Show("Sollen eine Woche weitere Buchungen WARTUNGEN geprüft und verschoben werden?", StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = DialogResult.Yes Then
                myChangeStatus = True
            End If


            Try
                'Connection für die Wartungs-Prüfung aufbauen
                Dim objConnection_Warten As New SqlClient.SqlConnection
                Dim ConnectionString_Warten As New SqlClient.SqlConnectionStringBuilder

                Dim objSqlCommand As SqlCommand
                Dim myReader As SqlDataReader
                Dim executedInsert As String = ""

                Dim intRowAnzahl As Long = 0
                ' Counts the selected rows that were skipped because their invoice type matched
                ' nothing. It drives the second summary message.
                Dim intRowAnzahlVorher As Long = 0
                Dim iBuchungsID As Long = 0
                Dim sRechnungsart As String
                Dim sRechnungsartPruef As String

                Dim sRechnungsartOriginal As String

                ConnectionString_Warten.DataSource = ServerName
                ConnectionString_Warten.InitialCatalog = DatabaseName
                ConnectionString_Warten.IntegratedSecurity = False
                ConnectionString_Warten.UserID = UserName
                ConnectionString_Warten.Password = Password
                objConnection_Warten.ConnectionString = ConnectionString_Warten.ConnectionString

                ' This single connection serves the reader and all commands in the loop. The
                ' reader must be closed before the next command runs on the same connection.
                objConnection_Warten.Open()

                ' The booking id is taken from cell 0 of each selected row and converted with
                ' CLng. A non-numeric cell throws and ends the loop.
                For Each row As DataGridViewRow In rwngrid.SelectedRows


                    'Hole Warten
                    iBuchungsID = CLng(row.Cells(0).Value)


                    ' All three strings are reset on every pass, so a row without history does not
                    ' reuse the values of the previous row.
                    sRechnungsartPruef = ""
                    sRechnungsartOriginal = ""
                    sRechnungsart = ""

                    ' The query is limited to TOP 1, so the reader yields at most one row. If no
                    ' history row with status 'Wartung' exists, both strings stay empty.
                    objSqlCommand = New SqlCommand("Select top 1 0 as reihenfolge, rechnungsart from buchungshistorie where status = 'Wartung' and buchungsid = " + iBuchungsID.ToString, objConnection_Warten)

                    myReader = objSqlCommand.ExecuteReader

                    While myReader.Read
                        sRechnungsartOriginal = CType(myReader.Item(StringDecoder.Decode("ošɮͻ")), String)
                        sRechnungsart = CType(myReader.Item(StringDecoder.Decode("všɮͻ")), String)
                    End While

                    myReader.Close()


                    ' The value read into sRechnungsart takes precedence, and
                    ' sRechnungsartOriginal is the fallback. If both are empty, the type that gets
                    ' checked is empty too.
                    If Not sRechnungsart = "" Then
                        sRechnungsartPruef = sRechnungsart
                    Else
                        If Not sRechnungsartOriginal = "" Then
                            sRechnungsartPruef = sRechnungsartOriginal
                        End If
                    End If

                    ' The invoice type is passed as a parameter. The scalar is the number of
                    ' matching ids.
                    objSqlCommand = New SqlCommand("select count(id) from rechnungsarten where rechnungsart = '' + @rechnungsart + '" + StringDecoder.Decode("&"), objConnection_Warten)
                    objSqlCommand.Parameters.AddWithValue("@rechnungsart", sRechnungsartPruef)

                    ' A count of zero skips the row. Example: with 5 rows selected and 2 of them
                    ' unmatched, PostDebitEntry runs three times and intRowAnzahlVorher ends at 2.
                    If objSqlCommand.ExecuteScalar = 0 Then
                        intRowAnzahlVorher = intRowAnzahlVorher + 1
                    Else
                        ' The booking id is posted with False as the second argument.
                        FormDataLoader.PostDebitEntry(iBuchungsID, False)

                        ' Runs only for rows that were posted and only when the second prompt was
                        ' answered Yes. The command text is built from the first ten characters of
                        ' the current date-time string and the booking id.
                        If myChangeStatus Then
                            objSqlCommand = New SqlCommand("" + Date.Now.ToString.Substring(0, 10) + "" + iBuchungsID.ToString, objConnection_Warten)
                            ' The number of affected rows is stored as text and not read again.
                            executedInsert = CType(objSqlCommand.ExecuteNonQuery, String)
                        End If
                    End If

                Next


                ' The ribbon counts are refreshed once after the loop, not once per row.
                FormDataLoader.RefreshRibbonCounts()

                ' One row gets a singular message and more rows get a message that starts with the
                ' count. Zero shows no message.
                If intRowAnzahl > 0 Then
                    If intRowAnzahl = 1 Then
                        KryptonMessageBox.Show("Es wurde eine Buchungen als bezahlt (Lastschrift) erfasst - selleVan doch noch mal überprüfen!", StringDecoder.Decode("!"), MessageBoxButtons.OK)
                    Else
                        KryptonMessageBox.Show(intRowAnzahl.ToString + " Buchungen wurden als bezahlt (Lastschrift) erfasst - selleVan doch noch mal überprüfen!", StringDecoder.Decode("!"), MessageBoxButtons.OK)
                    End If
                End If

                ' The skipped rows are reported the same way: a singular message for one, a
                ' counted message for more, nothing for zero.
                If intRowAnzahlVorher > 0 Then
                    If intRowAnzahlVorher = 1 Then
                        KryptonMessageBox.Show("Eine Buchung wurde nicht erfasst: keine passende Rechnungsart.", StringDecoder.Decode("!"), MessageBoxButtons.OK)
                    Else
                        KryptonMessageBox.Show(intRowAnzahlVorher.ToString + " Buchungen wurden nicht erfasst: keine passende Rechnungsart.", StringDecoder.Decode("!"), MessageBoxButtons.OK)
                    End If
                End If

                ' The connection is closed only if it is not already closed.
                If objConnection_Warten.State <> ConnectionState.Closed Then
                    objConnection_Warten.Close()
                End If

                ' The reminder view mode is applied last, after the connection has been released.
                FormDataLoader.ApplyReminderViewMode()

            Catch ex As Exception
                ' An exception stops processing at the current row. Rows posted before it stay
                ' posted, and the summary messages are not shown.
                FormDataLoader.ReportError(ex)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Handles rwnruecklastschriftbutton. A No to the first prompt stops everything. The next three
    ''' prompts set independent flags. One settings row is read for four day offsets, then each
    ''' selected row whose cell 5 equals the decoded marker gets date, note, log and optional
    ''' reminder, split and copy commands. Rows with any other value are only counted.
    ''' </summary>
    Private Sub ProcessSelectedRows2(ByVal sender As Object, ByVal e As EventArgs) Handles rwnruecklastschriftbutton.Click
        Call FormDataLoader.ResetSearchBox()
        If KryptonMessageBox.Show("Sie sind dabei mehrere Lastschriften als Rücklastschrift zu ERFASSEN wollen. Wollen Sie wirklich fortfahren?", StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = DialogResult.Yes Then

            Dim myChangeStatus As Boolean = False
            If KryptonMessageBox.Show("Sollen eine Woche weitere Buchungen WARTUNGEN geprüft und verschoben werden?", StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = DialogResult.Yes Then
                myChangeStatus = True
            End If

            Dim mySplitBuchung As Boolean = False
            If KryptonMessageBox.Show("Soll die Rücklastschrift als Warnung gesplittet werden?", StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = DialogResult.Yes Then
                mySplitBuchung = True
            End If

            Dim myCopy As Boolean = False
            ' myCopy is asked regardless of the split answer and is used on its own further down,
            ' not only when mySplitBuchung is True.
            If KryptonMessageBox.Show("Soll bei Splitten die Buchung (Splitbuchung- & Urbuchung) VERDOPPELT werden?", StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = DialogResult.Yes Then
                myCopy = True
            End If


            Try

                'Connection aufbauen und PrüfID holen
                Dim objConnection As New SqlClient.SqlConnection
                Dim ConnectionString As New SqlClient.SqlConnectionStringBuilder

                Dim iBuchungsID As Long = 0
                Dim intRowAnzahl As Long = 0
                Dim iEinzelbuchungID As Long = 0
                Dim iMahnstufe As Integer = 0
                Dim sRechnungsart As String = ""
                Dim sBisLeistungsdatum As String = ""
                Dim queryString As String = ""

                Dim objSqlCommand As SqlCommand
                Dim myReader As SqlDataReader
                Dim aktuellesDatum As Date

                ' All four offsets start at 0. If the settings query returns no row, every
                ' computed date below is simply today.
                Dim sAbrTage01 As Long
                Dim sAbrTage02 As Long
                Dim sAbrTage03 As Long
                Dim sAbrTage04 As Long

                Dim dBetrag As Decimal
                Dim dSteuersatz As Decimal

                ConnectionString.DataSource = ServerName
                ConnectionString.InitialCatalog = DatabaseName
                ConnectionString.IntegratedSecurity = False
                ConnectionString.UserID = UserName
                ConnectionString.Password = Password
                objConnection.ConnectionString = ConnectionString.ConnectionString

                objConnection.Open()

                objSqlCommand = New SqlCommand("", objConnection)

                myReader = objSqlCommand.ExecuteReader

                ' Only one settings row is expected. If several come back, the values of the last
                ' row remain.
                While myReader.Read
                    'nur 1 Datensatz möglich!!!!!!!!
                    sAbrTage01 = CType(myReader.Item("RueckLastChgWarn01"), Long)
                    sAbrTage02 = CType(myReader.Item("RueckLastChgWarn02"), Long)
                    sAbrTage03 = CType(myReader.Item("RueckLastChgWarn03"), Long)
                    sAbrTage04 = CType(myReader.Item("AbrechnungFaelligkeit"), Long)
                End While

                myReader.Close()

                For Each row As DataGridViewRow In rwngrid.SelectedRows

                    ' Rows whose cell 5 differs from the marker get no database work. They only
                    ' raise intRowAnzahl, which feeds the closing message.
                    If Not row.Cells(5).Value.ToString = StringDecoder.Decode("NŒ") Then
                        intRowAnzahl = intRowAnzahl + 1
                    Else
                        'BuchungsID holen
                        iBuchungsID = CLng(row.Cells(0).Value)

                        ' The first einzelbuchungen id for the booking is kept for the reminder
                        ' command. ExecuteScalar returns Nothing when there is no row, and that
                        ' converts to 0.
                        objSqlCommand = New SqlCommand("Select Top 1 id from einzelbuchungen where buchungsid = " & iBuchungsID, objConnection)
                        iEinzelbuchungID = CType(objSqlCommand.ExecuteScalar, Long)

                        objSqlCommand = New SqlCommand("" & iBuchungsID, objConnection)
                        aktuellesDatum = CType(objSqlCommand.ExecuteScalar, Date)

                        ' The date update runs only when the booking's current date lies before
                        ' today plus the first offset. Example with offsets 7, 14, 21 and 10: the
                        ' written dates are today+7, today+21, today+28 and today+38.
                        If aktuellesDatum.Date < Date.Now.Date.AddDays(sAbrTage01) Then
                            queryString = ""
                            queryString = queryString & "" & Date.Now.Date.AddDays(sAbrTage01).ToString.Substring(0, 10) & StringDecoder.Decode("&")
                            queryString = queryString & "" & Date.Now.Date.AddDays(sAbrTage01 + sAbrTage02).ToString.Substring(0, 10) & StringDecoder.Decode("&")
                            queryString = queryString & "" & Date.Now.Date.AddDays(sAbrTage01 + sAbrTage03).ToString.Substring(0, 10) & StringDecoder.Decode("&")
                            queryString = queryString & "" & Date.Now.Date.AddDays(sAbrTage01 + sAbrTage03 + sAbrTage04).ToString.Substring(0, 10) & StringDecoder.Decode("&")
                            queryString = queryString & ""
                            queryString = queryString & "" & iBuchungsID

                            objSqlCommand = New SqlCommand(queryString, objConnection)
                            ' queryString is reused to hold the affected-row count. This
                            ' overwrites the command text, which is no longer needed.
                            queryString = CType(objSqlCommand.ExecuteNonQuery, String)
                        End If

                        ' Runs for every marker row, whatever the prompts answered.
                        objSqlCommand = New SqlCommand("" & iBuchungsID, objConnection)
                        queryString = CType(objSqlCommand.ExecuteNonQuery, String)

                        ' Runs only when the copy prompt was answered Yes.
                        If myCopy Then
                            objSqlCommand = New SqlCommand("" & iBuchungsID, objConnection)
                            queryString = CType(objSqlCommand.ExecuteNonQuery, String)
                        End If

                        ' Each processed row gets a dated note and a log entry, whose text ends
                        ' with the number from GenerateDocumentNumber.
                        FormDataLoader.AppendDatedNote(iBuchungsID, "")
                        FormDataLoader.InsertLogEntry("" & FormDataLoader.GenerateDocumentNumber(iBuchungsID))

                        ' With myChangeStatus set, the current reminder level, invoice type,
                        ' amount and tax rate are read and then written back through one built
                        ' command.
                        If myChangeStatus Then
                            objSqlCommand = New SqlCommand("", objConnection)

                            myReader = objSqlCommand.ExecuteReader

                            While myReader.Read
                                iMahnstufe = CType(myReader.Item(StringDecoder.Decode("kť")), Integer)
                                sRechnungsart = CType(myReader.Item(StringDecoder.Decode("jŢɯͤ")), String)
                                sBisLeistungsdatum = "" + Date.Now.ToString.Substring(0, 10)
                                dBetrag = CType(myReader.Item(StringDecoder.Decode("uŶɦͫѲ")), Decimal)
                                dSteuersatz = CType(myReader.Item(StringDecoder.Decode("iŴɱ͵")), Decimal)
                                ' When the compared field matches, the amount is turned from gross
                                ' into net. Example: 119 at a rate of 19 gives 119 / 1.19 = 100.
                                If myReader.Item("") = "" Then
                                    dBetrag = dBetrag / (1 + dSteuersatz / 100)
                                End If
                            End While

                            myReader.Close()

                            queryString = ""
                            ' The decimals pass through CStr, which uses the current culture's
                            ' decimal separator, and then through ReplaceDashesWithSlash before
                            ' they are joined into the command text.
                            queryString = queryString & iEinzelbuchungID & StringDecoder.Decode("-") & iMahnstufe & "" & sRechnungsart & StringDecoder.Decode("$ĮȦ") & sBisLeistungsdatum & StringDecoder.Decode("%ĭ") & FormDataLoader.ReplaceDashesWithSlash(CStr(dBetrag)) & StringDecoder.Decode("-") & FormDataLoader.ReplaceDashesWithSlash(CStr(dSteuersatz)) & "" & iBuchungsID & StringDecoder.Decode("(")

                            objSqlCommand = New SqlCommand(queryString, objConnection)
                            queryString = CType(objSqlCommand.ExecuteNonQuery, String)

                            ' This second note and log pair is written only in the reminder
                            ' branch, so such a row gets two pairs in total.
                            FormDataLoader.AppendDatedNote(iBuchungsID, "")
                            FormDataLoader.InsertLogEntry("" & FormDataLoader.GenerateDocumentNumber(iBuchungsID))
                        End If

                        ' With the split flag set, one command is built from today's date and the
                        ' booking id, followed by its own note and log entry.
                        If mySplitBuchung Then
                            objSqlCommand = New SqlCommand("" & Date.Now.Date.ToString.Substring(0, 10) & StringDecoder.Decode("#įȳ̭") & iBuchungsID & StringDecoder.Decode("("), objConnection)
                            queryString = CType(objSqlCommand.ExecuteNonQuery, String)

                            FormDataLoader.AppendDatedNote(iBuchungsID, "")
                            FormDataLoader.InsertLogEntry("" & FormDataLoader.GenerateDocumentNumber(iBuchungsID) & "")
                        End If
                    End If
                Next


                ' The count shown here is the number of selected rows whose cell 5 did not equal
                ' the marker.
                If intRowAnzahl > 0 Then
                    If intRowAnzahl = 1 Then
                        KryptonMessageBox.Show("Eine Rücklastschrift wurde erfasst - Bitte Ablauf und Ausgabe überprüfen!", StringDecoder.Decode("!"), MessageBoxButtons.OK)
                    Else
                        KryptonMessageBox.Show(intRowAnzahl.ToString + " Rücklastschriften wurden erfasst - Bitte Ablauf und Ausgabe überprüfen!", StringDecoder.Decode("!"), MessageBoxButtons.OK)
                    End If
                End If

                objConnection.Close()
                ' The reminder view mode is applied after the connection is closed.
                FormDataLoader.ApplyReminderViewMode()

            Catch ex As Exception

                ' An exception ends the loop at the current row. No transaction is used, so
                ' commands already run for earlier rows remain in the database.
                FormDataLoader.ReportError(ex)
            End Try
        End If

    End Sub

End Class
