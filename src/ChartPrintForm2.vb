' Prints one landscape chart page of summed invoice amounts per period for up to four article
' numbers chosen on ContractForm. PrintReport and PrintAndClose show the print dialog, and
' printing raises PrintPage, which DrawReportPage handles. It reads the connection details,
' checkboxes, colours and date range from ContractForm, runs one SUM query per series and period
' into balkenwerte and zeitenbeschriftungen, derives a rounded axis top, and then draws the axes,
' ten tick labels, one line per series and a legend. _seriesCount links the query blocks to the
' drawing and legend code. The Paint handler only shades the form's own background.
Imports System.Drawing.Printing



Public Class ChartPrintForm2
    Dim linkesobeneecke, pkthoch, blkhoch, leerhoch As Integer
    Public _gridData(,) As String = New String(99999, 13) {}
    Public _reportTitle As String
    ''' <summary>
    ''' Count of series filled in by DrawReportPage. It rises by one for each checked article box
    ''' and serves as the first index into balkenwerte, diagavlinien and diagavbalkenbrushs, whose
    ''' upper bound is 4. It has to be 0 when a page is drawn so that the series land on indices 1
    ''' to 4 and match the legend's brush lookup.
    ''' </summary>
    Public _seriesCount As Integer
    Dim zsumummer As Long
    Dim stornoblattnummer As Long
    Dim angestellten_position As Long
    Public _baseTitle As String = ""
    Public _headerText As String
    Public _footerText As String
    Public _subtitleText As String
    Public _xAxisTitle As String
    Public _yAxisTitle As String
    Public _legendText As String
    Public _noteText As String
    Public _sourceText As String
    Dim kmkennzeichen As String
    Dim blattbeschriftung As String
    Dim versionnummer As String
#Region "druckfunktion"
    ''' <summary>
    ''' Shows the print dialog for PrintDocument1 and prints only when the user confirms; the page
    ''' content comes from DrawReportPage through the PrintPage event.
    ''' </summary>
    Public Sub PrintReport()
        Try
            ' Landscape is set before the dialog opens, so the dialog starts from it; the chart's
            ' fixed coordinates (background up to x=1132) need the wide orientation.
            PrintDocument1.DefaultPageSettings.Landscape = True
            With PrintDialog1
                .Document = PrintDocument1
                .AllowSomePages = True
                ' Print raises PrintPage for each page. DrawReportPage never sets HasMorePages, so
                ' exactly one page is produced.
                If .ShowDialog() = DialogResult.OK Then PrintDocument1.Print()
            End With
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Datei_laden"
    Dim blattnummer As Integer = 1
