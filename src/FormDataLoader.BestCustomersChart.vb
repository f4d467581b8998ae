Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Data.SqlClient.SqlConnection
Imports ComponentFactory.Krypton.Toolkit
Partial Module FormDataLoader
    Public Sub LoadChartSettings2()

        Try

            Dim co As New SqlClient.SqlConnection
            Dim cb As New SqlClient.SqlConnectionStringBuilder
            With cb
                .DataSource = My.Forms.ContractForm.ServerName
                .InitialCatalog = My.Forms.ContractForm.DatabaseName
                .IntegratedSecurity = False
                .UserID = My.Forms.ContractForm.UserName
                .Password = My.Forms.ContractForm.Password
            End With
            co.ConnectionString = cb.ConnectionString
            co.Open()
            My.Forms.ContractForm.AutoRefresh = False
            Dim com As New SqlClient.SqlCommand("select balken1farbe from tstat where benutzername = @benutzername", co)
            com.Parameters.AddWithValue("@benutzername", ContractForm.CurrentUserName)
            ' CInt turns the scalar into a packed ARGB integer. When no row matches, ExecuteScalar
            ' returns Nothing, CInt gives 0, and Color.FromArgb(0) is fully transparent black.
            My.Forms.ContractForm.diagbkbalken1lab.BackColor = Color.FromArgb(CInt(com.ExecuteScalar))
            com = New SqlClient.SqlCommand("select balkenbeschriftungsfarbe from tstatistiken where benutzername = @benutzername", co)
            com.Parameters.AddWithValue("@benutzername", ContractForm.CurrentUserName)
            My.Forms.ContractForm.DiagramCaptionLabel.BackColor = Color.FromArgb(CInt(com.ExecuteScalar))
            com = New SqlClient.SqlCommand("select diagrammhinrgundfarbe from tstatistiken where benutzername = @benutzername", co)
            com.Parameters.AddWithValue("@benutzername", ContractForm.CurrentUserName)
            My.Forms.ContractForm.diagbkhintergrundlab.BackColor = Color.FromArgb(CInt(com.ExecuteScalar))
            com = New SqlClient.SqlCommand("select balkenanzahl from tstatistiken where benutzername = @benutzername", co)
            com.Parameters.AddWithValue("@benutzername", ContractForm.CurrentUserName)
            ' The subtraction is late-bound on the scalar before CInt; a stored 5 becomes index 4,
            ' the fifth entry.
            My.Forms.ContractForm.CountComboBox.SelectedIndex = CInt(com.ExecuteScalar - 1)
            com = New SqlClient.SqlCommand("select zuchtkunde from tstatistiken where benutzername = @benutzername", co)
            com.Parameters.AddWithValue("@benutzername", ContractForm.CurrentUserName)
            ' The box is checked only when the column equals the decoded text; any other value,
            ' including no row, clears it.
            If com.ExecuteScalar = StringDecoder.Decode("Pűɷͤ") Then My.Forms.ContractForm.DiagramBreedingCheckBox.Checked = True Else My.Forms.ContractForm.DiagramBreedingCheckBox.Checked = False
            com = New SqlClient.SqlCommand("select wertanzeigen from tstatistiken where benutzername = @benutzername", co)
            com.Parameters.AddWithValue("@benutzername", ContractForm.CurrentUserName)
            If com.ExecuteScalar = StringDecoder.Decode("Pűɷͤ") Then My.Forms.ContractForm.DiagramValuesCheckBox.Checked = True Else My.Forms.ContractForm.DiagramValuesCheckBox.Checked = False
            com = New SqlClient.SqlCommand("select legendeanzeigen from tstatistiken where benutzername = @benutzername", co)
            com.Parameters.AddWithValue("@benutzername", ContractForm.CurrentUserName)
            If com.ExecuteScalar = StringDecoder.Decode("Pűɷͤ") Then My.Forms.ContractForm.diagbklegendecb.Checked = True Else My.Forms.ContractForm.diagbklegendecb.Checked = False
            com = New SqlClient.SqlCommand("select startdatumvon from tstatistiken where benutzername = @benutzername", co)
            com.Parameters.AddWithValue("@benutzername", ContractForm.CurrentUserName)
            ' ExecuteScalar runs twice here, first for the DBNull test and then to read the date;
            ' .Date discards the time portion.
            If Not IsDBNull(com.ExecuteScalar) Then
                My.Forms.ContractForm.diagbkvonpicker.Value = CDate(com.ExecuteScalar).Date
            Else
                ' The fallback joins a decoded prefix to the current year and parses it with CDate
                ' under the current culture, so the default range always lies in the current year.
                My.Forms.ContractForm.diagbkvonpicker.Value = CDate(StringDecoder.Decode("6ĴȪ̳гԯ") & Date.Now.Year.ToString)
            End If
            com = New SqlClient.SqlCommand("select startdatumbis from tstatistiken where benutzername = @benutzername", co)
            com.Parameters.AddWithValue("@benutzername", ContractForm.CurrentUserName)
            If Not IsDBNull(com.ExecuteScalar) Then
                My.Forms.ContractForm.diagbkbispicker.Value = CDate(com.ExecuteScalar).Date
            Else
                My.Forms.ContractForm.diagbkbispicker.Value = CDate(StringDecoder.Decode("5ĴȪ̲аԯ") & Date.Now.Year.ToString)
            End If
            My.Forms.ContractForm.AutoRefresh = True
            co.Close()
            ' DrawChart2 reads its colours, count, flags and dates from the controls just set, so
            ' it has to run after them.
            DrawChart2()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Draws a bar chart into a 780 by 315 bitmap and assigns it to DiagramPicture. It fills the
    ''' background, queries the ranked rows for the picker range, scales an axis to the largest
    ''' value, and draws the bars. It then optionally draws value labels and a two-column legend
    ''' with a total and percentage line. Any exception is discarded by the outer Catch, which
    ''' leaves the previous picture in place.
    ''' </summary>
    Public Sub DrawChart2()

        Try

            Dim bmp As New Bitmap(780, 315)


            Dim bitm As Graphics = Graphics.FromImage(bmp)

            Dim marker As SolidBrush
            Dim marker2 As SolidBrush
            Dim pen As Pen
            Dim pen2 As Pen
            Dim schrift As Font
            Dim schrift2 As Font


            marker = New SolidBrush(My.Forms.ContractForm.diagbkhintergrundlab.BackColor)
            marker2 = New SolidBrush(My.Forms.ContractForm.diagbkbalken1lab.BackColor)
            pen = New Pen(My.Forms.ContractForm.DiagramCaptionLabel.BackColor, 1)
            pen2 = New Pen(My.Forms.ContractForm.DiagramCaptionLabel.BackColor, 0.5)
            schrift = New Font(Chr(34) & "Arial" & Chr(34), 7, FontStyle.Regular)
            schrift2 = New Font(Chr(34) & "Arial" & Chr(34), 7, FontStyle.Regular)
            ' ju draws text in the caption colour, while ru uses the background colour, so value
            ' labels drawn inside the bars appear in the background colour.
            Dim ju As SolidBrush = New SolidBrush(My.Forms.ContractForm.DiagramCaptionLabel.BackColor)

            Dim ru As SolidBrush = New SolidBrush(My.Forms.ContractForm.diagbkhintergrundlab.BackColor)
            Dim iy As Integer = 0
            Dim maxwert As Decimal = 0
            Dim maxwert2 As Decimal = 0
            Dim rundungstr As String = ""
            Dim rundung2 As Decimal
            Dim rundung As Decimal = 0
            ' Rows are stored from index 1, so balkennamen and legenden hold at most ten rows; an
            ' eleventh row raises an exception that ends the drawing.
            Dim werte(150) As Decimal
            Dim balkennamen(10) As String
            Dim legenden(10) As String
            Dim co As New SqlClient.SqlConnection
            Dim cb As New SqlClient.SqlConnectionStringBuilder
            With cb
                .DataSource = My.Forms.ContractForm.ServerName
                .InitialCatalog = My.Forms.ContractForm.DatabaseName
                .IntegratedSecurity = False
                .UserID = My.Forms.ContractForm.UserName
                .Password = My.Forms.ContractForm.Password
            End With
            co.ConnectionString = cb.ConnectionString
            co.Open()

            Dim com As SqlClient.SqlCommand
            Dim sqlstr As String = ""

            bitm.FillRectangle(marker, 0, 0, 780, 315)

            Dim gesammtsumme As Decimal = 0
            com = New SqlClient.SqlCommand(sqlstr_kundenschnittbetrag, co)
            ' The first query's scalar is appended as text to sqlstr_kundenumsatz to form a second
            ' query. Its scalar, kd, is used only in the contract-mode filter below.
            com = New SqlClient.SqlCommand(sqlstr_kundenumsatz & com.ExecuteScalar.ToString, co)
            Dim kd As String = CStr(com.ExecuteScalar)
            ' SelectedItem is an Object, so + concatenates it late-bound into the SQL text as the
            ' row count.
            sqlstr = sqlstr_rangliste + My.Forms.ContractForm.CountComboBox.SelectedItem
            sqlstr += sqlstr_rangliste2
            sqlstr += StringDecoder.Decode("")
            sqlstr += sqlstr_manuell1 & My.Forms.ContractForm.diagbkvonpicker.Value.ToString.Substring(0, 10) & StringDecoder.Decode("!ĥɅ͍цԡ")
            ' The upper bound is the day after the end picker's date, whereas the lower bound is
            ' the start picker's own date text.
            sqlstr += sqlstr_manuell21 & My.Forms.ContractForm.diagbkbispicker.Value.Date.AddDays(1).ToString.Substring(0, 10) & Chr(34)

            ' The kd filter is added only when ContractMode is 1 and the breeding box is
            ' unchecked. And evaluates both conditions; it does not short-circuit.
            If My.Forms.ContractForm.ContractMode = 1 And My.Forms.ContractForm.DiagramBreedingCheckBox.Checked = False Then sqlstr += sqlstr_manuell22 & kd & StringDecoder.Decode("%ġ")
            sqlstr += sqlstr_rangliste3
            com = New SqlClient.SqlCommand(sqlstr, co)
            Dim rd As SqlClient.SqlDataReader = com.ExecuteReader
            ' Each row adds to the running total and the maximum. iy is incremented before
            ' storing, so index 0 stays unused and iy ends equal to the row count.
            While rd.Read
                maxwert2 = CDec(rd(StringDecoder.Decode("vűɮͯѤ")))
                gesammtsumme += maxwert2
                If maxwert2 > maxwert Then maxwert = maxwert2
                iy += 1
                werte(iy) = maxwert2
                balkennamen(iy) = rd(feldname_zeile_umsatz2).ToString
                legenden(iy) = rd(StringDecoder.Decode("jŢɯͤ")).ToString & StringDecoder.Decode(".ġ") & rd(feldname_zeile_umsatz2).ToString
            End While
            rd.Close()
            co.Close()
            ' rundung2 is the total for the whole date range, used as the denominator for the
            ' percentage shown under the legend.
            rundung2 = GetSumBetweenDates(My.Forms.ContractForm.diagbkvonpicker.Value.Date, My.Forms.ContractForm.diagbkbispicker.Value.Date)
            gesammtsumme = Math.Round(gesammtsumme, 2)

            maxwert = Math.Round(maxwert, 0)

            ' Turns the maximum into a larger axis top: keep the first digit, add one to the
            ' second, then append one decoded piece per remaining digit and parse with CLng. For
            ' 57 the length is 2, the loop runs zero times and the top becomes 58. Values below 10
            ' are left as they are.
            If maxwert >= 10 Then
                Dim laenge As Integer = maxwert.ToString.Length
                rundungstr = maxwert.ToString.Substring(0, 1)
                Dim tmp As Integer = CInt(maxwert.ToString.Substring(1, 1)) + 1

                rundungstr += tmp.ToString
                For s = 1 To laenge - 2
                    rundungstr += StringDecoder.Decode("1")
                Next
                maxwert = CLng(rundungstr)
            End If

            ' The step between the ten tick labels is a tenth of the axis top; for 58 it is 5.8.
            rundung = maxwert / 10

            Dim maxold As Decimal = maxwert
            ' maxold keeps the axis top for bar scaling before the tick loop counts maxwert down.
            ' A zero top becomes 1 so the height division cannot divide by zero when there are no
            ' rows or all values are zero.
            If maxold = 0 Then maxold = 1


            bitm.DrawLine(pen, 90, 80, 90, 280)
            bitm.DrawLine(pen, 86, 280, 760, 280)
            Dim ixa As Integer
            ' Ten ticks sit at y = 80, 100 … 260, labelled from the top down and rounded after
            ' each subtraction; from 58 with step 5.8 the labels run 58, 52, 46, 40, 34.
            For ixa = 0 To 9
                bitm.DrawLine(pen, 86, 80 + ixa * 20, 90, 80 + ixa * 20)
                Dim myrect1 = New Rectangle(0, 56 + ixa * 20, 80, 30)
                Dim format1 As New StringFormat()
                format1.Alignment = StringAlignment.Far
                format1.LineAlignment = StringAlignment.Far
                bitm.DrawString(maxwert.ToString & StringDecoder.Decode("""↭"), schrift, ju, myrect1, format1)
                bitm.DrawRectangle(Pens.Transparent, myrect1)
                maxwert = Math.Round(maxwert - rundung, 0)

            Next ixa
            Dim myrect0 As Rectangle = New Rectangle(0, 256, 80, 30)
            Dim format0 As New StringFormat()
            format0.Alignment = StringAlignment.Far
            format0.LineAlignment = StringAlignment.Far
            ' The bottom label at the axis line y = 280 is drawn separately from the ten ticks.
            bitm.DrawString(StringDecoder.Decode("3Ģ⊭"), schrift, ju, myrect0, format0)
            bitm.DrawRectangle(Pens.Transparent, myrect0)
            ' With no rows iy becomes 1, which avoids dividing by zero and draws one zero-height
            ' bar with an empty name.
            If iy = 0 Then iy = 1
            ' Bar width is (650 - n) / n, rounded by CInt; for 10 bars that is 64. Bar s starts at
            ' x = 91 + s + (s - 1) * width and is drawn width - 1 wide, which keeps a gap between
            ' neighbours.
            Dim balkenbreite As Long = CInt(((700 - 50) - iy) / iy)
            Dim hoehe As Decimal
            For s = 1 To iy
                ' Height equals value * 200 / maxold, so a value equal to the axis top reaches y =
                ' 80, the top of the axis drawn from 80 to 280.
                hoehe = ((werte(s) * 250) / maxold) / 5 * 4
                Dim rect = New RectangleF(91 + s + ((s - 1) * balkenbreite), 280 - hoehe, balkenbreite - 1, hoehe)
                bitm.FillRectangle(marker2, rect)
                Dim myrect = New Rectangle(91 + s + ((s - 1) * balkenbreite), 275, balkenbreite - 1, 30)
                Dim format As New StringFormat()
                format.Alignment = StringAlignment.Center
                format.LineAlignment = StringAlignment.Center
                bitm.DrawString(balkennamen(s), schrift, ju, myrect, format)
                bitm.DrawRectangle(Pens.Transparent, myrect)
                If My.Forms.ContractForm.DiagramValuesCheckBox.Checked = True Then
                    ' The value label occupies y 260 to 282, inside the foot of the bar.
                    myrect = New Rectangle(91 + s + ((s - 1) * balkenbreite), 260, balkenbreite - 1, 22)
                    format = New StringFormat()
                    format.Alignment = StringAlignment.Center
                    format.LineAlignment = StringAlignment.Center
                    bitm.DrawString(Math.Round(werte(s), 2).ToString, schrift, ru, myrect, format)
                    bitm.DrawRectangle(Pens.Transparent, myrect)
                End If
            Next s
            If My.Forms.ContractForm.diagbklegendecb.Checked = True Then
                Dim xt As Long = 0
                Dim xa2 As Long = 0
                ' The legend splits into two columns: the first ceil(n / 2) entries at x = 100 and
                ' the rest at x = 420, 12 pixels per row. For 7 entries that gives 4 on the left
                ' and 3 on the right.
                Dim zwischennenner As Integer = Math.Ceiling(iy / 2)
                For s = 1 To iy
                    ' When the row counter reaches the split, it restarts at 0 and the column
                    ' switches to the right one for all remaining entries.
                    If xa2 = zwischennenner Then xa2 = 0 : xt = 1
                    Dim myrect = New Rectangle(100 + (xt * 320), 10 + (xa2 * 12), 300, 20)
                    Dim format = New StringFormat()
                    format.Alignment = StringAlignment.Near
                    format.LineAlignment = StringAlignment.Near
                    Dim anzstring As String = s.ToString
                    ' Numbers 1 to 9 get a decoded prefix so they line up with the two-digit
                    ' numbers.
                    If anzstring.Length = 1 Then anzstring = StringDecoder.Decode("1") & anzstring
                    Try
                        ' The legend text was built as field, separator and name, so an empty name
                        ' leaves a trailing two-character separator, which is trimmed here. A
                        ' failing entry is skipped by the inner Catch and the loop goes on.
                        If legenden(s).EndsWith(StringDecoder.Decode(".ġ")) = True Then legenden(s) = legenden(s).Substring(0, legenden(s).Length - 2)
                        bitm.DrawString(anzstring & StringDecoder.Decode("#ĸȡ") & legenden(s), schrift, ju, myrect, format)
                        bitm.DrawRectangle(Pens.Transparent, myrect)
                    Catch ex As Exception
                    End Try
                    xa2 += 1


                Next s
                ' The summary sits two rows below the last legend row in the right column; with 7
                ' entries xa2 ends at 3, giving y = 10 + 5 * 12 = 70.
                Dim summenrect = New Rectangle(420, 10 + ((xa2 + 2) * 12), 300, 20)
                Dim summenformat = New StringFormat()
                summenformat.Alignment = StringAlignment.Near
                summenformat.LineAlignment = StringAlignment.Near
                Dim anteil As Decimal
                Try
                    ' The share is the shown bars' total as a percentage of the whole-range total,
                    ' rounded to an integer. Decimal division by a zero rundung2 throws, and the
                    ' Catch turns that into 0.
                    anteil = Math.Round(((gesammtsumme) / rundung2) * 100, 0)
                Catch ex As Exception
                    anteil = 0
                End Try
                Dim absatzstring As String = StringDecoder.Decode("") & gesammtsumme.ToString & StringDecoder.Decode("₨ģȿ̡") & anteil.ToString & Chr(34)

                bitm.DrawString(absatzstring, schrift2, ju, summenrect, summenformat)
                bitm.DrawRectangle(Pens.Transparent, summenrect)


            End If

            ' The bitmap is assigned only after everything has been drawn, so a failure at any
            ' earlier step leaves the previous image unchanged.
            My.Forms.ContractForm.DiagramPicture.Image = bmp
        Catch ex As Exception

        End Try
    End Sub
End Module
