Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit

Partial Public Class ContractForm
    Inherits Form


    'neuer vertrag button
    Private Sub SaveContract(ByVal sender As Object, ByVal e As EventArgs) Handles vneubutton.Click
        ' One button serves two modes, and its caption records which mode is active. fehlerStatus
        ' starts True, and True means the save may go ahead; only the status check below can set
        ' it to False.
        FormDataLoader.ResetSearchBox()
        Dim fehlerStatus As Boolean = True

        ' When the caption equals the StringDecoder value that is restored at the end of a
        ' successful save, this click starts a new contract. Any other caption, such as
        ' "Speichern" set below, makes the click save.
        If vneubutton.Text = StringDecoder.Decode("mŧɴ") Then

            ' Resets the entry fields to their defaults: delivery note off, the three article
            ' discounts and the contract account at 0, account off, and cancelled off.
            vertraglieferscheincb.Checked = False

            vertragartikelsrabattbox.Text = "0"
            vertragartikelarabattbox.Text = "0"
            vertragartikelmrabattbox.Text = "0"

            vertragskontotb.Text = "0"
            vertragskontocb.Checked = False

            vertragartikellabel.Visible = False
            vertragartikelcombo.Visible = True
            vertragartikelgruppelabel.Visible = True
            vertragartikelgruppecombo.Visible = True

            vertraggekuendigtcb.Checked = False
            vertragrechnungslegungscombo.Enabled = True

            ' The grid is locked while a contract is being entered. The edit button is turned into
            ' "Abbrechen" and this button into "Speichern", which puts the form into save mode for
            ' the next click.
            vertragsgrid.Enabled = False
            vloeschenbutton.Visible = False
            vaendernbutton.Visible = True
            vertragaktivbox.Visible = True
            vertragaktivbox.Checked = True

            vaendernbutton.Text = "Abbrechen"
            vneubutton.Text = "Speichern"
            vertragsnavigator.Visible = True
            vertragsnavigator.SelectedPage = KryptonPage23

            vertragbemerkungsbox.Text = ""

            ' Setting the index to -1 and then to 0 raises SelectedIndexChanged even when the
            ' combo was already at index 0. Whatever that change triggers therefore runs again for
            ' the fresh entry.
            vertragartikelgruppecombo.SelectedIndex = -1
            vertragartikelgruppecombo.SelectedIndex = 0

            vertragsrggrid.Rows.Clear()

            ' Both substrings assume the short date text is laid out as dd.MM.yyyy. Characters 6
            ' to 9 then give the four-digit year and characters 3 to 4 the two-digit month, which
            ' are used to preselect the start year and month.
            vertragbeginnjahrcombo.SelectedItem = Date.Now.Date.ToString.Substring(6, 4)
            vertragbeginnmonatcombo.SelectedItem = Date.Now.Date.ToString.Substring(3, 2)

            FormDataLoader.UpdateDiscountIfUnlocked()
        Else
            ' The status check applies only when vertraglsradio is chosen. Codes 1 and 2 both show
            ' the missing-conditions message and block the save; any other code lets it continue.
            If vertraglsradio.Checked Then
                Select Case FormDataLoader.GetContractStatus()
                    Case 1
                        KryptonMessageBox.Show("Keine Konditionen für den Vertragsbeginn gefunden !", "Fehler", MessageBoxButtons.OK)
                        fehlerStatus = False
                    Case 2
                        KryptonMessageBox.Show("Keine Konditionen für den Vertragsbeginn gefunden !", "Fehler", MessageBoxButtons.OK)
                        fehlerStatus = False
                End Select
            End If

            If fehlerStatus Then

                Try
                    ' art is taken from a label, and akis from the selected article item. If
                    ' nothing is selected, SelectedItem.ToString throws and the Catch reports it.
                    Dim art As String = vertraglalabel1.Text
                    Dim nummer As String = ""
                    Dim zusatz As String = ""

                    Dim akis As String = vertragartikelcombo.SelectedItem.ToString()
                    Dim artikelnummer As String = ""
                    Dim z As Long = 0
                    Dim iterator As Boolean = False
                    Dim sqlzeile As String

                    Dim lastid As Integer
                    Dim brutto As Boolean
                    Dim count As Integer
                    Dim raggid As Integer

                    Dim MonatEnd As Integer
                    Dim JahrEnd As Integer

                    Dim test As Integer


                    Dim SQLConnection As New SqlConnection
                    Dim builder As New SqlConnectionStringBuilder

                    Dim cmd As SqlCommand

                    builder.DataSource = ServerName
                    builder.InitialCatalog = DatabaseName
                    builder.IntegratedSecurity = False
                    builder.UserID = UserName
                    builder.Password = Password

                    SQLConnection.ConnectionString = builder.ConnectionString
                    SQLConnection.Open()


                    ' raggid is the id of the billing period whose zeitraum matches the text of
                    ' the selected term group.
                    cmd = New SqlCommand("SELECT id FROM rechnunglegungszeitraum WHERE zeitraum LIKE '" & vertraglaufzeitgruppecombo.SelectedItem.ToString() & StringDecoder.Decode("&"), SQLConnection)

                    raggid = CInt(cmd.ExecuteScalar)



                    'index Monat Vertragsende berechnen
                    MonatEnd = (vertraglaufzeitdauercombo.SelectedIndex + 1)
                    'index Monat + Vertragsbeginn monat errechnen
                    JahrEnd = (vertragbeginnmonatcombo.SelectedIndex + 1) + MonatEnd - 1

                    'Monat kann sich nur auf Jahresende begrenzen(max 12)->nächst größeres Jahr verwenden
                    If JahrEnd > 12 Then
                        ' JahrEnd holds the end month and count holds the end year. For example, a
                        ' start month at index 10 (month 11) and a duration at index 2 (3 months)
                        ' give 11 + 3 - 1 = 13. That is over 12, so the end month becomes 1 and
                        ' the end year is the start year plus 1. Twelve is subtracted only once.
                        JahrEnd = JahrEnd - 12
                        count = CInt(vertragbeginnjahrcombo.SelectedItem) + 1
                    Else
                        ' If the end month is 12 or less, the contract ends in its start year.
                        count = CInt(vertragbeginnjahrcombo.SelectedItem)
                    End If


                    z = 0
                    iterator = False

                    ' loop for separating the label text into the article number and the suffix
                    ' all chars before the first "." define the number, all chars after it (without the "."), define the suffix
                    Do While z < art.Length

                        If art.Substring(z, 1) = "." Then
                            z += 1
                            iterator = True
                        End If

                        If Not iterator Then
                            nummer += art.Substring(z, 1)
                        Else
                            zusatz += art.Substring(z, 1)
                        End If
                        z += 1
                    Loop


                    z = 0
                    iterator = False

                    ' Keeps the characters before the first "!" as the article number, so
                    ' "4711!Name" gives "4711". If the text has no "!", the whole text is kept.
                    Do While z < akis.Length
                        If Not iterator Then
                            If akis.Substring(z, 1) = "!" Then
                                iterator = True
                            Else
                                artikelnummer += akis.Substring(z, 1)
                            End If
                        End If
                        z += 1
                    Loop

                    cmd = New SqlCommand("SELECT altZaehler FROM artikel WHERE anummer LIKE '" & artikelnummer & StringDecoder.Decode("&"), SQLConnection)
                    ' If no article matches, ExecuteScalar returns Nothing and CInt turns it into
                    ' 0. A NULL column comes back as DBNull, which CInt cannot convert and which
                    ' throws.
                    lastid = CInt(cmd.ExecuteScalar)
                    cmd = New SqlCommand("SELECT neuZaehler FROM artikel WHERE anummer LIKE '" & artikelnummer & StringDecoder.Decode("&"), SQLConnection)
                    test = CInt(cmd.ExecuteScalar)

                    ' An empty net label marks the price as gross. The flag is written further
                    ' down into the preisnetto column.
                    If vertragartikelnettolabel1.Text = "" Then
                        brutto = True
                    Else
                        brutto = False
                    End If

                    cmd = New SqlCommand("SELECT id FROM art WHERE art LIKE '" & ContractNumber & StringDecoder.Decode("&"), SQLConnection)
                    Dim artid As Integer = CInt(cmd.ExecuteScalar)

                    ' The values appended below follow exactly the order of this column list.
                    ' Adding or moving a column means adding or moving its value at the same
                    ' position.
                    sqlzeile = "INSERT INTO vertrag (kundenr, artikel_id, vertragspreis, anzahl, versandmethod, lrwzAuto, autolwgnormal, versand, bemerkung, altzaehler, neuzaehler, laufzeit_id, rechnungslegung01, rechnungslegung02, rechnungslegung03, rechnungslegung04, rechnungslegung05, rechnungslegung06, rechnungslegung07, rechnungslegung08, rechnungslegung09, rechnungslegung10, rechnungslegung11, rechnungslegung12, art_id, beginnmonat, endemonat, beginnjahr, endejahr, gekuendigt, artikelnummer, artikelname, artikelbeschreibung, mprozent, arabzent, sparrabzent, preisnetto, bestelldatum, anmeldungdatum, verrechnungslegungs, aktiv, angelegt, menge1, menge2, vertragskonto, lieferschein) VALUES ("
                    sqlzeile += ""
                    sqlzeile += ""
                    sqlzeile += ""
                    sqlzeile += ""
                    sqlzeile += ""
                    sqlzeile += ""
                    sqlzeile += ""
                    sqlzeile += ""

                    ' kundenr and artikel_id come from FormDataLoader lookups keyed by
                    ' ContractNumber and by the article number parsed above.
                    sqlzeile += FormDataLoader.ExecuteLongQuery(ContractNumber) & StringDecoder.Decode("-") & FormDataLoader.ExecuteScalarLong(artikelnummer) & StringDecoder.Decode("-")
                    sqlzeile += FormDataLoader.ReplaceDashesWithSlash(vertragartikelpreisbox.Text) & StringDecoder.Decode("-")
                    sqlzeile += vertragartikelanzahlbox.Text & StringDecoder.Decode("-")
                    sqlzeile += "'" & StringDecoder.Decode("L") & "', "

                    ' lrwzAuto is 'Nein' when vertragrgradio is chosen; otherwise it gets the
                    ' StringDecoder value used throughout as the other choice. autolwgnormal takes
                    ' the same two values from vertragrgbeilscb.
                    If vertragrgradio.Checked Then
                        sqlzeile += "'Nein', "
                    Else
                        sqlzeile += "'" & StringDecoder.Decode("Pűɷͤ") & "', "
                    End If
                    If vertragrgbeilscb.Checked Then
                        sqlzeile += "'" & StringDecoder.Decode("Pűɷͤ") & "', "
                    Else
                        sqlzeile += "'Nein', "
                    End If

                    sqlzeile += FormDataLoader.ReplaceDashesWithSlash(vertragartikelversandbox.Text) & StringDecoder.Decode("-")
                    ' Single quotes in the remark are doubled so that the text stays inside its
                    ' SQL string literal.
                    sqlzeile += StringDecoder.Decode("&") & vertragbemerkungsbox.Text.Replace("'", "''") & StringDecoder.Decode("%ĭ")

                    sqlzeile += lastid & StringDecoder.Decode("-")
                    sqlzeile += test & StringDecoder.Decode("-")
                    sqlzeile += raggid & StringDecoder.Decode("-")

                    ' The twelve checkboxes, in this order, fill rechnungslegung01 to
                    ' rechnungslegung12. The same boxes drive the rate-field visibility handlers
                    ' below.
                    If PrintHeaderCheckBox.Checked Then
                        sqlzeile += "'" & StringDecoder.Decode("Pűɷͤ") & "', "
                    Else
                        sqlzeile += "'Nein', "
                    End If
                    If PrintItemsCheckBox.Checked Then
                        sqlzeile += "'" & StringDecoder.Decode("Pűɷͤ") & "', "
                    Else
                        sqlzeile += "'Nein', "
                    End If
                    If PrintTermsCheckBox.Checked Then
                        sqlzeile += "'" & StringDecoder.Decode("Pűɷͤ") & "', "
                    Else
                        sqlzeile += "'Nein', "
                    End If
                    If PrintSignatureCheckBox.Checked Then
                        sqlzeile += "'" & StringDecoder.Decode("Pűɷͤ") & "', "
                    Else
                        sqlzeile += "'Nein', "
                    End If
                    If OptionCheckBox052.Checked Then
                        sqlzeile += "'" & StringDecoder.Decode("Pűɷͤ") & "', "
                    Else
                        sqlzeile += "'Nein', "
                    End If
                    If OptionCheckBox062.Checked Then
                        sqlzeile += "'" & StringDecoder.Decode("Pűɷͤ") & "', "
                    Else
                        sqlzeile += "'Nein', "
                    End If
                    If OptionCheckBox072.Checked Then
                        sqlzeile += "'" & StringDecoder.Decode("Pűɷͤ") & "', "
                    Else
                        sqlzeile += "'Nein', "
                    End If
                    If OptionCheckBox08.Checked Then
                        sqlzeile += "'" & StringDecoder.Decode("Pűɷͤ") & "', "
                    Else
                        sqlzeile += "'Nein', "
                    End If
                    If OptionCheckBox09.Checked Then
                        sqlzeile += "'" & StringDecoder.Decode("Pűɷͤ") & "', "
                    Else
                        sqlzeile += "'Nein', "
                    End If
                    If OptionCheckBox102.Checked Then
                        sqlzeile += "'" & StringDecoder.Decode("Pűɷͤ") & "', "
                    Else
                        sqlzeile += "'Nein', "
                    End If
                    If OptionCheckBox11.Checked Then
                        sqlzeile += "'" & StringDecoder.Decode("Pűɷͤ") & "', "
                    Else
                        sqlzeile += "'Nein', "
                    End If
                    If OptionCheckBox12.Checked Then
                        sqlzeile += "'" & StringDecoder.Decode("Pűɷͤ") & "', "
                    Else
                        sqlzeile += "'Nein', "
                    End If

                    'artikel id
                    sqlzeile += artid & StringDecoder.Decode("-")
                    'Monats Start
                    sqlzeile += vertragbeginnmonatcombo.SelectedIndex + 1 & StringDecoder.Decode("-")

                    'Monats End
                    sqlzeile += JahrEnd & StringDecoder.Decode("-")

                    'Vertrag Start und Vertrag End
                    sqlzeile += CStr(vertragbeginnjahrcombo.SelectedItem) & StringDecoder.Decode("-") & count & ", "

                    'is Vertrag gekuendigt?
                    If vertraggekuendigtcb.Checked Then
                        ' gekuendigt is written as the number 1 or 0, unlike the text flags around
                        ' it.
                        sqlzeile += "1, "
                    Else
                        sqlzeile += "0, "
                    End If

                    'artikel
                    sqlzeile += StringDecoder.Decode("&") & artikelnummer & StringDecoder.Decode("$ĮȦ") & vertragartikelnamebox.Text & StringDecoder.Decode("%ĭ")
                    sqlzeile += StringDecoder.Decode("&") & vertragartikelbeschreibungsbox.Text & StringDecoder.Decode("%ĭ")
                    ' The three article discount boxes are written in the order M, A, S to match
                    ' mprozent, arabzent and sparrabzent.
                    sqlzeile += FormDataLoader.ReplaceDashesWithSlash(vertragartikelmrabattbox.Text) & StringDecoder.Decode("-")
                    sqlzeile += FormDataLoader.ReplaceDashesWithSlash(vertragartikelarabattbox.Text) & StringDecoder.Decode("-")
                    sqlzeile += FormDataLoader.ReplaceDashesWithSlash(vertragartikelsrabattbox.Text) & StringDecoder.Decode("-")

                    If brutto = True Then
                        sqlzeile += "'Nein', "
                    Else
                        sqlzeile += "'" & StringDecoder.Decode("Pűɷͤ") & "', "
                    End If

                    ' bestelldatum and anmeldungdatum are both set to the current day in
                    ' dd.MM.yyyy form.
                    sqlzeile += "'" & Date.Now.ToString("dd.MM.yyyy") & "', "
                    sqlzeile += "'" & Date.Now.ToString("dd.MM.yyyy") & "', "
                    'rechnungslegung
                    sqlzeile += vertragrechnungslegungscombo.SelectedIndex + 1 & StringDecoder.Decode("-")

                    'aktiv
                    If vertragaktivbox.Checked Then
                        sqlzeile += "'" & StringDecoder.Decode("Pűɷͤ") & "', "
                    Else
                        sqlzeile += "'Nein', "
                    End If

                    ' angelegt takes the first ten characters of the current date's text, which is
                    ' the short date part.
                    sqlzeile = sqlzeile & StringDecoder.Decode("&") & Date.Now.Date.ToString.Substring(0, 10) & StringDecoder.Decode("%ĭ")
                    ' menge1 and menge2 are taken from AmountTextBox and CalcFieldBox4 only while
                    ' the amount box is visible; otherwise both are empty strings.
                    If AmountTextBox.Visible Then
                        sqlzeile = sqlzeile & StringDecoder.Decode("&") & AmountTextBox.Text & StringDecoder.Decode("$ĮȦ") & CalcFieldBox4.Text & StringDecoder.Decode("%ĭ")
                    Else
                        sqlzeile += "'', '', "
                    End If

                    ' A contract account value is written only for a delivery-note contract with
                    ' the account box ticked; otherwise a fixed fragment is appended.
                    If vertraglsradio.Checked And vertragskontocb.Checked Then
                        sqlzeile += FormDataLoader.ReplaceDashesWithSlash(vertragskontotb.Text) & StringDecoder.Decode("-")
                    Else
                        sqlzeile += StringDecoder.Decode("2ĭ")
                    End If

                    If vertraglieferscheincb.Checked Then
                        ' The lieferschein flag closes the INSERT. A second statement in the same
                        ' batch then adds a zefa_anfragekopf row at stufe 0 for the highest
                        ' vertrag_id, taken to be the contract just inserted.
                        sqlzeile += "'" & StringDecoder.Decode("Pűɷͤ") & "'); INSERT INTO zefa_anfragekopf (anr, stufe) SELECT MAX(vertrag_id), 0 FROM vertrag"
                    Else
                        sqlzeile += "'Nein'); INSERT INTO zefa_anfragekopf (anr, stufe) SELECT MAX(vertrag_id), 0 FROM vertrag"
                    End If


                    'finished sql string
                    cmd = New SqlCommand(sqlzeile, SQLConnection)
                    ' The whole batch runs in one ExecuteNonQuery call. Its returned row count
                    ' replaces the SQL text in sqlzeile.
                    sqlzeile = CStr(cmd.ExecuteNonQuery)

                    KryptonMessageBox.Show("Vertrag angelegt !", "Erfolg", MessageBoxButtons.OK)
                    FormDataLoader.InsertLogEntry("vertrag angelegt: " & KryptonLabel34.Text)

                    SQLConnection.Close()


                    ' Restoring both captions puts the buttons back in start mode and unlocks the
                    ' grid. If any step above throws, these lines are skipped, so the form stays
                    ' in save mode and the user can retry.
                    vneubutton.Text = StringDecoder.Decode("mŧɴ")
                    vaendernbutton.Text = "Ändern"
                    vertragsgrid.Enabled = True
                Catch ex As Exception
                    FormDataLoader.ReportError(ex)
                End Try
                ' The contract rows are reloaded after every save attempt, whether it succeeded or
                ' failed.
                FormDataLoader.LoadContractRows()
            End If
        End If
    End Sub

    ''' <summary>
    ''' A change of billing mode recalculates through UpdateDiscountIfUnlocked.
    ''' </summary>
    Private Sub RefreshContractTotals(ByVal sender As Object, ByVal e As EventArgs) Handles vertragrechnungslegungscombo.SelectedIndexChanged
        FormDataLoader.UpdateDiscountIfUnlocked()
    End Sub

    ''' <summary>
    ''' Each checkbox shows or hides its own net label and gross box pair. The article discount is
    ''' looked up again before UpdateDiscountIfUnlocked recalculates, so the recalculation uses the
    ''' current discount.
    ''' </summary>
    Private Sub ToggleRateBox01Visibility(ByVal sender As Object, ByVal e As EventArgs) Handles PrintHeaderCheckBox.CheckedChanged
        If PrintHeaderCheckBox.Checked = True Then
            NetValueLabel01.Visible = True
            rlbruttobox01.Visible = True
        Else
            NetValueLabel01.Visible = False
            rlbruttobox01.Visible = False
        End If

        FormDataLoader.LookupArticleDiscount()
        FormDataLoader.UpdateDiscountIfUnlocked()
    End Sub

    ''' <summary>
    ''' Same rule for the second billing pair: show or hide it, then look up the discount and
    ''' recalculate.
    ''' </summary>
    Private Sub ToggleRateBox02Visibility(ByVal sender As Object, ByVal e As EventArgs) Handles PrintItemsCheckBox.CheckedChanged
        If PrintItemsCheckBox.Checked = True Then
            NetValueLabel02.Visible = True
            rlbruttobox02.Visible = True
        Else
            NetValueLabel02.Visible = False
            rlbruttobox02.Visible = False
        End If
        FormDataLoader.LookupArticleDiscount()
        FormDataLoader.UpdateDiscountIfUnlocked()
    End Sub

    ''' <summary>
    ''' Same rule for the third pair, with the lookup again before the recalculation.
    ''' </summary>
    Private Sub ToggleRateBox03Visibility(ByVal sender As Object, ByVal e As EventArgs) Handles PrintTermsCheckBox.CheckedChanged
        If PrintTermsCheckBox.Checked = True Then
            NetValueLabel03.Visible = True
            rlbruttobox03.Visible = True
        Else
            NetValueLabel03.Visible = False
            rlbruttobox03.Visible = False
        End If
        FormDataLoader.LookupArticleDiscount()
        FormDataLoader.UpdateDiscountIfUnlocked()
    End Sub

    ''' <summary>
    ''' Same rule for the fourth pair.
    ''' </summary>
    Private Sub ToggleRateBox04Visibility(ByVal sender As Object, ByVal e As EventArgs) Handles PrintSignatureCheckBox.CheckedChanged
        If PrintSignatureCheckBox.Checked = True Then
            NetValueLabel04.Visible = True
            rlbruttobox04.Visible = True
        Else
            NetValueLabel04.Visible = False
            rlbruttobox04.Visible = False
        End If
        FormDataLoader.LookupArticleDiscount()
        FormDataLoader.UpdateDiscountIfUnlocked()
    End Sub

    ''' <summary>
    ''' Same rule for the fifth pair, driven by OptionCheckBox052.
    ''' </summary>
    Private Sub ToggleRateBox05Visibility(ByVal sender As Object, ByVal e As EventArgs) Handles OptionCheckBox052.CheckedChanged
        If OptionCheckBox052.Checked = True Then
            NetValueLabel05.Visible = True
            rlbruttobox05.Visible = True
        Else
            NetValueLabel05.Visible = False
            rlbruttobox05.Visible = False
        End If
        FormDataLoader.LookupArticleDiscount()
        FormDataLoader.UpdateDiscountIfUnlocked()
    End Sub

    ''' <summary>
    ''' Same rule for the sixth pair, driven by OptionCheckBox062.
    ''' </summary>
    Private Sub ToggleRateBox06Visibility(ByVal sender As Object, ByVal e As EventArgs) Handles OptionCheckBox062.CheckedChanged
        If OptionCheckBox062.Checked = True Then
            NetValueLabel06.Visible = True
            rlbruttobox06.Visible = True
        Else
            NetValueLabel06.Visible = False
            rlbruttobox06.Visible = False
        End If
        FormDataLoader.LookupArticleDiscount()
        FormDataLoader.UpdateDiscountIfUnlocked()
    End Sub

    ''' <summary>
    ''' Same rule for the seventh pair, driven by OptionCheckBox072.
    ''' </summary>
    Private Sub ToggleRateBox07Visibility(ByVal sender As Object, ByVal e As EventArgs) Handles OptionCheckBox072.CheckedChanged
        If OptionCheckBox072.Checked = True Then
            NetValueLabel07.Visible = True
            rlbruttobox07.Visible = True
        Else
            NetValueLabel07.Visible = False
            rlbruttobox07.Visible = False
        End If
        FormDataLoader.LookupArticleDiscount()
        FormDataLoader.UpdateDiscountIfUnlocked()
    End Sub

End Class
