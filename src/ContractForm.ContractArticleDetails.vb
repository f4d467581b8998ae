Imports System.Data.SqlClient
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf


Partial Public Class ContractForm
    Inherits Form

#Region "Datumsfelder und Zahlenfelder richtig machen"

    ''' <summary>
    ''' Runs when another article is selected. It loads the tblartikel row with that name into the
    ''' article controls, sets the runtime group, the calculation fields, the discount and the
    ''' article page, and clears and refills the sent boxes and connection fields from tblWehrwoman
    ''' for ContractNumber. It then recalculates the invoice. One connection serves all the queries.
    ''' </summary>
    Private Sub LoadContractDetails(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vertragartikelcombo.SelectedIndexChanged
        Try
            Dim istNull As Boolean = False
            Dim connection As New SqlConnection
            Dim buildr As New SqlConnectionStringBuilder
            ' A null SelectedItem throws NullReferenceException here, and the Catch below reports
            ' it. The value is later overwritten from fldverbindung.
            Dim verbindungtyp As String = vertragartikelcombo.SelectedItem.ToString
            Dim com As SqlCommand
            Dim reader As SqlDataReader
            Dim artikelname3 As String = ""

            'Bildanzeige
            buildr.DataSource = ServerName
            buildr.InitialCatalog = DatabaseName
            buildr.IntegratedSecurity = False
            buildr.UserID = UserName
            buildr.Password = Password
            connection.ConnectionString = buildr.ConnectionString
            connection.Open()
            ' artikelname3 is the parameter for all three tblartikel name queries below.
            artikelname3 = vertragartikelcombo.SelectedItem
            com = New SqlCommand("Select * from tblartikel Where fldArtikelname = @artikelname", connection)
            com.Parameters.AddWithValue("@artikelname", artikelname3)
            reader = com.ExecuteReader
            Dim binaerBildArray() As Byte
            ' If several rows share the name, each one overwrites the controls and the last row
            ' wins. If no row matches, the controls keep the previous article's values, except the
            ' quantity, which is reset below.
            While reader.Read

                ' The picture falls back to the keinbild resource both when the column is DBNull
                ' and when BytesToImage throws.
                If IsDBNull(reader("fldartikelbild")) = False Then
                    Try
                        binaerBildArray = reader("fldartikelbild")
                        vertragartikelpreviewbox.Image = FormDataLoader.BytesToImage(binaerBildArray)
                    Catch ex As Exception
                        vertragartikelpreviewbox.Image = App.Resources.Resources2.keinbild
                    End Try
                Else
                    vertragartikelpreviewbox.Image = App.Resources.Resources2.keinbild
                End If

                ' Name and description are assigned directly, so a DBNull there throws and ends
                ' the handler. Price and shipping go through ToString, so a DBNull becomes an
                ' empty string.
                vertragartikelnamebox.Text = reader("fldartikelname")
                vertragartikelbeschreibungsbox.Text = reader("fldartikelbeschreibung")
                vertragartikelpreisbox.Text = reader("fldartikelpreis").ToString

                vertragartikelversandbox.Text = reader("fldartikelversand").ToString


                ' Only the exact value "Preis" switches all four labels to Netto; any other value
                ' shows Brutto.
                If reader("fldartikelnettoflag") = "Preis" Then
                    vertragartikelnettolabel1.Text = "Netto"
                    vertragartikelnettolabel2.Text = "Netto"
                    vertragartikelnettolabel3.Text = "Netto"
                    vertragartikelnettolabel4.Text = "Netto"
                Else
                    vertragartikelnettolabel1.Text = "Brutto"
                    vertragartikelnettolabel2.Text = "Brutto"
                    vertragartikelnettolabel3.Text = "Brutto"
                    vertragartikelnettolabel4.Text = "Brutto"
                End If
                vertragartikelmwstlabel.Text = reader("fldartikelmwst").ToString + " %"
                vertragskontocb.Checked = False

                ' A value of 1 checks vertragrgradio. Values 2 and 3 both check vertraglsradio and
                ' differ only in vertragrgbeilscb. Any other value changes none of these controls.
                Select Case reader("fldartikelrg")
                    Case 1
                        vertragrgradio.Checked = True
                    Case 2
                        vertraglsradio.Checked = True
                        vertragrgbeilscb.Checked = False
                    Case 3
                        vertraglsradio.Checked = True
                        vertragrgbeilscb.Checked = True
                End Select
                ' The combo index is the value minus 1, so 1 to 3 map to 0 to 2. A value of 0
                ' gives -1, which clears the selection, and a value beyond the item count throws
                ' ArgumentOutOfRangeException.
                vertragrechnungslegungscombo.SelectedIndex = reader("fldartikelrg") - 1
            End While
            vertragartikelanzahlbox.Text = "0"
            reader.Close()


            'Laufzeit
            com = New SqlCommand("Select * from tblartikel Where fldArtikelname = @artikelname", connection)
            com.Parameters.AddWithValue("@artikelname", artikelname3)
            vertraglaufzeitgruppecombo.SelectedIndex = 0
            vertraglaufzeitgruppecombo.SelectedIndex = 1
            ' ExecuteScalar on Select * returns the first column of the first matching row, and
            ' that value is used as the combo item. Setting index 1 beforehand requires the combo
            ' to hold at least two items.
            vertraglaufzeitgruppecombo.SelectedItem = com.ExecuteScalar

            ' Only ContractMode 1 together with the article "Werbeplanung" or "Plannung" shows the
            ' six calculation controls, zeroes their two inputs and recalculates; every other
            ' combination hides them.
            If ContractMode = 1 Then
                Select Case artikelname3
                    Case "Werbeplanung", "Plannung"
                        CalculationLabel1.Visible = True
                        AmountTextBox.Visible = True
                        CalculationLabel3.Visible = True
                        CalcFieldBox4.Visible = True
                        CalculationLabel5.Visible = True
                        CalculationPictureBox6.Visible = True
                        AmountTextBox.Text = "0"
                        CalcFieldBox4.Text = "0"
                        FormDataLoader.UpdateArticleTotals()
                    Case Else
                        CalculationLabel1.Visible = False
                        AmountTextBox.Visible = False
                        CalculationLabel3.Visible = False
                        CalcFieldBox4.Visible = False
                        CalculationLabel5.Visible = False
                        CalculationPictureBox6.Visible = False
                End Select
            Else
                CalculationLabel1.Visible = False
                AmountTextBox.Visible = False
                CalculationLabel3.Visible = False
                CalcFieldBox4.Visible = False
                CalculationLabel5.Visible = False
                CalculationPictureBox6.Visible = False
            End If


            com = New SqlCommand("SELECT fldArtikelrabatt FROM tblArtikel WHERE fldArtikelname = @artikelname", connection)
            com.Parameters.AddWithValue("@artikelname", artikelname3)
            ' An empty fldArtikelrabatt gives "0,00". For special customers, the first
            ' fldsrabattartikel of the join between tblspezialkundenrabatt and tblspezialkunde is
            ' formatted with FormatFixedLengthCode(…, 5, 2); in every other case the discount is
            ' "0,00".
            If com.ExecuteScalar = "" Then
                vertragartikelarabattbox.Text = "0,00"
            ElseIf spezialkundenbox.Checked = True Then

                'Überprüfung, ob Artikel einen Spezialkundenrabatt enthalten!! Wenn eine Zeile enthalten ist, dann ist was drin!!!
                com = New SqlCommand("SELECT  tblspezialkundenrabatt.fldsrabattartikel from tblspezialkundenrabatt, tblspezialkunde where tblspezialkundenrabatt.fldsrabattansprechpartner = tblspezialkunde.fldAnsprechpartner", connection)
                vertragartikelarabattbox.Text = FormDataLoader.FormatFixedLengthCode(com.ExecuteScalar, 5, 2)
            Else
                vertragartikelarabattbox.Text = "0,00"
            End If

            'Artikelanzahl
            'Nun fängt die Aufschreibung der Artikel an. 


            com = New SqlCommand("Select * from tblartikel Where fldArtikelname = @artikelname", connection)
            com.Parameters.AddWithValue("@artikelname", artikelname3)
            reader = com.ExecuteReader
            ' Each matching row runs twelve identical checks, so every row flagged "Preis" adds
            ' 12. Only whether the total is above zero matters, because it decides whether
            ' KryptonPage25 is shown.
            Dim artanzah As Integer = 0
            While reader.Read
                If reader("fldartikelnettoflag") = "Preis" Then
                    artanzah += 1
                End If

                If reader("fldartikelnettoflag") = "Preis" Then
                    artanzah += 1
                End If
                If reader("fldartikelnettoflag") = "Preis" Then
                    artanzah += 1
                End If
                If reader("fldartikelnettoflag") = "Preis" Then
                    artanzah += 1
                End If
                If reader("fldartikelnettoflag") = "Preis" Then
                    artanzah += 1
                End If
                If reader("fldartikelnettoflag") = "Preis" Then
                    artanzah += 1
                End If
                If reader("fldartikelnettoflag") = "Preis" Then
                    artanzah += 1
                End If
                If reader("fldartikelnettoflag") = "Preis" Then
                    artanzah += 1
                End If
                If reader("fldartikelnettoflag") = "Preis" Then
                    artanzah += 1
                End If
                If reader("fldartikelnettoflag") = "Preis" Then
                    artanzah += 1
                End If
                If reader("fldartikelnettoflag") = "Preis" Then
                    artanzah += 1
                End If
                If reader("fldartikelnettoflag") = "Preis" Then
                    artanzah += 1
                End If
            End While
            reader.Close()

            If artanzah > 0 Then
                KryptonPage25.Visible = True
            Else
                KryptonPage25.Visible = False
            End If

            ' All these boxes are cleared before tblWehrwoman is read, so when there is no row for
            ' ContractNumber they stay empty.
            vertragverschicktbox01.Checked = False
            vertragverschicktbox02.Checked = False
            vertragverschicktbox03.Checked = False
            vertragverschicktbox04.Checked = False
            vertragverschicktbox05.Checked = False
            vertragverschicktbox06.Checked = False
            vertragverschicktbox07.Checked = False
            vertragverschicktbox08.Checked = False
            vertragverschicktbox09.Checked = False
            vertragverschicktbox10.Checked = False
            vertragverschicktbox11.Checked = False
            vertragverschicktbox12.Checked = False

            vertraglabox1.Text = ""
            vertraglabox2.Text = ""
            vertraglabox3.Text = ""
            vertraglabox4.Text = ""
            vertraglabox5.Text = ""
            vertraglabox6.Text = ""
            vertraglabox7.Text = ""

            ' The query is filtered by ContractNumber. If several rows match, the last one wins,
            ' and a DBNull in any of the read columns throws.
            com = New SqlCommand("SELECT * FROM tblWehrwoman WHERE ID = @id", connection)
            com.Parameters.AddWithValue("@id", ContractNumber)
            reader = com.ExecuteReader
            While reader.Read
                vertraglabox2.Text = reader("fldmessageboxenname")
                vertraglabox3.Text = reader("fldmessageboxenadresse")
                vertraglabox4.Text = reader("fldmessageboxenemail")
                vertraglabox5.Text = reader("fldmessageboxendatei")
                vertraglabox6.Text = reader("fldMessageboxentelefon")
                vertraglabox7.Text = reader("fldMessageboxenfax")

                verbindungtyp = reader("fldverbindung")


                ' An fldverbindung code not listed here leaves vertraglabox1 empty, or holding the
                ' text from an earlier row.
                Select Case verbindungtyp
                    Case "L"
                        vertraglabox1.Text = "LAN/WLAN"
                    Case "V"
                        vertraglabox1.Text = "VSDL"

                    Case "["

                        vertraglabox1.Text = "[ neu eingetragen! ["
                    Case "@"

                        vertraglabox1.Text = "@ neu eingetragen! @"

                    Case "G"
                        vertraglabox1.Text = "GSM"
                End Select

            End While
            reader.Close()

            'Kontrolle, ob vertrag schon vorhanden ist 
            com = New SqlCommand("Select Count(*) from tblartikel where fldartikelname = @id", connection)
            com.Parameters.AddWithValue("@id", ContractNumber)
            ' artanzah is reused here: it now counts the tblartikel rows whose name equals
            ' ContractNumber. vertraglabutton2 appears only when that count is above 1, and the
            ' label shows the same count.
            artanzah = com.ExecuteScalar

            If artanzah > 1 Then
                vertraglabutton2.Visible = True
            Else
                vertraglabutton2.Visible = False
            End If

            'hinzufügen button ausblenden
            vertraglabutton1.Visible = False
            'Kontrolle ende
            vertraglalabel1.Text = "Vertagsartikel: " & artanzah
            connection.Close()
            ' The recalculation runs after the connection is closed, using the values just filled
            ' into the controls.
            FormDataLoader.RecalculateContractInvoice()

        Catch ex As Exception
            ' Errors are only reported here, so the form may be left partly filled from the new
            ' article.
            FormDataLoader.ReportError(ex)
        End Try


    End Sub


    Private Sub FormatItemName(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vertragartikelnamebox.Leave
        ' The name box is passed through RemoveAmpersands when it loses focus.
        vertragartikelnamebox.Text = FormDataLoader.RemoveAmpersands(vertragartikelnamebox.Text)
    End Sub

    Private Sub FormatItemDescription(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vertragartikelbeschreibungsbox.Leave
        ' The description box gets the same RemoveAmpersands step when it loses focus.
        vertragartikelbeschreibungsbox.Text = FormDataLoader.RemoveAmpersands(vertragartikelbeschreibungsbox.Text)
    End Sub

    Private Sub FormatQuantity(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vertragartikelanzahlbox.Leave
        ' The quantity is normalised with ExtractDigitsKey. Like every Leave handler below, it
        ' then calls RecalculateContractInvoice, so the totals follow each edited field.
        vertragartikelanzahlbox.Text = FormDataLoader.ExtractDigitsKey(vertragartikelanzahlbox.Text)
        FormDataLoader.RecalculateContractInvoice()
    End Sub

    Private Sub FormatPrice(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vertragartikelpreisbox.Leave
        ' The price uses the same FormatFixedLengthCode(…, 5, 2) format that LoadContractDetails
        ' uses for the discount.
        vertragartikelpreisbox.Text = FormDataLoader.FormatFixedLengthCode(vertragartikelpreisbox.Text, 5, 2)
        FormDataLoader.RecalculateContractInvoice()
    End Sub

    Private Sub FormatRebate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vertragartikelmrabattbox.Leave
        vertragartikelmrabattbox.Text = FormDataLoader.FormatFixedLengthCode(vertragartikelmrabattbox.Text, 5, 2)
        ' CDec parses the formatted text with the current culture; text it cannot convert throws,
        ' and the recalculation is skipped. Values up to 100 stay, so 100 is kept and 100.01 is
        ' cleared to an empty string before the recalculation.
        If CDec(vertragartikelmrabattbox.Text) > 100 Then vertragartikelmrabattbox.Text = ""
        FormDataLoader.RecalculateContractInvoice()
    End Sub

    Private Sub FormatDiscount(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vertragartikelarabattbox.Leave
        vertragartikelarabattbox.Text = FormDataLoader.FormatFixedLengthCode(vertragartikelarabattbox.Text, 5, 2)
        ' Same 0–100 rule as the rebate, applied to the discount box that LoadContractDetails
        ' fills.
        If CDec(vertragartikelarabattbox.Text) > 100 Then vertragartikelarabattbox.Text = ""
        FormDataLoader.RecalculateContractInvoice()
    End Sub

    Private Sub FormatSpecialDiscount(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vertragartikelsrabattbox.Leave
        vertragartikelsrabattbox.Text = FormDataLoader.FormatFixedLengthCode(vertragartikelsrabattbox.Text, 5, 2)
        ' Same 0–100 rule again, for the special discount box.
        If CDec(vertragartikelsrabattbox.Text) > 100 Then vertragartikelsrabattbox.Text = ""
        FormDataLoader.RecalculateContractInvoice()
    End Sub

    Private Sub FormatShipping(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vertragartikelversandbox.Leave
        ' Shipping is formatted like the price and has no upper bound.
        vertragartikelversandbox.Text = FormDataLoader.FormatFixedLengthCode(vertragartikelversandbox.Text, 5, 2)
        FormDataLoader.RecalculateContractInvoice()
    End Sub




#End Region


End Class
