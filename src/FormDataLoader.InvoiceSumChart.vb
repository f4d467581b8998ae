Imports System.Data.SqlClient

Partial Module FormDataLoader
#Region "Statistik"
    ''' <summary>
    ''' Reads the chart options from diagstatistik into the statistics controls of ContractForm,
    ''' using one ExecuteScalar per column, and then calls DrawChart. ExecuteScalar returns the
    ''' first column of the first row, so only the first settings row is used. An exception goes to
    ''' ReportError, and DrawChart is then skipped.
    ''' </summary>
    Public Sub LoadChartSettings()
        Try
            Dim verbindung As New SqlConnection
            Dim befehl As SqlCommand
            Dim builder As New SqlConnectionStringBuilder
            Dim datum As Date

            builder.DataSource = My.Forms.ContractForm.ServerName
            builder.InitialCatalog = My.Forms.ContractForm.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = My.Forms.ContractForm.UserName
            builder.Password = My.Forms.ContractForm.Password
            verbindung.ConnectionString = builder.ConnectionString
            verbindung.Open()

            ' AutoRefresh stays False while the controls below are filled. It is set back to True
            ' only after the last one is filled, before DrawChart runs.
            My.Forms.ContractForm.AutoRefresh = False
            ' Provisional end date: a decoded prefix is joined with a year and parsed as a Date.
            ' The diagenddatum step below replaces it.
            datum = CType(StringDecoder.Decode("5ĴȪ̲аԯ") & datum.Year.ToString, Date)
            My.Forms.ContractForm.diagsrbispicker.Value = datum.Date
            befehl = New SqlCommand("SELECT diagsrmonat FROM rechnungsprogramm.dbo.diagstatistik", verbindung)
            ' Only a value equal to the decoded marker selects month mode. SaveChartSettings
            ' writes that marker for month mode and NEIN otherwise, and any other value selects
            ' the year radio.
            If befehl.ExecuteScalar = StringDecoder.Decode("Pűɷͤ") Then My.Forms.ContractForm.diagsrmonatradio.Checked = True Else My.Forms.ContractForm.DiagramYearRadio.Checked = True
            befehl = New SqlCommand("SELECT diagsrvertraege FROM rechnungsprogramm.dbo.diagstatistik", verbindung)
            ' The values 0, 1 and 2 map to Unchecked, Checked and Indeterminate, which are the
            ' codes SaveChartSettings writes. Any other value leaves the box unchanged.
            Select Case befehl.ExecuteScalar
                Case 0
                    My.Forms.ContractForm.diagsrvertraegecb.CheckState = CheckState.Unchecked
                Case 1
                    My.Forms.ContractForm.diagsrvertraegecb.CheckState = CheckState.Checked
                Case 2
                    My.Forms.ContractForm.diagsrvertraegecb.CheckState = CheckState.Indeterminate
            End Select
            befehl = New SqlCommand("SELECT hintergrundfarbe FROM rechnungsprogramm.dbo.diagstatistik", verbindung)
            ' Colours are stored as ARGB integers. DrawChart reads the label back colours set here
            ' for the background, the bars and the font.
            My.Forms.ContractForm.diagsrhintergrundlab.BackColor = Color.FromArgb(befehl.ExecuteScalar)
            befehl = New SqlCommand("SELECT balkenfarbe1 FROM rechnungsprogramm.dbo.diagstatistik", verbindung)
            My.Forms.ContractForm.diagsrbalken1lab.BackColor = Color.FromArgb(befehl.ExecuteScalar)
            befehl = New SqlCommand("SELECT schriftfarbe FROM rechnungsprogramm.dbo.diagstatistik", verbindung)
            My.Forms.ContractForm.DiagramFontLabel.BackColor = Color.FromArgb(befehl.ExecuteScalar)
            befehl = New SqlCommand("SELECT balkenfarbe2 FROM rechnungsprogramm.dbo.diagstatistik", verbindung)
            My.Forms.ContractForm.diagsrbalken2lab.BackColor = Color.FromArgb(befehl.ExecuteScalar)
            befehl = New SqlCommand("SELECT durchschnitt FROM rechnungsprogramm.dbo.diagstatistik", verbindung)
            If befehl.ExecuteScalar = StringDecoder.Decode("Pűɷͤ") Then My.Forms.ContractForm.DiagramAverageCheckBox2.Checked = True Else My.Forms.ContractForm.DiagramAverageCheckBox2.Checked = False
            befehl = New SqlCommand("SELECT werte FROM rechnungsprogramm.dbo.diagstatistik", verbindung)
            If befehl.ExecuteScalar = StringDecoder.Decode("Pűɷͤ") Then My.Forms.ContractForm.diagsrwertecb.Checked = True Else My.Forms.ContractForm.diagsrwertecb.Checked = False
            befehl = New SqlCommand("SELECT diagstartdatum FROM rechnungsprogramm.dbo.diagstatistik", verbindung)
            ' The query runs twice, once for the NULL test and once for the value. A NULL start
            ' date falls back to another decoded prefix combined with the current year.
            If Not IsDBNull(befehl.ExecuteScalar) Then
                My.Forms.ContractForm.diagsrvonpicker.Value = CType(befehl.ExecuteScalar, Date).Date
            Else
                datum = CType(StringDecoder.Decode("6ĴȪ̳гԯ") & Date.Now.Year.ToString, Date)
                My.Forms.ContractForm.diagsrvonpicker.Value = datum.Date
            End If
            befehl = New SqlCommand("SELECT diagenddatum FROM rechnungsprogramm.dbo.diagstatistik", verbindung)
            If Not IsDBNull(befehl.ExecuteScalar) Then
                My.Forms.ContractForm.diagsrbispicker.Value = CType(befehl.ExecuteScalar, Date).Date
            Else
                ' A NULL end date falls back to the same prefix as the provisional value, combined
                ' with the current year.
                datum = CType(StringDecoder.Decode("5ĴȪ̲аԯ") & Date.Now.Year.ToString, Date)
                My.Forms.ContractForm.diagsrbispicker.Value = datum.Date
            End If
            My.Forms.ContractForm.AutoRefresh = True

            verbindung.Close()
            DrawChart()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Draws a 780 by 315 bar chart of summed amounts per year or per month between the two
    ''' pickers, and puts it in diagsrdiagbox. The value axis runs from the x axis at y 280 up to y
    ''' 30, so a sum equal to the scale top is drawn 250 pixels tall. Each period's sum comes from
    ''' one GetSumBetweenDates call.
    ''' </summary>
    Public Sub DrawChart()

        Dim datum_von As Date
        Dim datum_bis As Date
        Dim bild As Bitmap
        Dim graphic As Graphics
        Dim gesamt_betrag As Decimal
        Dim durchschnitt As Decimal
        Dim recht_breit As Decimal
        Dim balken_breit As Long
        Dim i_daten As Integer
        Dim betrag As Decimal
        Dim betrag_max As Decimal
        Dim i_betrag As Integer
        Dim bildhoehe As Decimal
        Dim string_max As String
        Dim recht_anzahl As Integer
        Dim y As Decimal
        Dim y_max As Decimal
        Dim farbe_hintergrund As SolidBrush
        Dim farbe_balken1 As SolidBrush
        Dim farbe_balken2 As SolidBrush
        Dim farbe_schrift As SolidBrush
        Dim farbe_schrift_zeichnen As SolidBrush
        Dim bleistift_schrift As Pen
        Dim bleistift_schrift_durchschnitt As Pen
        Dim schriftart_standard As New Font("Arial", 7, FontStyle.Regular)
        Dim recht As Rectangle
        Dim recht_f As RectangleF
        Dim zaehler As Integer
        Dim betragpos() As Decimal
        Dim datumzaehler() As String
        Dim betrag_text As String
        Dim datum_st As DateTime
        Dim stringformat_recht As StringFormat
        Dim tempdecimal As Decimal

        ' This brush uses the background colour. It draws only the value labels inside the lower
        ' end of each bar, so those numbers appear in the background colour on top of the bar.
        farbe_schrift_zeichnen = New SolidBrush(My.Forms.ContractForm.diagsrhintergrundlab.BackColor)
        betrag_text = ""
        tempdecimal = 0
        ' The arrays hold indices 0 to 150. Slot 0 stays unused because zaehler is incremented
        ' before each store, so at most 150 periods fit.
        ReDim betragpos(150)
        ReDim datumzaehler(150)
        bild = New Bitmap(780, 315)
        graphic = Graphics.FromImage(bild)
        zaehler = 0
        durchschnitt = 0
        farbe_hintergrund = New SolidBrush(My.Forms.ContractForm.diagsrhintergrundlab.BackColor)
        farbe_schrift = New SolidBrush(My.Forms.ContractForm.DiagramFontLabel.BackColor)
        farbe_balken1 = New SolidBrush(My.Forms.ContractForm.diagsrbalken1lab.BackColor)
        farbe_balken2 = New SolidBrush(My.Forms.ContractForm.diagsrbalken2lab.BackColor)
        bleistift_schrift = New Pen(My.Forms.ContractForm.DiagramFontLabel.BackColor, 1)
        bleistift_schrift_durchschnitt = New Pen(My.Forms.ContractForm.DiagramFontLabel.BackColor, 0.5)

        '###########D ATEN LADEN UND GRÖßEN DER BALKEN ERMITTELN###########
        graphic.FillRectangle(farbe_hintergrund, 0, 0, 780, 315)
        gesamt_betrag = 0
        recht_breit = 0
        ' Year mode draws one bar per calendar year, from the start picker's year to the end
        ' picker's year inclusive. Each year is bounded by decoded prefixes joined with the year.
        ' recht_breit tracks the largest sum and gesamt_betrag the total.
        If My.Forms.ContractForm.DiagramYearRadio.Checked = True Then
            datum_von = My.Forms.ContractForm.diagsrvonpicker.Value
            datum_bis = My.Forms.ContractForm.diagsrbispicker.Value
            For i_daten = datum_von.Year To datum_bis.Year
                betrag = GetSumBetweenDates(StringDecoder.Decode("6ĴȪ̳гԯ") & i_daten.ToString, StringDecoder.Decode("5ĴȪ̲аԯ") & i_daten.ToString)
                gesamt_betrag += betrag
                If betrag > recht_breit Then recht_breit = betrag
                zaehler += 1
                betragpos(zaehler) = betrag
                datumzaehler(zaehler) = i_daten.ToString
            Next i_daten
        Else
            ' Month mode: each period runs from datum_st to one day before the same day a month
            ' later. For example, 15 Jan to 14 Feb, then 15 Feb to 14 Mar. Starting from 31 Jan,
            ' AddMonths yields the last day of February, so later periods start on that shifted
            ' day. The loop ends once a period start reaches the end picker value.
            datum_st = My.Forms.ContractForm.diagsrvonpicker.Value
            Do Until datum_st >= My.Forms.ContractForm.diagsrbispicker.Value
                datum_von = datum_st
                datum_bis = datum_von.AddMonths(1)
                datum_bis = datum_bis.AddDays(-1)
                betrag = GetSumBetweenDates(datum_von, datum_bis)
                gesamt_betrag += betrag
                If betrag > recht_breit Then recht_breit = betrag
                zaehler += 1
                betragpos(zaehler) = betrag
                ' The label is the month number, a decoded separator and the last two digits of
                ' the year. For example, March 2021 gives 3, the separator, then 21.
                datumzaehler(zaehler) = datum_von.Month.ToString & StringDecoder.Decode(".") & datum_von.Year.ToString.Substring(2, 2)
                datum_st = datum_bis.AddDays(1)
            Loop
        End If
        gesamt_betrag = Math.Round(gesamt_betrag, 2)
        ' With no periods, zaehler becomes 1 so the average divides by at least 1. The total has
        ' already been rounded to cents on the line above.
        If zaehler = 0 Then zaehler = 1
        durchschnitt = Math.Round(gesamt_betrag / zaehler, 2)
        recht_breit = Math.Round(recht_breit, 0)
        ' Rounds the largest sum up to the scale top. It takes the first two digits plus one,
        ' appends (digit count minus 2) copies of a decoded filler, and parses the result as a
        ' Long. For example, 4372 has 4 digits, so 43 becomes 44 and two fillers follow. A leading
        ' 99 becomes 100 and adds a digit. Maxima below 10 stay as rounded.
        If recht_breit >= 10 Then
            recht_anzahl = recht_breit.ToString.Length
            string_max = recht_breit.ToString.Substring(0, 1)
            i_daten = CType(recht_breit.ToString.Substring(0, 2), Integer) + 1
            string_max = i_daten.ToString
            For i_daten = 1 To recht_anzahl - 2
                string_max += StringDecoder.Decode("1")
            Next
            recht_breit = CType(string_max, Long)
        End If

        '##########RECHTECKHÖHE AUSRECHNEN####################################

        betrag_max = recht_breit / 10
        ' betrag_max, a tenth of the scale top, is the step between axis labels. bildhoehe keeps
        ' the scale top as the divisor for bar heights. It becomes 1 when all sums are zero, which
        ' avoids division by zero.
        bildhoehe = recht_breit
        If bildhoehe = 0 Then bildhoehe = 1

        '##########ACHSE UND RASTER ZEICHNEN##################################
        graphic.DrawLine(bleistift_schrift, 90, 20, 90, 280)
        graphic.DrawLine(bleistift_schrift, 86, 280, 760, 280)
        If My.Forms.ContractForm.DiagramAverageCheckBox2.Checked = True Then
            ' The average line uses the same scale as the bars. An average of 2200 with a scale
            ' top of 4400 gives 125 pixels, so the line is drawn at y 155.
            y_max = (durchschnitt * 250) / bildhoehe
            graphic.DrawLine(bleistift_schrift_durchschnitt, 90, 280 - y_max, 760, 280 - y_max)
        End If
        ' Draws ten ticks from y 30 downward in 25 pixel steps. Each is labelled, right- and
        ' bottom-aligned, with the current scale value plus a decoded suffix. recht_breit drops by
        ' one step per tick, so after this loop it no longer holds the scale top.
        For i_daten = 0 To 9
            graphic.DrawLine(bleistift_schrift, 86, 30 + i_daten * 25, 90, 30 + i_daten * 25)
            recht = New Rectangle(0, 6 + i_daten * 25, 80, 30)
            stringformat_recht = New StringFormat()
            stringformat_recht.Alignment = StringAlignment.Far
            stringformat_recht.LineAlignment = StringAlignment.Far
            graphic.DrawString(recht_breit.ToString & StringDecoder.Decode("""↭"), schriftart_standard, farbe_schrift, recht, stringformat_recht)
            graphic.DrawRectangle(Pens.Transparent, recht)
            recht_breit = Math.Round(recht_breit - betrag_max, 0)
        Next i_daten
        recht = New Rectangle(0, 256, 80, 30)
        stringformat_recht = New StringFormat()
        stringformat_recht.Alignment = StringAlignment.Far
        stringformat_recht.LineAlignment = StringAlignment.Far
        ' The label at the axis itself is a fixed decoded string, not a computed value.
        graphic.DrawString(StringDecoder.Decode("3Ģ⊭"), schriftart_standard, farbe_schrift, recht, stringformat_recht)
        graphic.DrawRectangle(Pens.Transparent, recht)


        '#############BALKEN UND DIAG BOX ZEICHNEN###################
        If zaehler = 0 Then zaehler = 1
        ' The 650 pixels are shared among the bars, leaving at least a one-pixel gap per bar; CInt
        ' rounds the width. For example, 12 bars give 638 / 12 = 53.17, so 53. Bar i then starts
        ' at 91 + i + (i - 1) * 53 and is 52 wide: bar 1 spans 92 to 144 and bar 2 starts at 146.
        balken_breit = CInt((650 - zaehler) / zaehler)  '(650 breite box) - mindestens 1 Pixel zwischen den Balken

        For i_betrag = 1 To zaehler
            y = (betragpos(i_betrag) * 250) / bildhoehe
            recht_f = New RectangleF(91 + i_betrag + (i_betrag - 1) * balken_breit, 280 - y, balken_breit - 1, y)
            ' Bars below the average use the second bar colour; bars at or above it use the first.
            If betragpos(i_betrag) < durchschnitt Then
                graphic.FillRectangle(farbe_balken2, recht_f)
            Else
                graphic.FillRectangle(farbe_balken1, recht_f)
            End If
            ' With 20 or more bars, no labels are drawn. Otherwise the period label sits just
            ' below the axis, and the value label, if chosen, covers the bottom 22 pixels of the
            ' bar.
            If zaehler < 20 Then
                recht = New Rectangle(91 + i_betrag + (i_betrag - 1) * balken_breit, 275, balken_breit - 1, 30)
                stringformat_recht = New StringFormat()
                stringformat_recht.Alignment = StringAlignment.Center
                stringformat_recht.LineAlignment = StringAlignment.Center
                graphic.DrawString(datumzaehler(i_betrag), schriftart_standard, farbe_schrift, recht, stringformat_recht)
                graphic.DrawRectangle(Pens.Transparent, recht)
                If My.Forms.ContractForm.diagsrwertecb.Checked = True Then
                    recht = New Rectangle(91 + i_betrag + (i_betrag - 1) * balken_breit, 260, balken_breit - 1, 22)
                    stringformat_recht = New StringFormat()
                    stringformat_recht.Alignment = StringAlignment.Center
                    stringformat_recht.LineAlignment = StringAlignment.Center
                    graphic.DrawString(Math.Round(betragpos(i_betrag), 2).ToString, schriftart_standard, farbe_schrift_zeichnen, recht, stringformat_recht)
                    graphic.DrawRectangle(Pens.Transparent, recht)
                End If
            End If
        Next i_betrag
        ' The header shows the total in the left box and the average in the right box, both with
        ' the axis suffix.
        recht = New Rectangle(120, 5, 300, 20)
        stringformat_recht = New StringFormat()
        stringformat_recht.Alignment = StringAlignment.Center
        stringformat_recht.LineAlignment = StringAlignment.Center
        graphic.DrawString("" & gesamt_betrag.ToString & StringDecoder.Decode("""↭"), schriftart_standard, farbe_schrift, recht, stringformat_recht)
        graphic.DrawRectangle(Pens.Transparent, recht)
        recht = New Rectangle(420, 5, 300, 20)
        stringformat_recht = New StringFormat()
        stringformat_recht.Alignment = StringAlignment.Center
        stringformat_recht.LineAlignment = StringAlignment.Center
        graphic.DrawString("" & durchschnitt.ToString & StringDecoder.Decode("""↭"), schriftart_standard, farbe_schrift, recht, stringformat_recht)
        graphic.DrawRectangle(Pens.Transparent, recht)
        My.Forms.ContractForm.diagsrdiagbox.Image = bild
    End Sub
    ''' <summary>
    ''' Writes the statistics options back to diagstatistik, one UPDATE per column on a single
    ''' connection. No statement has a WHERE clause, so every row receives the values, while
    ''' LoadChartSettings reads them back from the first row.
    ''' </summary>
    Public Sub SaveChartSettings()
        Try
            Dim verbindung As New SqlConnection
            Dim befehl As SqlCommand
            Dim builder As New SqlConnectionStringBuilder
            Dim antwort As String

            antwort = ""
            builder.DataSource = My.Forms.ContractForm.ServerName
            builder.InitialCatalog = My.Forms.ContractForm.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = My.Forms.ContractForm.UserName
            builder.Password = My.Forms.ContractForm.Password
            verbindung.ConnectionString = builder.ConnectionString
            verbindung.Open()
            ' Checked options store the decoded marker through a parameter, and unchecked ones
            ' store the literal NEIN. LoadChartSettings treats only the marker as checked, so both
            ' sides must stay in step.
            If My.Forms.ContractForm.diagsrmonatradio.Checked = True Then
                befehl = New SqlCommand("UPDATE rechnungsprogramm.dbo.diagstatistik SET diagsrmonat=@ja", verbindung)
                befehl.Parameters.AddWithValue("@ja", StringDecoder.Decode("Pűɷͤ"))
            Else
                befehl = New SqlCommand("UPDATE rechnungsprogramm.dbo.diagstatistik SET diagsrmonat='NEIN'", verbindung)
            End If

            ' antwort receives the affected row count as a string and is then reused for the next
            ' SQL text. The count itself is not checked.
            antwort = befehl.ExecuteNonQuery
            ' The state is stored as 0, 1 or 2, the codes LoadChartSettings maps back to check
            ' states.
            Select Case My.Forms.ContractForm.diagsrvertraegecb.CheckState
                Case CheckState.Unchecked
                    'Returns or sets a value indicating that the control is cleared. 
                    antwort = "UPDATE rechnungsprogramm.dbo.diagstatistik SET diagsrvertraege=0"
                Case CheckState.Checked
                    'Returns or sets a value indicating that the control is checked. 
                    antwort = "UPDATE rechnungsprogramm.dbo.diagstatistik SET diagsrvertraege=1"
                Case CheckState.Indeterminate
                    'Returns or sets a value indicating that the check box is displayed unavailable.
                    antwort = "UPDATE rechnungsprogramm.dbo.diagstatistik SET diagsrvertraege=2"
            End Select
            befehl = New SqlCommand(antwort, verbindung)
            antwort = befehl.ExecuteNonQuery

            If My.Forms.ContractForm.DiagramAverageCheckBox2.Checked = True Then
                befehl = New SqlCommand("UPDATE rechnungsprogramm.dbo.diagstatistik SET durchschnitt=@ja", verbindung)
                befehl.Parameters.AddWithValue("@ja", StringDecoder.Decode("Pűɷͤ"))
            Else
                befehl = New SqlCommand("UPDATE rechnungsprogramm.dbo.diagstatistik SET durchschnitt='NEIN'", verbindung)
            End If
            antwort = befehl.ExecuteNonQuery

            If My.Forms.ContractForm.diagsrwertecb.Checked = True Then
                befehl = New SqlCommand("UPDATE rechnungsprogramm.dbo.diagstatistik SET werte=@ja", verbindung)
                befehl.Parameters.AddWithValue("@ja", StringDecoder.Decode("Pűɷͤ"))
            Else
                befehl = New SqlCommand("UPDATE rechnungsprogramm.dbo.diagstatistik SET werte='NEIN'", verbindung)
            End If
            antwort = befehl.ExecuteNonQuery

            antwort = "UPDATE rechnungsprogramm.dbo.diagstatistik SET diagstartdatum=@datum"
            befehl = New SqlCommand(antwort, verbindung)
            ' The date is sent as text: the first ten characters of the culture-formatted picker
            ' value. For example, 15.01.2021 00:00:00 gives 15.01.2021, which assumes the date
            ' fills exactly those characters.
            befehl.Parameters.AddWithValue("@datum", My.Forms.ContractForm.diagsrvonpicker.Value.ToString.Substring(0, 10))
            antwort = befehl.ExecuteNonQuery

            antwort = "UPDATE rechnungsprogramm.dbo.diagstatistik SET diagenddatum=@datum"
            befehl = New SqlCommand(antwort, verbindung)
            befehl.Parameters.AddWithValue("@datum", My.Forms.ContractForm.diagsrbispicker.Value.ToString.Substring(0, 10))
            antwort = befehl.ExecuteNonQuery

            verbindung.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub
#End Region
End Module
