Imports System.Data.SqlClient

Partial Public Class ContractForm
    Inherits Form

    ''' <summary>
    ''' Fills the contract detail controls for the row selected in vertragsgrid. It reads the
    ''' contract id from the first selected cell and queries that contract joined with
    ''' rechnunglegungszeitraum, artikel and lieferadressen. Each column is copied into text boxes,
    ''' combos and check boxes. It then counts the customer's undeleted contracts and hands over to
    ''' RecalculateContractInvoice and FillContractGrid. Flag columns are compared against one
    ''' decoded marker value, and any other value leaves the flag unset. IsWrapped is True for the
    ''' whole fill and is cleared just before UpdateDiscountIfUnlocked runs last. Any exception
    ''' inside the Try ends the fill silently with the controls set so far, and the Finally closes
    ''' the connection.
    ''' </summary>
    Private Sub LoadContractDetails2(ByVal sender As Object, ByVal e As EventArgs) Handles vertragsgrid.SelectionChanged

        IsWrapped = True

        Dim connection As New SqlConnection
        Try

            ' Selected cells 7 and 8 are read as booleans to show the predecessor and successor
            ' buttons; a value CBool cannot convert throws and ends the fill.
            If CBool(vertragsgrid.SelectedCells(7).Value) = True Then

                vertragvorgaengerbutton.Visible = True

            Else

                vertragvorgaengerbutton.Visible = False

            End If

            If CBool(vertragsgrid.SelectedCells(8).Value) = True Then

                vertragnachfolgerbutton.Visible = True

            Else

                vertragnachfolgerbutton.Visible = False

            End If

            vaendernbutton.Text = "Ändern"

            vneubutton.Text = StringDecoder.Decode("mŧɴ")


            ' The connection uses the form's current ServerName, DatabaseName, UserName and
            ' Password.
            Dim builder As New SqlConnectionStringBuilder

            builder.DataSource = ServerName

            builder.InitialCatalog = DatabaseName

            builder.IntegratedSecurity = False

            builder.UserID = UserName

            builder.Password = Password

            connection.ConnectionString = builder.ConnectionString

            connection.Open()

            Dim sql As String = StringDecoder.Decode("")

            sql = sql + "SE"

            sql = sql + "LE"

            sql = sql + "CT"

            sql = sql + " *"

            sql = sql + " F"

            sql = sql + "RO"

            sql = sql + "M "

            ' The contract id passes through CLng and CStr before being appended, so only a number
            ' reaches the SQL text, and a non-numeric cell throws here. The left joins keep the
            ' contract row even without a matching article, period or delivery address.
            sql = sql + ("(SELECT v.*, rz.zeitraum AS laufzeitgruppe FROM vertrag v LEFT JOIN rechnunglegungszeitraum rz ON rz.id = v.laufzeit_id) AS x LEFT JOIN artikel AS ar ON ar.anummer = x.artikelnummer LEFT JOIN lieferadressen AS la ON la.kundennr = x.kundenr WHERE x.vertrag_id = " + CStr(CLng(vertragsgrid.SelectedCells(0).Value)))

            Dim command As New SqlCommand(sql, connection)

            Dim reader As SqlDataReader

            Dim fieldText As String

            Dim articleNumber As String

            Dim number As Long

            reader = command.ExecuteReader

            ' The join to lieferadressen can return several rows for one contract when the
            ' customer has several matching rows; each pass overwrites the same controls, so the
            ' last row's values remain.
            Do While reader.Read = True

                fieldText = reader(StringDecoder.Decode("dŪɢͯѤ"))

                articleNumber = reader(StringDecoder.Decode("bŬɳ"))

                vertragartikellabel.Text = articleNumber + StringDecoder.Decode("#įȡ") + fieldText

                vertragartikelnamebox.Text = fieldText

                vertragartikelbeschreibungsbox.Text = reader("artikelbeschreibung")

                vertraglaufzeitgruppecombo.SelectedItem = reader("laufzeitgruppe")

                ' Months are 1-based in the data and 0-based in the combos, hence the minus one.
                number = reader("beginnmonat")

                vertragbeginnmonatcombo.SelectedIndex = number - 1

                ' The duration counts both end months and wraps over the year end: begin 11 and
                ' end 2 give 2 - 11 + 1 = -8, plus 12 = 4, so index 3 is selected; begin 3 and end
                ' 5 give 3 directly.
                number = reader("endemonat") - number + 1

                If number < 1 Then

                    number = number + 12

                End If

                vertraglaufzeitdauercombo.SelectedIndex = number - 1

                vertragbeginnjahrcombo.SelectedItem = CStr(reader("beginnjahr"))

                ' Each of the twelve verschickt columns maps to its own check box; any value other
                ' than the decoded marker unchecks it.
                If reader("verschickt1") = StringDecoder.Decode("Pűɷͤ") Then

                    vertragverschicktbox01.Checked = True

                Else

                    vertragverschicktbox01.Checked = False

                End If

                If reader("verschickt2") = StringDecoder.Decode("Pűɷͤ") Then

                    vertragverschicktbox02.Checked = True

                Else

                    vertragverschicktbox02.Checked = False

                End If

                If reader("verschickt3") = StringDecoder.Decode("Pűɷͤ") Then

                    vertragverschicktbox03.Checked = True

                Else

                    vertragverschicktbox03.Checked = False

                End If

                If reader("verschickt4") = StringDecoder.Decode("Pűɷͤ") Then

                    vertragverschicktbox04.Checked = True

                Else

                    vertragverschicktbox04.Checked = False

                End If

                If reader("verschickt5") = StringDecoder.Decode("Pűɷͤ") Then

                    vertragverschicktbox05.Checked = True

                Else

                    vertragverschicktbox05.Checked = False

                End If

                If reader("verschickt6") = StringDecoder.Decode("Pűɷͤ") Then

                    vertragverschicktbox06.Checked = True

                Else

                    vertragverschicktbox06.Checked = False

                End If

                If reader("verschickt7") = StringDecoder.Decode("Pűɷͤ") Then

                    vertragverschicktbox07.Checked = True

                Else

                    vertragverschicktbox07.Checked = False

                End If

                If reader("verschickt8") = StringDecoder.Decode("Pűɷͤ") Then

                    vertragverschicktbox08.Checked = True

                Else

                    vertragverschicktbox08.Checked = False

                End If

                If reader("verschickt9") = StringDecoder.Decode("Pűɷͤ") Then

                    vertragverschicktbox09.Checked = True

                Else

                    vertragverschicktbox09.Checked = False

                End If

                If reader("verschickt10") = StringDecoder.Decode("Pűɷͤ") Then

                    vertragverschicktbox10.Checked = True

                Else

                    vertragverschicktbox10.Checked = False

                End If

                If reader("verschickt11") = StringDecoder.Decode("Pűɷͤ") Then

                    vertragverschicktbox11.Checked = True

                Else

                    vertragverschicktbox11.Checked = False

                End If

                If reader("verschickt12") = StringDecoder.Decode("Pűɷͤ") Then

                    vertragverschicktbox12.Checked = True

                Else

                    vertragverschicktbox12.Checked = False

                End If

                ' The twelve rechnungslegung columns are mapped onto the print and option check
                ' boxes the same way before being counted below.
                If reader("rechnungslegung01") = StringDecoder.Decode("Pűɷͤ") Then

                    PrintHeaderCheckBox.Checked = True

                Else

                    PrintHeaderCheckBox.Checked = False

                End If

                If reader("rechnungslegung02") = StringDecoder.Decode("Pűɷͤ") Then

                    PrintItemsCheckBox.Checked = True

                Else

                    PrintItemsCheckBox.Checked = False

                End If

                If reader("rechnungslegung03") = StringDecoder.Decode("Pűɷͤ") Then

                    PrintTermsCheckBox.Checked = True

                Else

                    PrintTermsCheckBox.Checked = False

                End If

                If reader("rechnungslegung04") = StringDecoder.Decode("Pűɷͤ") Then

                    PrintSignatureCheckBox.Checked = True

                Else

                    PrintSignatureCheckBox.Checked = False

                End If

                If reader("rechnungslegung05") = StringDecoder.Decode("Pűɷͤ") Then

                    OptionCheckBox052.Checked = True

                Else

                    OptionCheckBox052.Checked = False

                End If

                If reader("rechnungslegung06") = StringDecoder.Decode("Pűɷͤ") Then

                    OptionCheckBox062.Checked = True

                Else

                    OptionCheckBox062.Checked = False

                End If

                If reader("rechnungslegung07") = StringDecoder.Decode("Pűɷͤ") Then

                    OptionCheckBox072.Checked = True

                Else

                    OptionCheckBox072.Checked = False

                End If

                If reader("rechnungslegung08") = StringDecoder.Decode("Pűɷͤ") Then

                    OptionCheckBox08.Checked = True

                Else

                    OptionCheckBox08.Checked = False

                End If

                If reader("rechnungslegung09") = StringDecoder.Decode("Pűɷͤ") Then

                    OptionCheckBox09.Checked = True

                Else

                    OptionCheckBox09.Checked = False

                End If

                If reader("rechnungslegung10") = StringDecoder.Decode("Pűɷͤ") Then

                    OptionCheckBox102.Checked = True

                Else

                    OptionCheckBox102.Checked = False

                End If

                If reader("rechnungslegung11") = StringDecoder.Decode("Pűɷͤ") Then

                    OptionCheckBox11.Checked = True

                Else

                    OptionCheckBox11.Checked = False

                End If

                If reader("rechnungslegung12") = StringDecoder.Decode("Pűɷͤ") Then

                    OptionCheckBox12.Checked = True

                Else

                    OptionCheckBox12.Checked = False

                End If

                ' number is reused as a counter here: with only rechnungslegung03 and 07 set it
                ' ends at 2, and only a count of 0 hides KryptonPage25.
                number = 0

                If reader("rechnungslegung01") = StringDecoder.Decode("Pűɷͤ") Then

                    number = number + 1

                End If

                If reader("rechnungslegung02") = StringDecoder.Decode("Pűɷͤ") Then

                    number = number + 1

                End If

                If reader("rechnungslegung03") = StringDecoder.Decode("Pűɷͤ") Then

                    number = number + 1

                End If

                If reader("rechnungslegung04") = StringDecoder.Decode("Pűɷͤ") Then

                    number = number + 1

                End If

                If reader("rechnungslegung05") = StringDecoder.Decode("Pűɷͤ") Then

                    number = number + 1

                End If

                If reader("rechnungslegung06") = StringDecoder.Decode("Pűɷͤ") Then

                    number = number + 1

                End If

                If reader("rechnungslegung07") = StringDecoder.Decode("Pűɷͤ") Then

                    number = number + 1

                End If

                If reader("rechnungslegung08") = StringDecoder.Decode("Pűɷͤ") Then

                    number = number + 1

                End If

                If reader("rechnungslegung09") = StringDecoder.Decode("Pűɷͤ") Then

                    number = number + 1

                End If

                If reader("rechnungslegung10") = StringDecoder.Decode("Pűɷͤ") Then

                    number = number + 1

                End If

                If reader("rechnungslegung11") = StringDecoder.Decode("Pűɷͤ") Then

                    number = number + 1

                End If

                If reader("rechnungslegung12") = StringDecoder.Decode("Pűɷͤ") Then

                    number = number + 1

                End If

                If number > 0 Then

                    KryptonPage25.Visible = True

                Else

                    KryptonPage25.Visible = False

                End If

                vertragartikelmwstlabel.Text = reader(StringDecoder.Decode("iŴɱ͵")).ToString + StringDecoder.Decode("""Ĥ")

                vertragartikelanzahlbox.Text = reader("anzahl").ToString

                vertragartikelpreisbox.Text = reader(StringDecoder.Decode("uŶɦͫѲ")).ToString

                ' The three discount fields and the shipping value pass through
                ' FormatFixedLengthCode with 5 and 2 before display.
                vertragartikelmrabattbox.Text = FormDataLoader.FormatFixedLengthCode(reader("mprozent").ToString, 5, 2)

                vertragartikelarabattbox.Text = FormDataLoader.FormatFixedLengthCode(reader("arabzent").ToString, 5, 2)

                vertragartikelsrabattbox.Text = FormDataLoader.FormatFixedLengthCode(reader("sparrabzent").ToString, 5, 2)

                vertragartikelversandbox.Text = FormDataLoader.FormatFixedLengthCode(reader("versand").ToString, 5, 2)

                ' A non-NULL picture column is converted by BytesToImage; a failed conversion and
                ' a NULL both show the keinbild placeholder.
                If Not IsDBNull(reader(StringDecoder.Decode("sūɢ"))) Then

                    Try

                        Dim imageBytes As Byte() = reader(StringDecoder.Decode("sūɢ"))

                        vertragartikelpreviewbox.Image = FormDataLoader.BytesToImage(imageBytes)

                    Catch ex As Exception

                        vertragartikelpreviewbox.Image = App.Resources.Resources2.keinbild

                    End Try

                Else

                    vertragartikelpreviewbox.Image = App.Resources.Resources2.keinbild

                End If

                ' Columns assigned without an IsDBNull check, such as bemerkung, throw on NULL and
                ' end the fill at that point.
                vertragbemerkungsbox.Text = reader("bemerkung")

                ' verrechnungslegungs is 1-based like the months; the combo is disabled so it
                ' cannot be changed from this view.
                vertragrechnungslegungscombo.SelectedIndex = reader("verrechnungslegungs") - 1

                vertragrechnungslegungscombo.Enabled = False

                ' These two fields are only written when not NULL, so a NULL leaves the text from
                ' the previously selected contract in place.
                If Not IsDBNull(reader(StringDecoder.Decode("rİ"))) Then

                    AmountTextBox.Text = reader(StringDecoder.Decode("rİ"))

                End If

                If Not IsDBNull(reader(StringDecoder.Decode("rĳ"))) Then

                    CalcFieldBox4.Text = reader(StringDecoder.Decode("rĳ"))

                End If

                ' vertragrgbeilscb is only set in the automatic branch; otherwise it keeps its
                ' earlier state.
                If reader("lrwzAuto") = StringDecoder.Decode("Pűɷͤ") Then

                    vertraglsradio.Checked = True

                    If reader("autolwgnormal") = StringDecoder.Decode("Pűɷͤ") Then

                        vertragrgbeilscb.Checked = True

                    Else

                        vertragrgbeilscb.Checked = False

                    End If

                Else

                    vertragrgradio.Checked = True

                End If

                If reader("gekuendigt") = StringDecoder.Decode("Pűɷͤ") Then

                    vertraggekuendigtcb.Checked = True

                Else

                    vertraggekuendigtcb.Checked = False

                End If

                If reader(StringDecoder.Decode("důɷͫѷ")) = StringDecoder.Decode("Pűɷͤ") Then

                    vertragaktivbox.Checked = True

                Else

                    vertragaktivbox.Checked = False

                End If

                vertraglabox2.Text = reader(StringDecoder.Decode("iŪɢͯѤ"))

                vertraglabox3.Text = reader("bestelldatum")

                vertraglabox4.Text = reader("anmeldungdatum")

                vertraglabox5.Text = reader(StringDecoder.Decode("oũɻ"))

                vertraglabox6.Text = reader(StringDecoder.Decode("sŮɻ"))

                vertraglabox7.Text = reader(StringDecoder.Decode("lŰɵ"))

                ' versandmethod is mapped to one of five decoded label texts; a code matching none
                ' leaves vertraglabox1 with its previous text.
                fieldText = reader("versandmethod")

                If fieldText = StringDecoder.Decode("L") Then

                    vertraglabox1.Text = StringDecoder.Decode("LŦɰͳ")

                End If

                If fieldText = StringDecoder.Decode("V") Then

                    vertraglabox1.Text = StringDecoder.Decode("Bűɣʹ")

                End If

                If fieldText = StringDecoder.Decode("[") Then

                    vertraglabox1.Text = StringDecoder.Decode("[Ersatzlieferung")

                End If

                If fieldText = StringDecoder.Decode("@") Then

                    vertraglabox1.Text = StringDecoder.Decode("@Ankuessegrunde")

                End If

                If fieldText = StringDecoder.Decode("G") Then

                    vertraglabox1.Text = StringDecoder.Decode("CŭɱͯѠ")

                End If

                ' number now holds this column's value: above 1 the button appears, and the label
                ' gets a decoded suffix to which the contract count is appended after the loop.
                number = reader(StringDecoder.Decode("lų"))

                If number > 1 Then

                    vertraglabutton1.Visible = True

                Else

                    vertraglabutton1.Visible = False

                End If

                vertraglalabel1.Text = CStr(number) + StringDecoder.Decode("#ĭȡ")

                If reader("preisnetto") = StringDecoder.Decode("Pűɷͤ") Then

                    vertragartikelnettolabel1.Text = "Nettopreis"

                    vertragartikelnettolabel2.Text = "Nettopreis"

                    vertragartikelnettolabel3.Text = "Nettopreis"

                    vertragartikelnettolabel4.Text = "Nettopreis"

                Else

                    vertragartikelnettolabel1.Text = "Bruttopreis"

                    vertragartikelnettolabel2.Text = "Bruttopreis"

                    vertragartikelnettolabel3.Text = "Bruttopreis"

                    vertragartikelnettolabel4.Text = "Bruttopreis"

                End If

                ' The six calculation controls are shown only when ContractMode is 1 and the
                ' article number equals one of two decoded values; in every other case all six are
                ' hidden.
                If ContractMode = 1 Then

                    Dim description As Object = reader(StringDecoder.Decode("bŬɳ"))

                    Dim showCalc As Boolean = If(description = StringDecoder.Decode("BŅɕ̯в") OrElse description = StringDecoder.Decode("BŅɕ̯е"), True, False)

                    If showCalc = True Then

                        CalculationLabel1.Visible = True

                        AmountTextBox.Visible = True

                        CalculationLabel3.Visible = True

                        CalcFieldBox4.Visible = True

                        CalculationLabel5.Visible = True

                        CalculationPictureBox6.Visible = True

                    Else

                        CalculationLabel1.Visible = False

                        AmountTextBox.Visible = False

                        CalculationLabel3.Visible = False

                        CalcFieldBox4.Visible = False

                        CalculationLabel5.Visible = False

                        CalculationPictureBox6.Visible = False

                    End If

                Else

                    CalculationLabel1.Visible = False

                    AmountTextBox.Visible = False

                    CalculationLabel3.Visible = False

                    CalcFieldBox4.Visible = False

                    CalculationLabel5.Visible = False

                    CalculationPictureBox6.Visible = False

                End If

                ' A vertragskonto of 0 hides the account controls and resets the box to a decoded
                ' default; any other value shows them with that value.
                If CInt(reader("vertragskonto")) = 0 Then

                    vertragskontocb.Checked = False

                    vertragskontolab.Visible = False

                    vertragskontotb.Visible = False

                    vertragskontotb.Text = StringDecoder.Decode("4įȲ̱")

                Else

                    vertragskontocb.Checked = True

                    vertragskontolab.Visible = True

                    vertragskontotb.Visible = True

                    vertragskontotb.Text = reader("vertragskonto")

                End If

                If reader("lieferschein") = StringDecoder.Decode("Pűɷͤ") Then

                    vertraglieferscheincb.Checked = True

                Else

                    vertraglieferscheincb.Checked = False

                End If

            Loop

            reader.Close()

            ' Counts the customer's contracts whose geloescht is NULL or '0', keyed by
            ' ContractNumber rather than by the selected row.
            command = New SqlCommand("SELECT COUNT(*) FROM vertrag WHERE (geloescht IS NULL OR geloescht = '0') AND kundenr = '" + ContractNumber + StringDecoder.Decode("&"), connection)

            number = command.ExecuteScalar

            ' More than one such contract shows vertraglabutton2; a count of 3, for example, also
            ' makes the label end in 3.
            If number > 1 Then

                vertraglabutton2.Visible = True

            Else

                vertraglabutton2.Visible = False

            End If

            vertraglalabel1.Text = vertraglalabel1.Text + CStr(number)

            ' These two calls run only when every step above succeeded.
            FormDataLoader.RecalculateContractInvoice()

            FormDataLoader.FillContractGrid(vertragsgrid.SelectedCells(0).Value)

        Catch ex As Exception

        Finally
            ' Closing here also covers the early exits taken through the swallowed exceptions.
            connection.Close()
        End Try

        ' The button layout is set after the Try, so it runs even when loading failed; an empty
        ' grid hides the edit controls and resets the text of vneubutton.
        If vertragsgrid.RowCount = 0 Then

            vneubutton.Text = StringDecoder.Decode("mŧɴ")

            vloeschenbutton.Visible = False

            vaendernbutton.Visible = False

            vertragaktivbox.Visible = False

            vertragsnavigator.Visible = False

        Else

            vloeschenbutton.Visible = True

            vaendernbutton.Visible = True

            vertragaktivbox.Visible = True

            vertragsnavigator.Visible = True

            vertragartikellabel.Visible = True

            vertragartikelcombo.Visible = False

            vertragartikelgruppecombo.Visible = False

            vertragartikelgruppelabel.Visible = False

        End If

        ' IsWrapped is cleared before UpdateDiscountIfUnlocked, so that call runs with the flag
        ' False.
        IsWrapped = False

        FormDataLoader.UpdateDiscountIfUnlocked()

    End Sub

End Class
