''' <summary>
''' Draws a bar chart of per-period totals on a printed landscape page and hides itself while the
''' print dialog is shown. CloseForm triggers the whole print sequence: ShowPrintDialog,
''' PrintDocument1.Print, and then the DrawReportPage handler. DrawReportPage reads every setting,
''' colour and connection value from ContractForm. It opens a SQL connection and runs one scalar
''' query per year or per month of the chosen range. It scales the results against a rounded axis
''' maximum and draws the axes, gridline labels, bars, an optional average line and the total and
''' average texts. The Paint handler only fills the form with a grey gradient.
''' </summary>
Public Class PrintableChartForm
#Region " Dimensionierung "
    ''' <summary>
    ''' Row counter starting at 1 rather than 0.
    ''' </summary>
    Private _rowIndex As Integer = 1
    Private _columnIndex As Integer
    Private _lineIndex As Integer
    Private _pageIndex As Integer
    Private _pageCount As Integer

    ''' <summary>
    ''' String table of 100000 rows by 14 columns, allocated with the form.
    ''' </summary>
    Public _rows(99999, 13) As String
    Public _headerText As String

    Public _pageNumber As Integer

    Private _totalCount As Long
    Private _printedCount As Long
    Private _remainingCount As Long

    Public _fontFamily As String = StringDecoder.Decode("")
    Public _titleText As String
    Public _subtitleText As String
    Public _footerText As String
    Public _dateRangeText As String
    Public _articleNumber As String
    Public _customerName As String
    Public _yearText As String
    Public _notesText As String
    Private _lineText As String
    Private _columnText As String
    Private _valueText As String
#End Region
    ''' <summary>
    ''' Hides the form and lets pending window messages run first, so it disappears before the modal
    ''' print dialog opens. The form closes once printing has finished or the dialog has been
    ''' cancelled.
    ''' </summary>
    Public Sub CloseForm()
        Me.Visible = False
        Application.DoEvents()

        Me.ShowPrintDialog()
        Me.Close()
    End Sub
    Private Sub PrintableChartForm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        ' The gradient runs vertically from y=24 to the bottom edge. The red and blue end colours
        ' are replaced by the blend: dark grey at the top and bottom, Gainsboro at mid-height.
        Dim rect As New Rectangle(0, 0, Width - 1, Height - 1)
        Dim brush As Drawing2D.LinearGradientBrush
        brush = New Drawing2D.LinearGradientBrush(New Point(0, 24), New Point(0, Height - 1), Color.Red, Color.Blue)
        brush.WrapMode = Drawing2D.WrapMode.TileFlipX
        Dim blend As Drawing2D.ColorBlend = New Drawing2D.ColorBlend()
        blend.Colors = New Color() {Color.DarkGray, Color.Gainsboro, Color.DarkGray}
        blend.Positions = New Single() {0.0F, 0.5F, 1.0F}
        brush.InterpolationColors = blend
        e.Graphics.FillRectangle(brush, rect)
    End Sub

    ''' <summary>
    ''' Builds the whole chart inside a single page. All data is queried, totalled and scaled here,
    ''' so every printed page redoes the database work.
    ''' </summary>
    Public Sub DrawReportPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Try

            Dim g As Graphics = e.Graphics
            Dim pageSettings As Drawing.Printing.PageSettings = e.PageSettings
            Dim fontBold As New Drawing.Font("Verdana", 8, FontStyle.Bold)
            Dim fontRegular As New Drawing.Font("Verdana", 8, FontStyle.Regular)
            Dim fontRegular9 As New Drawing.Font("Verdana", 9, FontStyle.Regular)
            Dim fontSmall As New Drawing.Font("Verdana", 6, FontStyle.Regular)
            Dim fontTitle As New Drawing.Font("Verdana", 12, FontStyle.Bold)
            Dim lightGrayBrush As New SolidBrush(Color.LightGray)


            'Balken:++++++++++++++++++++++++++++++++++++++++++++++
            Dim einheit As String = StringDecoder.Decode("")
            Dim diagrammBitmap As New Bitmap(1170, 315)
            Dim hintergrundBrush As New Drawing.SolidBrush(ContractForm.diagnvhintergrundlab.BackColor)
            Dim balken1Brush As New Drawing.SolidBrush(ContractForm.diagnvbalken1lab.BackColor)
            Dim linienPen As New Drawing.Pen(ContractForm.SecondaryCaptionLabel.BackColor, 1)
            Dim durchschnittPen As New Drawing.Pen(ContractForm.SecondaryCaptionLabel.BackColor, 0.5)
            Dim balken2Brush As New Drawing.SolidBrush(ContractForm.diagnvbalken2lab.BackColor)
            Dim beschriftungFont As New Drawing.Font("Verdana", 7, FontStyle.Regular)


            'Background:
            Dim SolidBrush1 As New Drawing.SolidBrush(ContractForm.diagnvhintergrundlab.BackColor)
            Dim SolidBrush2 As New Drawing.SolidBrush(ContractForm.SecondaryCaptionLabel.BackColor)

            Dim anzahl As Integer = 0
            Dim maxwert As Decimal = 0
            Dim umsatzwert As Decimal = 0
            Dim umsatz1 As String = StringDecoder.Decode("")
            Dim schrittweite As Decimal = 0
            Dim umsatzarray(150) As Decimal
            Dim umsatzarrayzeit(150) As String
            Dim umsatzsql As String
            ' The connection uses SQL Server authentication with the server, database, user and
            ' password held by ContractForm. It is opened once and shared by every period query
            ' below.
            Dim con As New SqlClient.SqlConnection
            Dim constr As New SqlClient.SqlConnectionStringBuilder
            constr.DataSource = ContractForm.ServerName
            constr.InitialCatalog = ContractForm.DatabaseName
            constr.IntegratedSecurity = False
            constr.UserID = ContractForm.UserName
            constr.Password = ContractForm.Password
            con.ConnectionString = constr.ConnectionString
            con.Open()
            ' When the article filter is ticked, a fragment containing the selected article number
            ' is appended to every period query.
            If ContractForm.diagnvartikelfiltercb.Checked = True Then
                umsatz1 = StringDecoder.Decode("") + ContractForm.diagnvartikelnummercombo.SelectedItem + StringDecoder.Decode("%ġ")
            End If
            ' Fills the chart area, 1092 by 750 pixels from (40,40), before any lines or bars are
            ' drawn over it.
            g.FillRectangle(hintergrundBrush, 40, 40, 1092, 750)
            Dim gesamtumsatz As Decimal = 0

            ' In year mode there is one query and one bar per calendar year from the start
            ' picker's year to the end picker's year, inclusive. A range touching three years
            ' therefore yields three bars.
            If ContractForm.diagnvjahrradio.Checked = True Then
                '##########################################
                '###### Umsätze laden: Jahr Modus
                '###########################################
                For jahr As Integer = ContractForm.diagnvvonpicker.Value.Year To ContractForm.diagnvbispicker.Value.Year
                    ' Both branches build the same query text. The only difference is that the
                    ' non-count branch also sets the unit suffix used on every axis and summary
                    ' label.
                    If ContractForm.diagnvanzahlradio.Checked = True Then
                        ' The upper bound is made by parsing a decoded prefix joined to the year,
                        ' adding one day, and keeping the first 10 characters of its
                        ' culture-dependent ToString.
                        umsatzsql = StringDecoder.Decode("") + jahr.ToString() + StringDecoder.Decode("") + (CDate(StringDecoder.Decode("5ĴȪ̲аԯ") + jahr.ToString())).AddDays(1).ToString().Substring(0, 10) + StringDecoder.Decode("%ġ")
                        umsatzsql += umsatz1
                    Else
                        umsatzsql = StringDecoder.Decode("") + jahr.ToString() + StringDecoder.Decode("") + (CDate(StringDecoder.Decode("5ĴȪ̲аԯ") + jahr.ToString())).AddDays(1).ToString().Substring(0, 10) + StringDecoder.Decode("%ġ")
                        umsatzsql += umsatz1
                        einheit = StringDecoder.Decode("""↭")
                    End If
                    Dim umsatzcmd As New SqlClient.SqlCommand(umsatzsql, con)
                    ' A NULL scalar result, meaning no matching rows, counts as 0 so that the
                    ' total and the bar stay defined.
                    If IsDBNull(umsatzcmd.ExecuteScalar()) = True Then
                        umsatzwert = 0
                    Else
                        umsatzwert = umsatzcmd.ExecuteScalar()
                    End If
                    gesamtumsatz += umsatzwert
                    If umsatzwert > maxwert Then maxwert = umsatzwert
                    anzahl = anzahl + 1
                    ' The arrays are filled from index 1, with anzahl as the running count. Their
                    ' size of 151 allows at most 150 periods.
                    umsatzarray(anzahl) = umsatzwert
                    umsatzarrayzeit(anzahl) = jahr.ToString()
                Next
            Else
                '##########################################
                '###### Umsätze laden: Monat Modus
                '###########################################
                Dim ifmonat As Date = ContractForm.diagnvvonpicker.Value
                ' Each month period runs from ifmonat to one month later minus one day. The next
                ' period starts the day after that. A start on the 15th thus gives periods from
                ' the 15th to the 14th. The loop stops once a period start reaches the end
                ' picker's value.
                Do While ifmonat < ContractForm.diagnvbispicker.Value
                    Dim endd As Date = ifmonat.AddMonths(1).AddDays(-1)
                    If ContractForm.diagnvanzahlradio.Checked = True Then
                        umsatzsql = StringDecoder.Decode("") + ifmonat.ToString().Substring(0, 10) + StringDecoder.Decode("") + endd.AddDays(1).ToString().Substring(0, 10) + StringDecoder.Decode("%ġ")
                        umsatzsql += umsatz1
                    Else
                        umsatzsql = StringDecoder.Decode("") + ifmonat.ToString().Substring(0, 10) + StringDecoder.Decode("") + endd.AddDays(1).ToString().Substring(0, 10) + StringDecoder.Decode("%ġ")
                        umsatzsql += umsatz1
                        einheit = StringDecoder.Decode("""↭")
                    End If
                    Dim umsatzcmd As New SqlClient.SqlCommand(umsatzsql, con)
                    If IsDBNull(umsatzcmd.ExecuteScalar()) = True Then
                        umsatzwert = 0
                    Else
                        umsatzwert = umsatzcmd.ExecuteScalar()
                    End If
                    gesamtumsatz += umsatzwert
                    If umsatzwert > maxwert Then maxwert = umsatzwert
                    anzahl = anzahl + 1
                    umsatzarray(anzahl) = umsatzwert
                    ' The bar label is the month number, a decoded separator and the last two
                    ' digits of the year.
                    umsatzarrayzeit(anzahl) = ifmonat.Month.ToString() + StringDecoder.Decode(".") + ifmonat.Year.ToString().Substring(2, 2)
                    ifmonat = endd.AddDays(1)
                Loop
            End If
            gesamtumsatz = Math.Round(gesamtumsatz, 2)
            ' Forcing at least one period keeps the average division from dividing by zero when
            ' the range is empty.
            If anzahl = 0 Then anzahl = 1

            Dim durchschnittsumsatz As Decimal = Math.Round(gesamtumsatz / anzahl, 2)
            maxwert = Math.Round(maxwert, 0)
            ' Rounds the axis maximum up using its leading two digits. For 4730, the length is 4
            ' and the first two digits give 47+1=48. Two decoded fragments are then appended, one
            ' per remaining digit, and the result is parsed as the new maximum.
            If maxwert >= 10 Then
                Dim LengthCount As Integer = maxwert.ToString().Length
                Dim k As Integer = CInt(maxwert.ToString().Substring(0, 2)) + 1
                umsatz1 = k.ToString()
                For kk As Integer = 1 To LengthCount - 2
                    umsatz1 += StringDecoder.Decode("1")
                Next
                maxwert = CLng(umsatz1)
            End If
            ' Ten gridline steps span the axis, so each step is one tenth of the rounded maximum.
            schrittweite = maxwert / 10
            ' Divisor for every bar and average height; it becomes 1 when the maximum is 0, so an
            ' all-zero chart draws flat bars instead of failing.
            Dim balkenprozentressi As Decimal = maxwert
            If balkenprozentressi = 0 Then
                balkenprozentressi = 1
            End If
            '########################
            '###### Vertikale Linien
            '########################
            g.DrawLine(linienPen, 130, 150, 130, 720)
            g.DrawLine(linienPen, 126, 720, 1094, 720)
            '########################
            '###### Durchschnittslinie
            '########################
            If ContractForm.SecondaryAverageCheckBox.Checked = True Then
                ' Height is scaled to the 570-pixel plot. An average of 2400 against a maximum of
                ' 4800 gives 285, so the line is drawn at y=435.
                Dim durchschnittdecimal As Decimal = durchschnittsumsatz * 570 / balkenprozentressi
                g.DrawLine(durchschnittPen, 130, 720 - durchschnittdecimal, 1094, 720 - durchschnittdecimal)

            End If
            '########################
            '###### Horizontale Linien
            '########################
            For nun As Integer = 0 To 9
                g.DrawLine(linienPen, 126, 150 + (nun * 57), 130, 150 + (nun * 57))
                Dim rect As New Rectangle(40, 128 + (nun * 57), 80, 30)
                Dim stringFormat As New StringFormat()
                stringFormat.Alignment = StringAlignment.Far
                stringFormat.LineAlignment = StringAlignment.Far
                g.DrawString(maxwert.ToString() + einheit, beschriftungFont, SolidBrush2, rect, stringFormat)
                g.DrawRectangle(Pens.Transparent, rect)
                maxwert = Math.Round(maxwert - schrittweite, 0)
            Next
            ' The baseline label is drawn separately in the box ending at y=728, level with the
            ' axis at y=720.
            Dim rectnull As New Rectangle(40, 698, 80, 30)
            Dim stringFormatnull As New StringFormat()
            stringFormatnull.Alignment = StringAlignment.Far
            stringFormatnull.LineAlignment = StringAlignment.Far
            g.DrawString(StringDecoder.Decode("1") + einheit, beschriftungFont, SolidBrush2, rectnull, stringFormatnull)
            g.DrawRectangle(Pens.Transparent, rectnull)
            '########################
            '###### Balken & Beschriftung
            '########################
            If anzahl = 0 Then anzahl = 1
            ' Bar spacing comes from the count. For 12 bars, CInt(638/12)=53, and each bar starts
            ' 1+53×1.4=75.2 pixels after the previous one. Each bar is (53−1)×1.4=72.8 pixels
            ' wide, which leaves a gap of about 2.4 pixels.
            Dim abstand As Long = CInt((650 - anzahl) / anzahl)
            For nii As Integer = 1 To anzahl
                ' Bar height uses the same 570-pixel scale as the average line. The bar is drawn
                ' upward from y=719, just above the baseline.
                Dim balkendecimal As Decimal = (umsatzarray(nii) * 570) / balkenprozentressi
                Dim rectBalken As RectangleF = New RectangleF(131 + nii + ((nii - 1) * abstand * 1.4), 719 - balkendecimal, (abstand - 1) * 1.4, balkendecimal)
                ' Bars below the average get the second colour; bars at or above it get the first.
                If umsatzarray(nii) < durchschnittsumsatz Then
                    g.FillRectangle(balken2Brush, rectBalken)
                Else
                    g.FillRectangle(balken1Brush, rectBalken)
                End If

                '########################
                '###### Balken Beschriftung: Zeit
                '########################
                If anzahl < 20 Then

                    Dim rectZeit As Rectangle = New Rectangle(131 + nii + ((nii - 1) * abstand * 1.4), 730, (abstand - 1) * 1.4, 30)
                    Dim stringFormat As New StringFormat()
                    stringFormat.Alignment = StringAlignment.Center
                    stringFormat.LineAlignment = StringAlignment.Center
                    g.DrawString(umsatzarrayzeit(nii), beschriftungFont, SolidBrush2, rectZeit, stringFormat)
                    g.DrawRectangle(Pens.Transparent, rectZeit)

                    '########################
                    '###### Balken Beschriftung: Wert
                    '########################
                    If ContractForm.diagnvwertecb.Checked = True Then
                        Dim rectWert As Rectangle = New Rectangle(131 + nii + ((nii - 1) * abstand * 1.4), 700, (abstand - 1) * 1.4, 18)
                        Dim stringFormat2 As New StringFormat()
                        stringFormat2.Alignment = StringAlignment.Center
                        stringFormat2.LineAlignment = StringAlignment.Center
                        g.DrawString(Math.Round(umsatzarray(nii), 2).ToString(), beschriftungFont, SolidBrush1, rectWert, stringFormat2)
                        g.DrawRectangle(Pens.Transparent, rectWert)
                    End If
                End If
            Next

            '########################
            '###### Haupterlöse
            '########################
            Dim RectHaupterlöse As Rectangle = New Rectangle(630, 75, 420, 20)
            Dim sf As New StringFormat()
            sf.Alignment = StringAlignment.Far
            sf.LineAlignment = StringAlignment.Far
            g.DrawString(StringDecoder.Decode("") + gesamtumsatz.ToString() + einheit, beschriftungFont, SolidBrush2, RectHaupterlöse, sf)
            g.DrawRectangle(Pens.Transparent, RectHaupterlöse)

            Dim RectDurchschnitt As Rectangle = New Rectangle(630, 95, 420, 20)
            Dim sf1 As New StringFormat()
            sf1.Alignment = StringAlignment.Far
            sf1.LineAlignment = StringAlignment.Far
            g.DrawString(StringDecoder.Decode("") + durchschnittsumsatz.ToString() + einheit, beschriftungFont, SolidBrush2, RectDurchschnitt, sf1)
            g.DrawRectangle(Pens.Transparent, RectDurchschnitt)


            '########################
            '###### Untertitel
            '########################
            Dim rectUntertitel As Rectangle = New Rectangle(60, 55, 420, 30)
            Dim sfUntertitel As New StringFormat()
            sfUntertitel.Alignment = StringAlignment.Near
            sfUntertitel.LineAlignment = StringAlignment.Near
            g.DrawString(StringDecoder.Decode(""), fontTitle, SolidBrush2, rectUntertitel, sfUntertitel)
            g.DrawRectangle(Pens.Transparent, rectUntertitel)

        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try


    End Sub

    Public Sub ShowPrintDialog()
        Try
            ' Landscape is set before the dialog opens, so the printer settings shown there
            ' already use it. Printing starts only when the dialog returns OK.
            PrintDocument1.DefaultPageSettings.Landscape = True
            With PrintDialog1
                .Document = PrintDocument1
                .AllowSomePages = True
                If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    PrintDocument1.Print()
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The designer call creates PrintDocument1 and PrintDialog1, which ShowPrintDialog and
    ''' DrawReportPage need.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

    End Sub
End Class
