Imports System.Data.SqlClient

Partial Module FormDataLoader
    ''' <summary>
    ''' Renders a 780×315 line chart into ContractForm.diagavdiagbox for up to four article series,
    ''' each switched on by its diagavartikelnummerNcb checkbox. Each series is queried once per
    ''' year or once per month over the diagavvonpicker..diagavbispicker range. Values collect in
    ''' balken(series, period) and labels in balkenlabel(period). A shared maximum then sets the y
    ''' scale before the axes, ticks, lines and x labels are drawn.
    ''' </summary>
    Public Sub DrawInvoiceChart()
        Try
            Dim maxpoint As Decimal
            Dim maxpointcoverup As Decimal
            Dim teiler As Decimal
            Dim minibalken As Integer
            Dim balkenbreite As Long

            ' Every coordinate below is fixed to this size: the y axis sits at x=90 from y=20 to
            ' 280, and the x axis runs along y=280 to x=760.
            Dim diagbild As New Bitmap(780, 315)
            Dim gfx As Graphics = Graphics.FromImage(diagbild)
            Dim label As String
            label = StringDecoder.Decode("")

            Dim hintergrundpinsel As SolidBrush = New SolidBrush(My.Forms.ContractForm.diagavhintergrundlab.BackColor)
            ' Indices run 0..4, but index 0 stays empty because anzahlbalken is incremented before
            ' each pen is stored. Series k therefore always uses pen k, coloured from its article
            ' label's BackColor.
            Dim balkenstift(4) As Pen
            Dim achsenstift As Pen
            Dim gitterstift As Pen
            Dim drawFont As Font = New Font(StringDecoder.Decode(""), 7, FontStyle.Regular)
            Dim textpinsel As SolidBrush = New SolidBrush(My.Forms.ContractForm.diagavschriftlab.BackColor)
            Dim balkenpinsel As SolidBrush = New SolidBrush(My.Forms.ContractForm.diagavhintergrundlab.BackColor)
            Dim maxummerierung As Decimal
            Dim maxummerierungcoverup As Decimal

            maxpoint = 0
            maxpointcoverup = 0
            Dim anzahlbalken As Long
            Dim maxbeschriftung As String
            maxbeschriftung = StringDecoder.Decode("")
            teiler = 0

            ' Holds up to four series by 150 periods, used from index 1. A range with more than
            ' 150 months goes out of bounds, and the exception is reported by the Catch at the
            ' end.
            Dim balken(4, 150) As Decimal
            ' Shared by all series: each checked series rewrites the same slots, so the labels of
            ' the last checked series remain. They coincide because every series uses the same
            ' date range.
            Dim balkenlabel(150) As String
            ' Reset to 0 per series. After the four blocks it holds the period count of the last
            ' checked series, and that count is used as the x count for every series.
            Dim balkencounter As Integer

            anzahlbalken = 0
            achsenstift = New Pen(My.Forms.ContractForm.diagavschriftlab.BackColor, 1)
            gitterstift = New Pen(My.Forms.ContractForm.diagavschriftlab.BackColor, 0.5)


            Dim abfragecommand As SqlCommand

            ' A single connection built from ContractForm's server, database and credentials
            ' serves every query and is closed once the image is assigned.
            Dim myconnection As New SqlConnection
            Dim mystringbuilder As New SqlConnectionStringBuilder
            mystringbuilder.DataSource = My.Forms.ContractForm.ServerName
            mystringbuilder.InitialCatalog = My.Forms.ContractForm.DatabaseName
            mystringbuilder.IntegratedSecurity = False
            mystringbuilder.UserID = My.Forms.ContractForm.UserName
            mystringbuilder.Password = My.Forms.ContractForm.Password
            myconnection.ConnectionString = mystringbuilder.ConnectionString
            myconnection.Open()

            gfx.FillRectangle(hintergrundpinsel, 0, 0, 780, 315)

            Dim sql As String
            Dim datarow As Decimal
            Dim i, k, keinrahmen As Integer
            Dim aktdatum As Date
            Dim lowdatum As Date
            Dim newdatum As Date
            ' Series 1. The four blocks differ only in checkbox, label colour and combo. Series
            ' are packed, so if only 2 and 4 are checked they become k=1 and k=2.
            If My.Forms.ContractForm.diagavartikelnummer1cb.Checked = True Then
                anzahlbalken = anzahlbalken + 1
                balkenstift(anzahlbalken) = New Pen(My.Forms.ContractForm.diagavartikelnummer1label.BackColor, 2)
                balkencounter = 0
                If My.Forms.ContractForm.diagavjahrradio.Checked = True Then
                    ' Yearly mode covers each calendar year from the start year to the end year
                    ' inclusive. For example, 2019..2021 gives three periods labelled 2019, 2020
                    ' and 2021.
                    For i = My.Forms.ContractForm.diagavvonpicker.Value.Year To My.Forms.ContractForm.diagavbispicker.Value.Year
                        ' The query text joins decoded fragments with the year and a date one day
                        ' after a decoded prefix plus the year. That date is cut to the first ten
                        ' characters of its culture-dependent ToString, so the format must give
                        ' ten characters.
                        sql = StringDecoder.Decode("") & i.ToString & StringDecoder.Decode("") & _
                        (CDate(StringDecoder.Decode("5ĴȪ̲аԯ") & i.ToString)).AddDays(1).ToString.Substring(0, 10) & _
                        StringDecoder.Decode("%ġ")
                        ' Doubling single quotes keeps an apostrophe in the article number from
                        ' ending the SQL literal. If no item is selected, ToString throws and the
                        ' Catch reports it.
                        sql = sql & StringDecoder.Decode("") & My.Forms.ContractForm.diagavartikelnummer1combo.SelectedItem.ToString.Replace("'", "''") & _
                        StringDecoder.Decode("&")
                        ' Reassigned to the same decoded value on every pass; it is appended to
                        ' each y-axis tick text later.
                        label = StringDecoder.Decode("""↭")
                        abfragecommand = New SqlCommand(sql, myconnection)
                        ' A DBNull result counts as 0. Otherwise the command runs a second time to
                        ' read the value, and CDec turns a Nothing result into 0.
                        If IsDBNull(abfragecommand.ExecuteScalar) = True Then
                            datarow = 0
                        Else
                            datarow = CDec(abfragecommand.ExecuteScalar)
                        End If
                        ' maxpoint is the largest value over all series and periods, and it alone
                        ' sets the y scale.
                        If datarow > maxpoint Then
                            maxpoint = datarow
                        End If
                        balkencounter = balkencounter + 1
                        balken(anzahlbalken, balkencounter) = datarow
                        balkenlabel(balkencounter) = i.ToString
                    Next
                Else
                    ' Monthly mode keeps the start date's day. Each period runs from lowdatum to
                    ' one month later minus a day, and the next start is lowdatum.AddMonths(1).
                    ' For example, 15.01.2020..10.04.2020 yields starts 15.01, 15.02 and 15.03,
                    ' then stops because 15.04 is not before 10.04. Starting on the 31st,
                    ' AddMonths clamps (31.01.2020 becomes 29.02), and later periods keep the
                    ' shorter day.
                    lowdatum = My.Forms.ContractForm.diagavvonpicker.Value
                    Do While lowdatum < My.Forms.ContractForm.diagavbispicker.Value
                        newdatum = lowdatum.AddMonths(1)
                        aktdatum = newdatum.AddDays(-1)
                        ' The query bounds are lowdatum and aktdatum+1, which equals newdatum,
                        ' each cut to ten characters as in yearly mode.
                        sql = StringDecoder.Decode("") & lowdatum.ToString.Substring(0, 10) & _
                                  StringDecoder.Decode("") & aktdatum.AddDays(1).ToString.Substring(0, 10) & _
                                  StringDecoder.Decode("%ġ")
                        sql = sql & StringDecoder.Decode("") & My.Forms.ContractForm.diagavartikelnummer1combo.SelectedItem.ToString.Replace("'", "''") & _
                                  StringDecoder.Decode("&")
                        label = StringDecoder.Decode("""↭")

                        abfragecommand = New SqlCommand(sql, myconnection)
                        If IsDBNull(abfragecommand.ExecuteScalar) = True Then
                            datarow = 0
                        Else
                            datarow = CDec(abfragecommand.ExecuteScalar)
                        End If
                        If datarow > maxpoint Then
                            maxpoint = datarow
                        End If
                        balkencounter = balkencounter + 1
                        balken(anzahlbalken, balkencounter) = datarow
                        ' Labels are the month number, the decoded separator and the last two
                        ' digits of the year, e.g. March 2021 gives 3, the separator and 21.
                        balkenlabel(balkencounter) = lowdatum.Month.ToString & StringDecoder.Decode(".") & lowdatum.Year.ToString.Substring(2, 2)
                        lowdatum = aktdatum.AddDays(1)
                    Loop
                End If
            End If
            ' Series 2 follows the same steps using combo and label 2.
            If My.Forms.ContractForm.diagavartikelnummer2cb.Checked = True Then
                anzahlbalken = anzahlbalken + 1
                balkenstift(anzahlbalken) = New Pen(My.Forms.ContractForm.diagavartikelnummer2label.BackColor, 2)
                balkencounter = 0
                If My.Forms.ContractForm.diagavjahrradio.Checked = True Then
                    For i = My.Forms.ContractForm.diagavvonpicker.Value.Year To My.Forms.ContractForm.diagavbispicker.Value.Year
                        sql = StringDecoder.Decode("") & i.ToString & StringDecoder.Decode("") & _
                        (CDate(StringDecoder.Decode("5ĴȪ̲аԯ") & i.ToString)).AddDays(1).ToString.Substring(0, 10) & _
                        StringDecoder.Decode("%ġ")
                        sql = sql & StringDecoder.Decode("") & My.Forms.ContractForm.diagavartikelnummer2combo.SelectedItem.ToString.Replace("'", "''") & _
                        StringDecoder.Decode("&")
                        label = StringDecoder.Decode("""↭")
                        abfragecommand = New SqlCommand(sql, myconnection)
                        If IsDBNull(abfragecommand.ExecuteScalar) = True Then
                            datarow = 0
                        Else
                            datarow = CDec(abfragecommand.ExecuteScalar)
                        End If
                        If datarow > maxpoint Then
                            maxpoint = datarow
                        End If
                        balkencounter = balkencounter + 1
                        balken(anzahlbalken, balkencounter) = datarow
                        balkenlabel(balkencounter) = i.ToString
                    Next
                Else
                    lowdatum = My.Forms.ContractForm.diagavvonpicker.Value
                    Do While lowdatum < My.Forms.ContractForm.diagavbispicker.Value
                        newdatum = lowdatum.AddMonths(1)
                        aktdatum = newdatum.AddDays(-1)
                        sql = StringDecoder.Decode("") & lowdatum.ToString.Substring(0, 10) & _
                                  StringDecoder.Decode("") & aktdatum.AddDays(1).ToString.Substring(0, 10) & _
                                  StringDecoder.Decode("%ġ")
                        sql = sql & StringDecoder.Decode("") & My.Forms.ContractForm.diagavartikelnummer2combo.SelectedItem.ToString.Replace("'", "''") & _
                                  StringDecoder.Decode("&")
                        label = StringDecoder.Decode("""↭")

                        abfragecommand = New SqlCommand(sql, myconnection)
                        If IsDBNull(abfragecommand.ExecuteScalar) = True Then
                            datarow = 0
                        Else
                            datarow = CDec(abfragecommand.ExecuteScalar)
                        End If
                        If datarow > maxpoint Then
                            maxpoint = datarow
                        End If
                        balkencounter = balkencounter + 1
                        balken(anzahlbalken, balkencounter) = datarow
                        balkenlabel(balkencounter) = lowdatum.Month.ToString & StringDecoder.Decode(".") & lowdatum.Year.ToString.Substring(2, 2)
                        lowdatum = aktdatum.AddDays(1)
                    Loop
                End If
            End If
            ' Series 3 follows the same steps using combo and label 3.
            If My.Forms.ContractForm.diagavartikelnummer3cb.Checked = True Then
                anzahlbalken = anzahlbalken + 1
                balkenstift(anzahlbalken) = New Pen(My.Forms.ContractForm.diagavartikelnummer3label.BackColor, 2)
                balkencounter = 0
                If My.Forms.ContractForm.diagavjahrradio.Checked = True Then
                    For i = My.Forms.ContractForm.diagavvonpicker.Value.Year To My.Forms.ContractForm.diagavbispicker.Value.Year
                        sql = StringDecoder.Decode("") & i.ToString & StringDecoder.Decode("") & _
                        (CDate(StringDecoder.Decode("5ĴȪ̲аԯ") & i.ToString)).AddDays(1).ToString.Substring(0, 10) & _
                        StringDecoder.Decode("%ġ")
                        sql = sql & StringDecoder.Decode("") & My.Forms.ContractForm.diagavartikelnummer3combo.SelectedItem.ToString.Replace("'", "''") & _
                        StringDecoder.Decode("&")
                        label = StringDecoder.Decode("""↭")
                        abfragecommand = New SqlCommand(sql, myconnection)
                        If IsDBNull(abfragecommand.ExecuteScalar) = True Then
                            datarow = 0
                        Else
                            datarow = CDec(abfragecommand.ExecuteScalar)
                        End If
                        If datarow > maxpoint Then
                            maxpoint = datarow
                        End If
                        balkencounter = balkencounter + 1
                        balken(anzahlbalken, balkencounter) = datarow
                        balkenlabel(balkencounter) = i.ToString
                    Next
                Else
                    lowdatum = My.Forms.ContractForm.diagavvonpicker.Value
                    Do While lowdatum < My.Forms.ContractForm.diagavbispicker.Value
                        newdatum = lowdatum.AddMonths(1)
                        aktdatum = newdatum.AddDays(-1)
                        sql = StringDecoder.Decode("") & lowdatum.ToString.Substring(0, 10) & _
                                  StringDecoder.Decode("") & aktdatum.AddDays(1).ToString.Substring(0, 10) & _
                                  StringDecoder.Decode("%ġ")
                        sql = sql & StringDecoder.Decode("") & My.Forms.ContractForm.diagavartikelnummer3combo.SelectedItem.ToString.Replace("'", "''") & _
                                  StringDecoder.Decode("&")
                        label = StringDecoder.Decode("""↭")

                        abfragecommand = New SqlCommand(sql, myconnection)
                        If IsDBNull(abfragecommand.ExecuteScalar) = True Then
                            datarow = 0
                        Else
                            datarow = CDec(abfragecommand.ExecuteScalar)
                        End If
                        If datarow > maxpoint Then
                            maxpoint = datarow
                        End If
                        balkencounter = balkencounter + 1
                        balken(anzahlbalken, balkencounter) = datarow
                        balkenlabel(balkencounter) = lowdatum.Month.ToString & StringDecoder.Decode(".") & lowdatum.Year.ToString.Substring(2, 2)
                        lowdatum = aktdatum.AddDays(1)
                    Loop
                End If
            End If
            ' Series 4 follows the same steps using combo and label 4.
            If My.Forms.ContractForm.diagavartikelnummer4cb.Checked = True Then
                anzahlbalken = anzahlbalken + 1
                balkenstift(anzahlbalken) = New Pen(My.Forms.ContractForm.diagavartikelnummer4label.BackColor, 2)
                balkencounter = 0
                If My.Forms.ContractForm.diagavjahrradio.Checked = True Then
                    For i = My.Forms.ContractForm.diagavvonpicker.Value.Year To My.Forms.ContractForm.diagavbispicker.Value.Year
                        sql = StringDecoder.Decode("") & i.ToString & StringDecoder.Decode("") & _
                        (CDate(StringDecoder.Decode("5ĴȪ̲аԯ") & i.ToString)).AddDays(1).ToString.Substring(0, 10) & _
                        StringDecoder.Decode("%ġ")
                        sql = sql & StringDecoder.Decode("") & My.Forms.ContractForm.diagavartikelnummer4combo.SelectedItem.ToString.Replace("'", "''") & _
                        StringDecoder.Decode("&")
                        label = StringDecoder.Decode("""↭")
                        abfragecommand = New SqlCommand(sql, myconnection)
                        If IsDBNull(abfragecommand.ExecuteScalar) = True Then
                            datarow = 0
                        Else
                            datarow = CDec(abfragecommand.ExecuteScalar)
                        End If
                        If datarow > maxpoint Then
                            maxpoint = datarow
                        End If
                        balkencounter = balkencounter + 1
                        balken(anzahlbalken, balkencounter) = datarow
                        balkenlabel(balkencounter) = i.ToString
                    Next
                Else
                    lowdatum = My.Forms.ContractForm.diagavvonpicker.Value
                    Do While lowdatum < My.Forms.ContractForm.diagavbispicker.Value
                        newdatum = lowdatum.AddMonths(1)
                        aktdatum = newdatum.AddDays(-1)
                        sql = StringDecoder.Decode("") & lowdatum.ToString.Substring(0, 10) & _
                                  StringDecoder.Decode("") & aktdatum.AddDays(1).ToString.Substring(0, 10) & _
                                  StringDecoder.Decode("%ġ")
                        sql = sql & StringDecoder.Decode("") & My.Forms.ContractForm.diagavartikelnummer4combo.SelectedItem.ToString.Replace("'", "''") & _
                                  StringDecoder.Decode("&")
                        label = StringDecoder.Decode("""↭")

                        abfragecommand = New SqlCommand(sql, myconnection)
                        If IsDBNull(abfragecommand.ExecuteScalar) = True Then
                            datarow = 0
                        Else
                            datarow = CDec(abfragecommand.ExecuteScalar)
                        End If
                        If datarow > maxpoint Then
                            maxpoint = datarow
                        End If
                        balkencounter = balkencounter + 1
                        balken(anzahlbalken, balkencounter) = datarow
                        balkenlabel(balkencounter) = lowdatum.Month.ToString & StringDecoder.Decode(".") & lowdatum.Year.ToString.Substring(2, 2)
                        lowdatum = aktdatum.AddDays(1)
                    Loop
                End If
            End If


            ' With no checked series or an empty range, the period count becomes 1 so the width
            ' division below cannot divide by zero.
            If balkencounter = 0 Then balkencounter = 1

            ' Values of 10 or more are raised to a rounder scale. The first digit is kept, the
            ' second digit is increased by one, and the decoded fragment is appended once for each
            ' remaining digit. For example, 4730 keeps 4, turns 7 into 8 and adds two fragments.
            ' With a second digit of 9, minibalken is 10, so 4930 starts with 410.
            maxpoint = Math.Round(maxpoint, 0)
            If maxpoint >= 10 Then
                keinrahmen = maxpoint.ToString.Length
                maxbeschriftung = maxpoint.ToString.Substring(0, 1)
                minibalken = CInt(maxpoint.ToString.Substring(1, 1)) + 1
                maxbeschriftung = maxbeschriftung + minibalken.ToString
                For k = 1 To keinrahmen - 2
                    maxbeschriftung = maxbeschriftung + StringDecoder.Decode("1")
                Next
                maxpoint = CLng(maxbeschriftung)
            End If

            ' The ten tick labels count down from the scale in steps of one tenth, each rounded to
            ' a whole number.
            teiler = maxpoint / 10
            maxummerierungcoverup = maxpoint ' ### wird für label zum coveruo benötigt
            maxummerierung = maxummerierungcoverup
            ' maxummerierung is the divisor for every y position; when all values are 0 it is set
            ' to 1 to avoid dividing by zero.
            If maxummerierung = 0 Then maxummerierung = 1
            gfx.DrawLine(achsenstift, 90, 20, 90, 280) '                             y-achse
            gfx.DrawLine(achsenstift, 86, 280, 760, 280) '                           x-achse
            ' Ticks sit at y=30,55,…,255. The scale value maps to 280−250=30, so tick i shows
            ' maxpoint−i·teiler at 30+25i. Each label is right- and bottom-aligned in an 80-pixel
            ' box ending just below its tick.
            For i = 0 To 9 '                                                         x-teiler + x-label
                gfx.DrawLine(achsenstift, 86, 30 + (i * 25), 90, 30 + (i * 25))
                Dim sf As Rectangle = New Rectangle(0, 6 + (i * 25), 80, 30)
                Dim drawFormat As StringFormat = New StringFormat()
                drawFormat.Alignment = StringAlignment.Far
                drawFormat.LineAlignment = StringAlignment.Far
                gfx.DrawString((maxummerierungcoverup.ToString & label), drawFont, textpinsel, sf, drawFormat)
                gfx.DrawRectangle(Pens.Transparent, sf)
                maxummerierungcoverup = Math.Round(maxummerierungcoverup - teiler, 0)
            Next
            ' One more label sits in the box for a tenth tick row (6+250=256), at the origin of
            ' the axes.
            Dim sfa As Rectangle = New Rectangle(0, 256, 80, 30)
            Dim drawformata As StringFormat = New StringFormat()
            drawformata.Alignment = StringAlignment.Far
            drawformata.LineAlignment = StringAlignment.Far
            gfx.DrawString(StringDecoder.Decode("1") & label, drawFont, textpinsel, sfa, drawformata)
            gfx.DrawRectangle(Pens.Transparent, sfa)

            If balkencounter = 0 Then balkencounter = 1
            ' The 650 pixels of axis width are shared by all periods with a 1-pixel gap each. For
            ' example, 12 periods give CInt(638/12)=53, and period i starts at x=91+i+(i−1)·53.
            balkenbreite = CInt((650 - balkencounter) / balkencounter)

            ' For each series, a segment joins the midpoint of period i to the midpoint of period
            ' i+1, at y=280−value·250/maxummerierung. For example, 2400 on a scale of 4800 is
            ' drawn at y=155.
            For k = 1 To anzahlbalken
                For i = 1 To balkencounter
                    maxpointcoverup = (balken(k, i) * 250) / maxummerierung
                    ' The last period has no following point, so it starts no segment; a single
                    ' period draws no line at all.
                    If i < balkencounter Then
                        gfx.DrawLine(balkenstift(k), 91 + i + ((i - 1) * balkenbreite) + CInt(balkenbreite / 2), CSng(280 - ((balken(k, i) * 250) / maxummerierung)), 92 + i + (i * balkenbreite) + CInt(balkenbreite / 2), CSng(280 - ((balken(k, i + 1) * 250) / maxummerierung)))
                    End If
                    ' X labels are drawn only below 20 periods, where the boxes are wide enough.
                    ' Each series redraws the same text at the same spots.
                    If balkencounter < 20 Then
                        Dim sfn As Rectangle = New Rectangle(91 + i + ((i - 1) * balkenbreite), 275, balkenbreite - 1, 30)
                        Dim drawformatn As StringFormat = New StringFormat()
                        drawformatn.Alignment = StringAlignment.Center
                        drawformatn.LineAlignment = StringAlignment.Center
                        gfx.DrawString(balkenlabel(i), drawFont, textpinsel, sfn, drawformatn)
                        gfx.DrawRectangle(Pens.Transparent, sfn)
                    End If
                Next
            Next
            ' The new bitmap replaces the box's image on each call.
            My.Forms.ContractForm.diagavdiagbox.Image = diagbild
            myconnection.Close()

        Catch exc As Exception
            ' Any failure while querying or drawing is passed to ReportError, and the previous
            ' chart image stays in place.
            ReportError(exc)
        End Try
    End Sub
End Module
