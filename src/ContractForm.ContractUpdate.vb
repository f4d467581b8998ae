Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit

Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles the change button. When its caption is "Ändern", it checks the contract status,
    ''' builds one UPDATE for the contract selected in vertragsgrid and runs it. With any other
    ''' caption, it only restores the button captions and re-enables the grid. The contract rows are
    ''' reloaded at the end on every path.
    ''' </summary>
    Private Sub SaveButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles vaendernbutton.Click
        Call FormDataLoader.ResetSearchBox()
        Dim weiter As Boolean = True
        If vaendernbutton.Text = "Ändern" Then
            ' The status check runs only when vertraglsradio is checked. Statuses 1 and 2 both
            ' show the same missing-conditions message and stop the update; any other value lets
            ' it go on.
            If vertraglsradio.Checked = True Then
                Select Case FormDataLoader.GetContractStatus()
                    Case 1
                        KryptonMessageBox.Show("Keine Konditionen für den Vertragsbeginn gefunden !", "Fehler", MessageBoxButtons.OK)
                        weiter = False
                    Case 2
                        KryptonMessageBox.Show("Keine Konditionen für den Vertragsbeginn gefunden !", "Fehler", MessageBoxButtons.OK)
                        weiter = False
                End Select
            End If
            ' weiter stays True unless one of the status cases above cleared it.
            If weiter = True Then
                Try
                    Dim txt, txt1, id As String
                    Dim co As New SqlCommand
                    Dim lzgnummer, artnumberlänge As Integer
                    Dim lzgmonat, lzgjahr, anzahlmonate As Integer
                    Dim valydr As Long = 0
                    Dim punktexistiert As Boolean = False

                    txt = vertraglalabel1.Text
                    txt1 = $""
                    id = $""

                    ' Splits vertraglalabel1.Text at its first dot. Characters before the dot go
                    ' to txt1 and characters after it go to id; the extra increment skips the dot
                    ' itself. For example, "AB.12" gives txt1 "AB" and id "12". Any later dots are
                    ' copied into id, because punktexistiert stays True.
                    While valydr < txt.Length
                        If txt.Substring(valydr, 1) = $"." Then
                            valydr += 1
                            punktexistiert = True
                        End If
                        If punktexistiert = False Then
                            txt1 = txt1 & txt.Substring(valydr, 1)
                        Else
                            id = id & txt.Substring(valydr, 1)
                        End If
                        valydr += 1
                    End While

                    ' The connection uses the form's ServerName, DatabaseName, UserName and
                    ' Password with a SQL login instead of Windows authentication. It is closed at
                    ' the end of the Try block, after the update and the log entry.
                    Dim connection As SqlConnection = New SqlConnection
                    Dim cbs As New SqlConnectionStringBuilder
                    cbs.DataSource = ServerName
                    cbs.InitialCatalog = DatabaseName
                    cbs.IntegratedSecurity = False
                    cbs.UserID = UserName
                    cbs.Password = Password
                    connection.ConnectionString = cbs.ConnectionString
                    connection.Open()

                    ' Finds the term-group id whose zeitraum matches the selected group text used
                    ' as a LIKE pattern. ExecuteScalar returns the first column of the first row,
                    ' which is converted to Integer on assignment.
                    co = New SqlCommand("SELECT id FROM rechnunglegungszeitraum WHERE zeitraum LIKE '" & vertraglaufzeitgruppecombo.SelectedItem.ToString & StringDecoder.Decode("&"), connection)
                    lzgnummer = co.ExecuteScalar
                    ' Duration index 0 means one month, and the end month is begin month + months
                    ' - 1. Example: begin index 10 (month 11) with duration index 3 (4 months)
                    ' gives 11 + 4 - 1 = 14. That exceeds 12, so it becomes month 2 of the
                    ' following year. Only one year of wrap-around is handled: 12 is subtracted
                    ' once and the year is raised by one.
                    anzahlmonate = vertraglaufzeitdauercombo.SelectedIndex + 1
                    lzgmonat = vertragbeginnmonatcombo.SelectedIndex + 1 + anzahlmonate - 1
                    If lzgmonat > 12 Then
                        lzgmonat = lzgmonat - 12
                        lzgjahr = CInt(vertragbeginnjahrcombo.SelectedItem) + 1
                    Else
                        lzgjahr = vertragbeginnjahrcombo.SelectedItem
                    End If 'lzg jahr berechnen

                    ' Resolves the art id by matching either ContractNumber or the text before the
                    ' dot (txt1). Despite its name, artnumberlänge holds this id, and it is
                    ' written to art_id below.
                    co = New SqlCommand($"SELECT id FROM art WHERE art LIKE '{ContractNumber}' OR art LIKE '{txt1}'", connection)
                    artnumberlänge = co.ExecuteScalar 'download der länge der auftragsnummer

                    ' From here txt is reused as the UPDATE statement, assembled column by column.
                    ' Literal fragments end with ", " so that the next column can follow directly.
                    txt = "UPDATE vertrag SET "
                    ' Yes/no columns are stored as text: an unchecked box writes 'Nein' and a
                    ' checked box writes the decoded value.
                    If vertragaktivbox.Checked = True Then
                        txt = txt & "aktiv = " & "'" & StringDecoder.Decode("Pűɷͤ") & "', "
                    Else
                        txt = txt & "aktiv = 'Nein', "
                    End If
                    ' Quotes in the remark are doubled so that the text stays inside its SQL
                    ' string literal.
                    txt = txt & "bemerkung = '" & vertragbemerkungsbox.Text.Replace("'", "''") & StringDecoder.Decode("%ĭ")
                    txt = txt & "art_id = " & artnumberlänge & StringDecoder.Decode("-")
                    txt = txt & "laufzeit_id = " & lzgnummer & StringDecoder.Decode("-")
                    txt = txt & "endemonat = " & lzgmonat & StringDecoder.Decode("-")
                    ' beginnmonat is stored 1-based, taken from the month combo index.
                    txt = txt & "beginnmonat = " & vertragbeginnmonatcombo.SelectedIndex + 1 & StringDecoder.Decode("-")
                    txt = txt & "beginnjahr = " & CStr(vertragbeginnjahrcombo.SelectedItem) & StringDecoder.Decode("-")
                    txt = txt & "endejahr = " & lzgjahr & StringDecoder.Decode("-")
                    ' gekuendigt is stored as the number 1 or 0, not as text like the other flags.
                    If vertraggekuendigtcb.Checked = True Then
                        txt = txt & "gekuendigt = 1, "
                    Else
                        txt = txt & "gekuendigt = 0, "
                    End If
                    ' When vertragrgradio is checked, lrwzAuto becomes 'Nein' and autolwgnormal is
                    ' left untouched. Otherwise autolwgnormal follows vertragrgbeilscb.
                    If vertragrgradio.Checked = True Then
                        txt = txt & "lrwzAuto = 'Nein', "
                    Else
                        txt = txt & "lrwzAuto = " & "'" & StringDecoder.Decode("Pűɷͤ") & "', "
                        If vertragrgbeilscb.Checked = True Then
                            txt = txt & "autolwgnormal = " & "'" & StringDecoder.Decode("Pűɷͤ") & "', "
                        Else
                            txt = txt & "autolwgnormal = 'Nein', "
                        End If
                    End If
                    txt = txt & "artikelbeschreibung = '" & vertragartikelbeschreibungsbox.Text & StringDecoder.Decode("%ĭ")
                    ' anzahl and the price, discount and percentage values are inserted without
                    ' quotes. The last four first pass through ReplaceDashesWithSlash.
                    txt = txt & "anzahl = " & vertragartikelanzahlbox.Text & StringDecoder.Decode("-")
                    txt = txt & "vertragspreis = " & FormDataLoader.ReplaceDashesWithSlash(vertragartikelpreisbox.Text) & StringDecoder.Decode("-")
                    txt = txt & "arabzent = " & FormDataLoader.ReplaceDashesWithSlash(vertragartikelarabattbox.Text) & StringDecoder.Decode("-")
                    txt = txt & "sparrabzent = " & FormDataLoader.ReplaceDashesWithSlash(vertragartikelsrabattbox.Text) & StringDecoder.Decode("-")
                    txt = txt & "mprozent = " & FormDataLoader.ReplaceDashesWithSlash(vertragartikelmrabattbox.Text) & StringDecoder.Decode("-")
                    ' The twelve rechnungslegung flags each follow the same pattern, one check box
                    ' per column.
                    If PrintHeaderCheckBox.Checked = True Then
                        txt = txt & "rechnungslegung01 = " & "'" & StringDecoder.Decode("Pűɷͤ") & "', "
                    Else
                        txt = txt & "rechnungslegung01 = 'Nein', "
                    End If
                    If PrintItemsCheckBox.Checked = True Then
                        txt = txt & "rechnungslegung02 = " & "'" & StringDecoder.Decode("Pűɷͤ") & "', "
                    Else
                        txt = txt & "rechnungslegung02 = 'Nein', "
                    End If
                    If PrintTermsCheckBox.Checked = True Then
                        txt = txt & "rechnungslegung03 = " & "'" & StringDecoder.Decode("Pűɷͤ") & "', "
                    Else
                        txt = txt & "rechnungslegung03 = 'Nein', "
                    End If
                    If PrintSignatureCheckBox.Checked = True Then
                        txt = txt & "rechnungslegung04 = " & "'" & StringDecoder.Decode("Pűɷͤ") & "', "
                    Else
                        txt = txt & "rechnungslegung04 = 'Nein', "
                    End If
                    If OptionCheckBox052.Checked = True Then
                        txt = txt & "rechnungslegung05 = " & "'" & StringDecoder.Decode("Pűɷͤ") & "', "
                    Else
                        txt = txt & "rechnungslegung05 = 'Nein', "
                    End If
                    If OptionCheckBox062.Checked = True Then
                        txt = txt & "rechnungslegung06 = " & "'" & StringDecoder.Decode("Pűɷͤ") & "', "
                    Else
                        txt = txt & "rechnungslegung06 = 'Nein', "
                    End If
                    If OptionCheckBox072.Checked = True Then
                        txt = txt & "rechnungslegung07 = " & "'" & StringDecoder.Decode("Pűɷͤ") & "', "
                    Else
                        txt = txt & "rechnungslegung07 = 'Nein', "
                    End If
                    If OptionCheckBox08.Checked = True Then
                        txt = txt & "rechnungslegung08 = " & "'" & StringDecoder.Decode("Pűɷͤ") & "', "
                    Else
                        txt = txt & "rechnungslegung08 = 'Nein', "
                    End If
                    If OptionCheckBox09.Checked = True Then
                        txt = txt & "rechnungslegung09 = " & "'" & StringDecoder.Decode("Pűɷͤ") & "', "
                    Else
                        txt = txt & "rechnungslegung09 = 'Nein', "
                    End If
                    If OptionCheckBox102.Checked = True Then
                        txt = txt & "rechnungslegung10 = " & "'" & StringDecoder.Decode("Pűɷͤ") & "', "
                    Else
                        txt = txt & "rechnungslegung10 = 'Nein', "
                    End If
                    If OptionCheckBox11.Checked = True Then
                        txt = txt & "rechnungslegung11 = " & "'" & StringDecoder.Decode("Pűɷͤ") & "', "
                    Else
                        txt = txt & "rechnungslegung11 = 'Nein', "
                    End If
                    If OptionCheckBox12.Checked = True Then
                        txt = txt & "rechnungslegung12 = " & "'" & StringDecoder.Decode("Pűɷͤ") & "', "
                    Else
                        txt = txt & "rechnungslegung12 = 'Nein', "
                    End If


                    ' menge1 and menge2 are written only while AmountTextBox is visible; otherwise
                    ' their stored values are kept.
                    If AmountTextBox.Visible = True Then txt = txt & "menge1 = '" & AmountTextBox.Text & "', menge2 = '" & CalcFieldBox4.Text & StringDecoder.Decode("%ĭ")

                    txt = txt & "artikelname = '" & vertragartikelnamebox.Text & StringDecoder.Decode("%ĭ")
                    txt = txt & "versand = " & FormDataLoader.ReplaceDashesWithSlash(vertragartikelversandbox.Text) & StringDecoder.Decode("-")
                    ' vertragskonto takes the box value only when both vertraglsradio and
                    ' vertragskontocb are checked, and 0 otherwise. This item has no trailing
                    ' separator, so the following lieferschein fragment starts with ", " instead.
                    If vertraglsradio.Checked = True And vertragskontocb.Checked = True Then
                        txt = txt & "vertragskonto = " & FormDataLoader.ReplaceDashesWithSlash(vertragskontotb.Text)
                    Else
                        txt = txt & "vertragskonto = 0"
                    End If
                    If vertraglieferscheincb.Checked = True Then
                        txt = txt & ", lieferschein = '" & StringDecoder.Decode("Pűɷͤ") & "'"
                    Else
                        txt = txt & ", lieferschein = 'Nein'"
                    End If
                    ' The value of the first selected cell in vertragsgrid is used as vertrag_id,
                    ' so the update targets that row.
                    txt = txt & " WHERE vertrag_id = " & CStr(vertragsgrid.SelectedCells(0).Value)

                    co = New SqlCommand(txt, connection)
                    ' The affected-row count from ExecuteNonQuery lands in txt and is not examined
                    ' before the success message.
                    txt = co.ExecuteNonQuery

                    KryptonMessageBox.Show("Vertrag geändert !", "Erfolg", MessageBoxButtons.OK)
                    ' The log entry names the contract by the text of KryptonLabel34.
                    Call FormDataLoader.InsertLogEntry("vertrag geändert: " & KryptonLabel34.Text)
                    connection.Close()
                Catch ex As Exception
                    ' Any exception from the lookups, the statement assembly or the update goes to
                    ' ReportError; the success message and the log entry are then skipped.
                    Call FormDataLoader.ReportError(ex)
                End Try
            End If

        Else
            ' This is the non-"Ändern" mode. Restoring the captions and re-enabling the grid
            ' returns the form to browsing.
            vneubutton.Text = StringDecoder.Decode("mŧɴ")
            vaendernbutton.Text = "Ändern"
            vertragsgrid.Enabled = True
        End If
        ' The reload runs on every path, including when the status check stopped the update.
        Call FormDataLoader.LoadContractRows()
    End Sub


End Class