#End Region

    ''' <summary>
    ''' Hides the form, then prints, then closes the form whether the user printed or cancelled.
    ''' </summary>
    Public Sub PrintAndClose()
        Me.Visible = False
        ' Lets the pending hide be processed before the modal print dialog takes over the message
        ' loop.
        Application.DoEvents()

        PrintReport()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the whole client area with a vertical grey gradient on every repaint.
    ''' </summary>
    Private Sub Form1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim rect1 As New Rectangle(0, 0, Me.Width - 1, Me.Height - 1)
        ' The brush runs from y=24 to the bottom edge; the red and blue end colours are replaced
        ' by the colour blend set below.
        Dim brush2 As System.Drawing.Drawing2D.LinearGradientBrush = _
            New System.Drawing.Drawing2D.LinearGradientBrush(New Point(0, 24), _
            New Point(0, Me.Height - 1), Color.Red, Color.Blue)
        brush2.WrapMode = Drawing2D.WrapMode.TileFlipX
        Dim colorblend As New System.Drawing.Drawing2D.ColorBlend()
        colorblend.Colors = New Color() {Color.DarkGray, Color.Gainsboro, Color.DarkGray}
        colorblend.Positions = New [Single]() {0.0F, 0.5F, 1.0F}
        ' The three-stop blend shades dark grey at the top, light grey at mid-height and dark grey
        ' again at the bottom.
        brush2.InterpolationColors = colorblend
        e.Graphics.FillRectangle(brush2, rect1)
    End Sub

    ''' <summary>
    ''' Builds the whole chart in one pass. First it runs the queries for every checked series to
    ''' collect the values and the overall maximum; only after that can the axis scale be fixed, the
    ''' lines drawn and the legend drawn in the same checkbox order.
    ''' </summary>
    Public Sub DrawReportPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Horizontal stretch applied to the per-period spacing; the x positions of the points, the
        ' segment ends and the label boxes are all multiplied by it.
        Const diagavbalkenbreitenfaktor As Double = 1.4

        Try

            Dim gdi32 As Graphics = e.Graphics
            Dim sheetsettings As Printing.PageSettings = e.PageSettings

            Dim normalfont As New Font("Lucida Sans Typewriter", 8, FontStyle.Bold)
            Dim smallfont As New Font("Lucida Sans Typewriter", 8, FontStyle.Regular)
            Dim bigfont As New Font("Lucida Sans Typewriter", 9, FontStyle.Regular)
            Dim minifont As New Font("Lucida Sans Typewriter", 6, FontStyle.Regular)
            Dim headerfont As New Font("Lucida Sans Typewriter", 12, FontStyle.Bold)
            Dim farbenbrush4 As New SolidBrush(Color.LightGray)
            Dim textschmal As String = ""
            ' Starts at -1 so that the first checked series gets legend slot 0 and brush index 1.
            Dim legendenzaehler As Long = -1 'immer erste marke

            Dim balkenabstand As Long
            Dim diagavgrafikbmp As New Bitmap(1170, 315)
            Dim diagavgrutschbrush As New SolidBrush(My.Forms.ContractForm.diagavhintergrundlab.BackColor)   'Hintergrundfarbe
            ' Indices 1 to 4 hold one pen per checked series, in checkbox order; index 0 is left
            ' empty.
            Dim diagavlinien(4) As Pen


            Dim diagavbalkenbrushs(4) As Brush


            Dim aktueller_balken As Integer ' Anzahl die bereits gezeichnet sind
            Dim diagavlinienpen As New Pen(My.Forms.ContractForm.diagavschriftlab.BackColor, 1)      'Linienfarbe
            Dim bottomlinienpen As New Pen(My.Forms.ContractForm.diagavschriftlab.BackColor, 0.5!)      'Linienfarbe
            Dim diagavlegendfont As New Font("Lucida Sans Typewriter", 7, FontStyle.Regular)
            Dim farbebrushbg As New SolidBrush(My.Forms.ContractForm.diagavhintergrundlab.BackColor)
            Dim farbebrushfg As New SolidBrush(My.Forms.ContractForm.diagavschriftlab.BackColor)

            Dim datebis As DateTime
            Dim datevon As DateTime

            Dim rows As Integer = 0

            Dim sqlstring As String
            Dim sqlcommand As SqlClient.SqlCommand
            Dim maxwert As Decimal = 0
            Dim expendable As Decimal = 0
            Dim ersterteil As String = ""
            Dim expendable_add As Decimal = 0
            ' The first index is the series (1 to 4) and the second is the period (1 to 150). A
            ' date range with more than 150 periods goes out of bounds, and the error lands in the
            ' Catch block.
            Dim balkenwerte(4, 150) As Decimal
            Dim zeitenbeschriftungen(150) As String
            Dim sqlverbindung As New SqlClient.SqlConnection
            ' The connection uses SQL Server authentication with the server, database, user and
            ' password held on ContractForm; it is opened once and shared by every query below.
            Dim builder2 As New SqlClient.SqlConnectionStringBuilder
            builder2.DataSource = My.Forms.ContractForm.ServerName
            builder2.InitialCatalog = My.Forms.ContractForm.DatabaseName
            builder2.IntegratedSecurity = False
            builder2.UserID = My.Forms.ContractForm.UserName
            builder2.Password = My.Forms.ContractForm.Password
            sqlverbindung.ConnectionString = builder2.ConnectionString
            sqlverbindung.Open()
            ' Fills the chart area with the background colour taken from ContractForm.
            gdi32.FillRectangle(diagavgrutschbrush, CInt(40), CInt(40), CInt(1092), CInt(750))
            Dim ersterwert As Decimal = 0

            ' First article series. The pen and brush take the colour of the matching label, and
            ' rows restarts at 0. The values then come either per calendar year or per month,
            ' depending on the radio button.
            If My.Forms.ContractForm.diagavartikelnummer1cb.Checked = True Then
                _seriesCount += 1
                diagavlinien(_seriesCount) = New Pen(My.Forms.ContractForm.diagavartikelnummer1label.BackColor, 2)
                diagavbalkenbrushs(_seriesCount) = New SolidBrush(My.Forms.ContractForm.diagavartikelnummer1label.BackColor)
                rows = 0
                If My.Forms.ContractForm.diagavjahrradio.Checked = True Then
                    Dim i As Integer
                    ' Year mode yields one value for each year from the start picker's year to the
                    ' end picker's year, both inclusive.
                    For i = My.Forms.ContractForm.diagavvonpicker.Value.Year To My.Forms.ContractForm.diagavbispicker.Value.Year
                        ' The date bounds are built as text from the literal "5.1." plus the year,
                        ' and from that date one day later cut to its first 10 characters in the
                        ' current culture. The article number goes in as a parameter.
                        sqlstring = "select sum(gesamtpreis) from rechnung where datum between " + Chr(34) + "5.1." + i.ToString + Chr(34) + " and " + Chr(34) + (CDate("5.1." + i.ToString).AddDays(1)).ToString.Substring(0, 10) + Chr(34)
                        sqlstring = sqlstring + " AND artikelnummer=@artikelnummer"
                        textschmal = Chr(34) + "!?"
                        sqlcommand = New System.Data.SqlClient.SqlCommand(sqlstring, sqlverbindung)
                        sqlcommand.Parameters.AddWithValue("@artikelnummer", My.Forms.ContractForm.diagavartikelnummer1combo.SelectedItem.ToString)
                        ' SUM returns NULL when no invoice row matches, and that case is stored as
                        ' 0.
                        If (IsDBNull(sqlcommand.ExecuteScalar())) Then
                            expendable = 0
                        Else
                            expendable = sqlcommand.ExecuteScalar
                        End If
                        ' maxwert is shared by all series, so the axis top fits the largest value
                        ' of any checked article.
                        If expendable > maxwert Then
                            maxwert = expendable
                        End If


                        rows += 1
                        balkenwerte(_seriesCount, rows) = expendable
                        ' Period labels are written again by each series. The last checked series
                        ' leaves its labels, and those match the others because every series uses
                        ' the same pickers.
                        zeitenbeschriftungen(rows) = i.ToString
                    Next
                Else ' Monatsweise 0.1 0.2 0.3

                    ' Month mode steps from the start picker's value in one-month windows while
                    ' the window start is before the end picker's value.
                    datevon = My.Forms.ContractForm.diagavvonpicker.Value
                    Do While datevon < My.Forms.ContractForm.diagavbispicker.Value
                        ' The window ends the day before the same day-of-month in the next month.
                        ' A start on the 15th gives the 15th to the 14th, and the query's upper
                        ' bound is the day after that end.
                        datebis = (datevon.AddMonths(1)).AddDays(-1)
                        sqlstring = "select sum(gesamtpreis) from rechnung where datum between " + Chr(34) + datevon.ToString.Substring(0, 10) + Chr(34) + " and " + Chr(34) + (CDate(datebis).AddDays(1)).ToString.Substring(0, 10) + Chr(34)
                        sqlstring = sqlstring + " AND artikelnummer=@artikelnummer"
                        textschmal = Chr(34) + "!?"
                        sqlcommand = New System.Data.SqlClient.SqlCommand(sqlstring, sqlverbindung)
                        sqlcommand.Parameters.AddWithValue("@artikelnummer", My.Forms.ContractForm.diagavartikelnummer1combo.SelectedItem.ToString)

                        If (IsDBNull(sqlcommand.ExecuteScalar())) Then
                            expendable = 0
                        Else
                            expendable = sqlcommand.ExecuteScalar
                        End If
                        If expendable > maxwert Then
                            maxwert = expendable
                        End If

                        rows += 1
                        balkenwerte(_seriesCount, rows) = expendable

                        ' Labels show the month number without a leading zero, a dot and the last
                        ' two digits of the year.
                        zeitenbeschriftungen(rows) = datevon.Month.ToString + "." + datevon.Year.ToString.Substring(2, 2)

                        ' The next window starts the day after this one ends, so the windows
                        ' neither overlap nor leave gaps.
                        datevon = datebis.AddDays(1)
                    Loop
                End If
            End If
            ' Second article series, with the same steps as the first one and its own combo box
            ' and colour label.
            If My.Forms.ContractForm.diagavartikelnummer2cb.Checked = True Then
                _seriesCount += 1
                diagavlinien(_seriesCount) = New Pen(My.Forms.ContractForm.diagavartikelnummer2label.BackColor, 2)
                diagavbalkenbrushs(_seriesCount) = New SolidBrush(My.Forms.ContractForm.diagavartikelnummer2label.BackColor)
                rows = 0
                If My.Forms.ContractForm.diagavjahrradio.Checked = True Then
                    Dim i As Integer
                    For i = My.Forms.ContractForm.diagavvonpicker.Value.Year To My.Forms.ContractForm.diagavbispicker.Value.Year
                        sqlstring = "select sum(gesamtpreis) from rechnung where datum between " + Chr(34) + "5.1." + i.ToString + Chr(34) + " and " + Chr(34) + (CDate("5.1." + i.ToString).AddDays(1)).ToString.Substring(0, 10) + Chr(34)
                        sqlstring = sqlstring + " AND artikelnummer=@artikelnummer"
                        textschmal = Chr(34) + "!?"
                        sqlcommand = New System.Data.SqlClient.SqlCommand(sqlstring, sqlverbindung)
                        sqlcommand.Parameters.AddWithValue("@artikelnummer", My.Forms.ContractForm.diagavartikelnummer2combo.SelectedItem.ToString)
                        If (IsDBNull(sqlcommand.ExecuteScalar())) Then
                            expendable = 0
                        Else
                            expendable = sqlcommand.ExecuteScalar
                        End If
                        If expendable > maxwert Then
                            maxwert = expendable
                        End If


                        rows += 1
                        balkenwerte(_seriesCount, rows) = expendable
                        zeitenbeschriftungen(rows) = i.ToString
                    Next
                Else ' Monatsweise 0.1 0.2 0.3

                    datevon = My.Forms.ContractForm.diagavvonpicker.Value
                    Do While datevon < My.Forms.ContractForm.diagavbispicker.Value
                        datebis = (datevon.AddMonths(1)).AddDays(-1)
                        sqlstring = "select sum(gesamtpreis) from rechnung where datum between " + Chr(34) + datevon.ToString.Substring(0, 10) + Chr(34) + " and " + Chr(34) + (CDate(datebis).AddDays(1)).ToString.Substring(0, 10) + Chr(34)
                        sqlstring = sqlstring + " AND artikelnummer=@artikelnummer"
                        textschmal = Chr(34) + "!?"
                        sqlcommand = New System.Data.SqlClient.SqlCommand(sqlstring, sqlverbindung)
                        sqlcommand.Parameters.AddWithValue("@artikelnummer", My.Forms.ContractForm.diagavartikelnummer2combo.SelectedItem.ToString)

                        If (IsDBNull(sqlcommand.ExecuteScalar())) Then
                            expendable = 0
                        Else
                            expendable = sqlcommand.ExecuteScalar
                        End If
                        If expendable > maxwert Then
                            maxwert = expendable
                        End If

                        rows += 1
                        balkenwerte(_seriesCount, rows) = expendable

                        zeitenbeschriftungen(rows) = datevon.Month.ToString + "." + datevon.Year.ToString.Substring(2, 2)

                        datevon = datebis.AddDays(1)
                    Loop
                End If
            End If
            ' Third article series, with the same steps again.
            If My.Forms.ContractForm.diagavartikelnummer3cb.Checked = True Then
                _seriesCount += 1
                diagavlinien(_seriesCount) = New Pen(My.Forms.ContractForm.diagavartikelnummer3label.BackColor, 2)
                diagavbalkenbrushs(_seriesCount) = New SolidBrush(My.Forms.ContractForm.diagavartikelnummer3label.BackColor)
                rows = 0
                If My.Forms.ContractForm.diagavjahrradio.Checked = True Then
                    Dim i As Integer
                    For i = My.Forms.ContractForm.diagavvonpicker.Value.Year To My.Forms.ContractForm.diagavbispicker.Value.Year
                        sqlstring = "select sum(gesamtpreis) from rechnung where datum between " + Chr(34) + "5.1." + i.ToString + Chr(34) + " and " + Chr(34) + (CDate("5.1." + i.ToString).AddDays(1)).ToString.Substring(0, 10) + Chr(34)
                        sqlstring = sqlstring + " AND artikelnummer=@artikelnummer"
                        textschmal = Chr(34) + "!?"
                        sqlcommand = New System.Data.SqlClient.SqlCommand(sqlstring, sqlverbindung)
                        sqlcommand.Parameters.AddWithValue("@artikelnummer", My.Forms.ContractForm.diagavartikelnummer3combo.SelectedItem.ToString)
                        If (IsDBNull(sqlcommand.ExecuteScalar())) Then
                            expendable = 0
                        Else
                            expendable = sqlcommand.ExecuteScalar
                        End If
                        If expendable > maxwert Then
                            maxwert = expendable
                        End If


                        rows += 1
                        balkenwerte(_seriesCount, rows) = expendable
                        zeitenbeschriftungen(rows) = i.ToString
                    Next
                Else ' Monatsweise 0.1 0.2 0.3

                    datevon = My.Forms.ContractForm.diagavvonpicker.Value
                    Do While datevon < My.Forms.ContractForm.diagavbispicker.Value
                        datebis = (datevon.AddMonths(1)).AddDays(-1)
                        sqlstring = "select sum(gesamtpreis) from rechnung where datum between " + Chr(34) + datevon.ToString.Substring(0, 10) + Chr(34) + " and " + Chr(34) + (CDate(datebis).AddDays(1)).ToString.Substring(0, 10) + Chr(34)
                        sqlstring = sqlstring + " AND artikelnummer=@artikelnummer"
                        textschmal = Chr(34) + "!?"
                        sqlcommand = New System.Data.SqlClient.SqlCommand(sqlstring, sqlverbindung)
                        sqlcommand.Parameters.AddWithValue("@artikelnummer", My.Forms.ContractForm.diagavartikelnummer3combo.SelectedItem.ToString)

                        If (IsDBNull(sqlcommand.ExecuteScalar())) Then
                            expendable = 0
                        Else
                            expendable = sqlcommand.ExecuteScalar
                        End If
                        If expendable > maxwert Then
                            maxwert = expendable
                        End If

                        rows += 1
                        balkenwerte(_seriesCount, rows) = expendable

                        zeitenbeschriftungen(rows) = datevon.Month.ToString + "." + datevon.Year.ToString.Substring(2, 2)

                        datevon = datebis.AddDays(1)
                    Loop
                End If
            End If
            ' Fourth article series, with the same steps again; with all four boxes checked,
            ' _seriesCount reaches the arrays' upper bound of 4.
            If My.Forms.ContractForm.diagavartikelnummer4cb.Checked = True Then
                _seriesCount += 1
                diagavlinien(_seriesCount) = New Pen(My.Forms.ContractForm.diagavartikelnummer4label.BackColor, 2)
                diagavbalkenbrushs(_seriesCount) = New SolidBrush(My.Forms.ContractForm.diagavartikelnummer4label.BackColor)
                rows = 0
                If My.Forms.ContractForm.diagavjahrradio.Checked = True Then
                    Dim i As Integer
                    For i = My.Forms.ContractForm.diagavvonpicker.Value.Year To My.Forms.ContractForm.diagavbispicker.Value.Year
                        sqlstring = "select sum(gesamtpreis) from rechnung where datum between " + Chr(34) + "5.1." + i.ToString + Chr(34) + " and " + Chr(34) + (CDate("5.1." + i.ToString).AddDays(1)).ToString.Substring(0, 10) + Chr(34)
                        sqlstring = sqlstring + " AND artikelnummer=@artikelnummer"
                        textschmal = Chr(34) + "!?"
                        sqlcommand = New System.Data.SqlClient.SqlCommand(sqlstring, sqlverbindung)
                        sqlcommand.Parameters.AddWithValue("@artikelnummer", My.Forms.ContractForm.diagavartikelnummer4combo.SelectedItem.ToString)
                        If (IsDBNull(sqlcommand.ExecuteScalar())) Then
                            expendable = 0
                        Else
                            expendable = sqlcommand.ExecuteScalar
                        End If
                        If expendable > maxwert Then
                            maxwert = expendable
                        End If


                        rows += 1
                        balkenwerte(_seriesCount, rows) = expendable
                        zeitenbeschriftungen(rows) = i.ToString
                    Next
                Else ' Monatsweise 0.1 0.2 0.3

                    datevon = My.Forms.ContractForm.diagavvonpicker.Value
                    Do While datevon < My.Forms.ContractForm.diagavbispicker.Value
                        datebis = (datevon.AddMonths(1)).AddDays(-1)
                        sqlstring = "select sum(gesamtpreis) from rechnung where datum between " + Chr(34) + datevon.ToString.Substring(0, 10) + Chr(34) + " and " + Chr(34) + (CDate(datebis).AddDays(1)).ToString.Substring(0, 10) + Chr(34)
                        sqlstring = sqlstring + " AND artikelnummer=@artikelnummer"
                        textschmal = Chr(34) + "!?"
                        sqlcommand = New System.Data.SqlClient.SqlCommand(sqlstring, sqlverbindung)
                        sqlcommand.Parameters.AddWithValue("@artikelnummer", My.Forms.ContractForm.diagavartikelnummer4combo.SelectedItem.ToString)

                        If (IsDBNull(sqlcommand.ExecuteScalar())) Then
                            expendable = 0
                        Else
                            expendable = sqlcommand.ExecuteScalar
                        End If
                        If expendable > maxwert Then
                            maxwert = expendable
                        End If

                        rows += 1
                        balkenwerte(_seriesCount, rows) = expendable

                        zeitenbeschriftungen(rows) = datevon.Month.ToString + "." + datevon.Year.ToString.Substring(2, 2)

                        datevon = datebis.AddDays(1)
                    Loop
                End If
            End If

            ' With no series checked, rows stays 0. It is forced to 1 so the spacing division
            ' below never divides by zero, and the drawing loop still runs zero times.
            If rows = 0 Then
                rows = 1
            End If
            ' Rounds the maximum up to an axis top: keep the first digit, add one to the second
            ' digit, and fill the remaining places with 1s. For example, 3473 has 4 digits, giving
            ' "3" then "5" then "11", so the top is 3511. Values under 10 are kept as they are.
            maxwert = Math.Round(maxwert, 0)
            If maxwert >= 10 Then
                Dim stellenanzahl As Integer
                Dim zwei As Integer
                stellenanzahl = maxwert.ToString.Length
                ersterteil = maxwert.ToString.Substring(0, 1)
                zwei = CInt(maxwert.ToString.Substring(1, 1)) + 1
                ersterteil += zwei.ToString
                For z As Integer = 1 To stellenanzahl - 2
                    ersterteil += "1"
                Next
                maxwert = CLng(ersterteil)
            End If


            ' Step between the ten tick labels; with a top of 3511 the step is 351.1.
            expendable_add = (maxwert / 10)
#Region "Balken"
            Dim oberer_wert_faktor As Decimal
            ' Keeps the axis top for the y mapping, because maxwert itself is counted down while
            ' the tick labels are drawn.
            oberer_wert_faktor = maxwert

            ' Guards the y mapping against division by zero when every value is 0.
            If oberer_wert_faktor = 0 Then oberer_wert_faktor = 1
            ' y axis at x=130 from y=150 down to y=720, and x axis along y=720. The 570 pixels
            ' between them equal ten ticks of 57.
            gdi32.DrawLine(diagavlinienpen, 130, 150, 130, 720)
            gdi32.DrawLine(diagavlinienpen, 126, 720, 1094, 720)
            ' Ten ticks at y=150, 207, … 663. Each label box ends 8 pixels below its tick, so the
            ' bottom-right-aligned text sits beside the tick.
            For z As Integer = 0 To 9
                gdi32.DrawLine(diagavlinienpen, 126, 150 + z * 57, 130, 150 + z * 57)
                Dim balkenbeschriftungsrechteck As New Rectangle(40, 128 + z * 57, 80, 30)
                Dim balkenbeschriftungformat As New StringFormat()
                balkenbeschriftungformat.Alignment = StringAlignment.Far
                balkenbeschriftungformat.LineAlignment = StringAlignment.Far
                ' textschmal is the suffix assigned in the query loops; when no series is checked
                ' it is still empty.
                gdi32.DrawString(maxwert.ToString + textschmal, diagavlegendfont, farbebrushfg, balkenbeschriftungsrechteck, balkenbeschriftungformat)
                gdi32.DrawRectangle(Pens.Transparent, balkenbeschriftungsrechteck)
                ' Counts the label value down by one step and rounds it; with a top of 3511 the
                ' labels run 3511, 3160, 2809 and so on.
                maxwert = Math.Round(maxwert - expendable_add, 0)

            Next

            Dim balkenbeschriftungsrechteck1 As New Rectangle(40, 698, 80, 30)
            Dim balkenbeschriftungformat1 As New StringFormat()
            balkenbeschriftungformat1.Alignment = StringAlignment.Far
            balkenbeschriftungformat1.LineAlignment = StringAlignment.Far
            ' Fixed label at the foot of the y axis, next to y=720.
            gdi32.DrawString("1" + textschmal, diagavlegendfont, farbebrushfg, balkenbeschriftungsrechteck1, balkenbeschriftungformat1)
            gdi32.DrawRectangle(Pens.Transparent, balkenbeschriftungsrechteck1)


            If rows = 0 Then rows = 1
            ' Spacing per period shrinks as the number of periods grows. For 12 periods it is
            ' 638/12 = 53.17, rounded to 53; after the factor of 1.4, neighbouring points are
            ' about 75 pixels apart.
            balkenabstand = CInt(CLng(650 - rows) / CLng(rows))
            ' Draws each series as a line chart: every period is joined to the next one with that
            ' series' pen, so the last period only receives the end of a segment.
            For i As Integer = 1 To _seriesCount
                For aktueller_balken = 1 To rows
                    ' Period k lies at 131 + k + (k-1)·spacing·1.4 + half-spacing·1.4, and its y
                    ' is 719 − value·570/top. With a spacing of 53, period 1 is at x≈168 and
                    ' period 2 is at x≈244; a value equal to the top lands on y=149.
                    If aktueller_balken < rows Then _
                gdi32.DrawLine(diagavlinien(i), CInt(131 + aktueller_balken + ((aktueller_balken - 1) * balkenabstand * diagavbalkenbreitenfaktor) + (CInt(balkenabstand / 2) * diagavbalkenbreitenfaktor)), CInt(719 - (balkenwerte(i, aktueller_balken) * 570 / oberer_wert_faktor)), CInt(132 + aktueller_balken + (aktueller_balken * balkenabstand * diagavbalkenbreitenfaktor) + (CInt(balkenabstand / 2) * diagavbalkenbreitenfaktor)), CInt(719 - (balkenwerte(i, aktueller_balken + 1) * 570 / oberer_wert_faktor)))
                    ' Period labels are drawn only for fewer than 20 periods, which keeps them
                    ' from overlapping. They are drawn once per series at the same place.
                    If rows < 20 Then
                        ' The label box starts at the period's base x and is (spacing−1)·1.4 wide,
                        ' so its centre falls near the point drawn above it.
                        Dim zeitenbeschriftung_rechteck As New Rectangle(CInt(131 + aktueller_balken + ((aktueller_balken - 1) * balkenabstand * diagavbalkenbreitenfaktor)), 730, CInt((balkenabstand - 1) * diagavbalkenbreitenfaktor), 30)
                        Dim zeitenbeschriftung_format As New StringFormat()
                        zeitenbeschriftung_format.Alignment = StringAlignment.Center
                        zeitenbeschriftung_format.LineAlignment = StringAlignment.Center
                        gdi32.DrawString(zeitenbeschriftungen(aktueller_balken), diagavlegendfont, farbebrushfg, zeitenbeschriftung_rechteck, zeitenbeschriftung_format)
                        gdi32.DrawRectangle(Pens.Transparent, zeitenbeschriftung_rechteck)
                    End If
                Next
            Next
#End Region
#Region "Schrift"
            ' Heading box near the top-left corner of the chart area.
            Dim uberschrift_rechteck As New Rectangle(60, 55, 420, 30)
            Dim uberschrift_format As New StringFormat()
            uberschrift_format.Alignment = StringAlignment.Near
            uberschrift_format.LineAlignment = StringAlignment.Near
            gdi32.DrawString("", headerfont, farbebrushfg, uberschrift_rechteck, uberschrift_format)
            gdi32.DrawRectangle(Pens.Transparent, uberschrift_rechteck)

#Region "Legende mit quadraten"

            ' Legend entries go left to right, 200 pixels apart, in the same checkbox order as the
            ' series. The colour swatch sits 30 pixels left of the article text.
            If My.Forms.ContractForm.diagavartikelnummer1cb.Checked = True Then
                legendenzaehler += 1
                Dim legendenbeschriftung_rechteck As New Rectangle(CInt(350 + legendenzaehler * 200), 100, 150, 30)
                Dim legendenbeschriftung_format As New StringFormat()
                legendenbeschriftung_format.Alignment = StringAlignment.Near
                legendenbeschriftung_format.LineAlignment = StringAlignment.Near
                gdi32.DrawString(CStr(My.Forms.ContractForm.diagavartikelnummer1combo.SelectedItem), diagavlegendfont, farbebrushfg, legendenbeschriftung_rechteck, legendenbeschriftung_format)
                gdi32.DrawRectangle(Pens.Transparent, legendenbeschriftung_rechteck)
                Dim legendenrechteck As New RectangleF(320 + legendenzaehler * 200, 102, 20, 9)
                ' legendenzaehler+1 equals the series index given in the query block. For example,
                ' with boxes 1 and 3 checked, slots 0 and 1 use brushes 1 and 2, which were
                ' created for articles 1 and 3.
                gdi32.FillRectangle(diagavbalkenbrushs(CInt(legendenzaehler + 1)), legendenrechteck)
            End If
            If My.Forms.ContractForm.diagavartikelnummer2cb.Checked = True Then
                legendenzaehler += 1
                Dim legendenbeschriftung_rechteck As New Rectangle(CInt(350 + legendenzaehler * 200), 100, 150, 30)
                Dim legendenbeschriftung_format As New StringFormat()
                legendenbeschriftung_format.Alignment = StringAlignment.Near
                legendenbeschriftung_format.LineAlignment = StringAlignment.Near
                gdi32.DrawString(CStr(My.Forms.ContractForm.diagavartikelnummer2combo.SelectedItem), diagavlegendfont, farbebrushfg, legendenbeschriftung_rechteck, legendenbeschriftung_format)
                gdi32.DrawRectangle(Pens.Transparent, legendenbeschriftung_rechteck)
                Dim legendenrechteck As New RectangleF(320 + legendenzaehler * 200, 102, 20, 9)
                gdi32.FillRectangle(diagavbalkenbrushs(CInt(legendenzaehler + 1)), legendenrechteck)
            End If
            If My.Forms.ContractForm.diagavartikelnummer3cb.Checked = True Then
                legendenzaehler += 1
                Dim legendenbeschriftung_rechteck As New Rectangle(CInt(350 + legendenzaehler * 200), 100, 150, 30)
                Dim legendenbeschriftung_format As New StringFormat()
                legendenbeschriftung_format.Alignment = StringAlignment.Near
                legendenbeschriftung_format.LineAlignment = StringAlignment.Near
                gdi32.DrawString(CStr(My.Forms.ContractForm.diagavartikelnummer3combo.SelectedItem), diagavlegendfont, farbebrushfg, legendenbeschriftung_rechteck, legendenbeschriftung_format)
                gdi32.DrawRectangle(Pens.Transparent, legendenbeschriftung_rechteck)
                Dim legendenrechteck As New RectangleF(320 + legendenzaehler * 200, 102, 20, 9)
                gdi32.FillRectangle(diagavbalkenbrushs(CInt(legendenzaehler + 1)), legendenrechteck)
            End If
            If My.Forms.ContractForm.diagavartikelnummer4cb.Checked = True Then
                legendenzaehler += 1
                Dim legendenbeschriftung_rechteck As New Rectangle(CInt(350 + legendenzaehler * 200), 100, 150, 30)
                Dim legendenbeschriftung_format As New StringFormat()
                legendenbeschriftung_format.Alignment = StringAlignment.Near
                legendenbeschriftung_format.LineAlignment = StringAlignment.Near
                gdi32.DrawString(CStr(My.Forms.ContractForm.diagavartikelnummer4combo.SelectedItem), diagavlegendfont, farbebrushfg, legendenbeschriftung_rechteck, legendenbeschriftung_format)
                gdi32.DrawRectangle(Pens.Transparent, legendenbeschriftung_rechteck)
                Dim legendenrechteck As New RectangleF(320 + legendenzaehler * 200, 102, 20, 9)
                gdi32.FillRectangle(diagavbalkenbrushs(CInt(legendenzaehler + 1)), legendenrechteck)
            End If
#End Region

#End Region
        Catch ex As Exception
            ' Any failure while querying or drawing, such as a connection error, an empty combo
            ' selection or too many periods, stops the page there and is passed to
            ' FormDataLoader.ReportError.
            FormDataLoader.ReportError(ex)
        End Try

    End Sub

End Class
