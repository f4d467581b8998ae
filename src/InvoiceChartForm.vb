' Draws and prints a line chart comparing up to four selected items over time, taking every
' setting from controls on ContractForm. CloseWindow hides this form, then calls ShowPrintDialog,
' which starts PrintDocument1 so that PrintChart handles each PrintPage event. PrintChart opens a
' SQL Server connection and runs one scalar query per year or per month for each checked item. It
' collects the values into a shared array, scales the Y axis from the largest value, and draws the
' axes, labels, connecting lines and a colour legend onto the printer's Graphics. The Paint
' handler only fills the form background with a grey gradient.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Public Class InvoiceChartForm

    Private activecell As Integer = 1
    Private selectrow As Integer
    Private selectcol As Integer
    Private startrow As Integer
    Private startcol As Integer
    ''' <summary>
    ''' Holds 100,000 rows by 14 columns of strings, allocated whenever the form is constructed.
    ''' </summary>
    Public _cells(99999, 13) As String
    Public _title As String
    ''' <summary>
    ''' Counts the chart series. PrintChart adds one for each checked item and uses the count as the
    ''' index into the pen, brush and value arrays, whose valid indexes run from 1 to 4. The legend
    ''' pairs colours with items correctly only when this is 0 on entry.
    ''' </summary>
    Public _seriesCount As Integer
    Private selectcount As Long
    Private activerow As Long
    Private activecol As Long
    Public _displayText As String = ""
    Public _customerName As String
    Public _invoiceNumber As String
    Public _customerAddress As String
    Public _postalCode As String
    Public _cityName As String
    Public _vatNumber As String
    Public _bankAccount As String
    Public _footerNote As String
    Private page_titleart As String
    Private page_titlex As String
    Private page_type As String


    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Hides the form and lets DoEvents process the pending hide before the modal print dialog
    ''' opens. It then prints if the user confirms, and closes the form whether or not printing
    ''' happened.
    ''' </summary>
    Public Sub CloseWindow()

        Me.Visible = False
        Application.DoEvents()
        ShowPrintDialog()
        Close()

    End Sub

    ''' <summary>
    ''' Paints the whole client area with a vertical grey gradient, from the top edge to Height - 1.
    ''' </summary>
    Private Sub InvoiceChartForm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        Dim bounds As New Rectangle(0, 0, Me.Width - 1, Me.Height - 1)

        ' The red and blue end colours are replaced by the ColorBlend assigned below, so they
        ' never show. The gradient axis starts at y = 24, so rows above it fall outside the
        ' gradient run and are drawn using the wrap mode.
        Dim linGrBrush As Drawing2D.LinearGradientBrush = New Drawing2D.LinearGradientBrush( _
        New Point(0, 24), _
        New Point(0, Me.Height - 1), _
        Color.Red, _
        Color.Blue)
        linGrBrush.WrapMode = WrapMode.TileFlipX

        ' Three stops give dark grey at the top and bottom and light grey in the middle (position
        ' 0.5).
        Dim myBlend As New System.Drawing.Drawing2D.ColorBlend()
        myBlend.Colors = New Color() {Color.DarkGray, Color.Gainsboro, Color.DarkGray}
        myBlend.Positions = New Single() {0.0F, 0.5F, 1.0F}
        linGrBrush.InterpolationColors = myBlend

        e.Graphics.FillRectangle(linGrBrush, bounds)

    End Sub


    ''' <summary>
    ''' Runs once per printed page. It queries one value per period for each checked item, tracks
    ''' the overall maximum, then draws the whole chart in fixed page coordinates. The plot area is
    ''' x 130 to 1094 and y 150 to 720. Any exception is passed to FormDataLoader.ReportError; the
    ''' connection is closed only at the end of the successful path.
    ''' </summary>
    Public Sub PrintChart(ByVal sender As System.Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Try
            Dim g As Graphics = ev.Graphics
            Dim pageSettings As System.Drawing.Printing.PageSettings = ev.PageSettings

            Dim titel_font As New Font("Courier New", 8, FontStyle.Bold)
            Dim allgemein_font As New Font("Courier New", 8, FontStyle.Regular)
            Dim allgemein_font1 As New Font("Courier New", 9, FontStyle.Regular)
            Dim expansion_font As New Font("Courier New", 6, FontStyle.Regular)
            Dim ueberschrift_font As New Font("Courier New", 12, FontStyle.Bold)

            Dim hintergrund_farbe As System.Drawing.SolidBrush = New System.Drawing.SolidBrush(Color.LightGray)

            Dim Einheit1 As String = ""

            Dim Gerätenummern_counter As Long = -1

            Dim bild As Bitmap = New Bitmap(1170, 315)

            ' Background and axis colours are taken from the BackColor of two labels on
            ' ContractForm, so the print matches the colours chosen there.
            Dim hintergrundsolidbrush As New SolidBrush(My.Forms.ContractForm.diagavahintergrundlab.BackColor)

            ' Five slots, indexed by series number 1 to 4; slot 0 is never assigned.
            Dim linienstarft(4) As System.Drawing.Pen
            Dim schriftstarft(4) As System.Drawing.Brush

            Dim stift As New Drawing.Pen(My.Forms.ContractForm.diagavaschriftlab.BackColor, 1)
            Dim stift2 As New Drawing.Pen(My.Forms.ContractForm.diagavaschriftlab.BackColor, 0.5F)

            Dim legend_font As New Drawing.Font("Courier New", 7, FontStyle.Regular)

            Dim hintergrund As System.Drawing.SolidBrush = New System.Drawing.SolidBrush(My.Forms.ContractForm.diagavahintergrundlab.BackColor)
            Dim schriftfarbeachse As System.Drawing.SolidBrush = New System.Drawing.SolidBrush(My.Forms.ContractForm.diagavaschriftlab.BackColor)

            Dim actualrow As Integer = 0

            Dim Grösstewert As Decimal = 0
            Dim Cellwert_Decimal As Decimal = 0
            Dim Positionen_anzahl As String = ""
            Dim Wert_step As Decimal = 0

            ' Point values, indexed as (series 1 to 4, point 1 to 150). Row 0 and column 0 are
            ' left unused because actualrow is incremented before each store.
            Dim Werte(4, 150) As Decimal

            ' X-axis labels for each point. All series share this array, and each series rewrites
            ' it with the same labels because every series walks the same date range.
            Dim Bezeichnung(150) As String

            Dim Max_Wert As Decimal
            Dim Einheit_betrag As Long
            Dim Ziffern_max As Integer
            Dim anzahl As Integer

            Dim s, z, i, t As Integer

            Dim eingabedatum As Date
            Dim eingabedatumbis As Date

            Dim Uebergabe_string As String

            Dim Komplett_rechteck As Rectangle
            Dim Gerätenummern_rechteck As Rectangle

            Dim printankerrechteck As RectangleF

            Dim formatg As StringFormat

            Dim cmd2 As System.Data.SqlClient.SqlCommand
            Dim conn As System.Data.SqlClient.SqlConnection = New System.Data.SqlClient.SqlConnection()
            Dim connstring As System.Data.SqlClient.SqlConnectionStringBuilder = New System.Data.SqlClient.SqlConnectionStringBuilder

            ' The connection uses SQL Server authentication with the server, database, user and
            ' password held on ContractForm.
            connstring.DataSource = My.Forms.ContractForm.ServerName
            connstring.InitialCatalog = My.Forms.ContractForm.DatabaseName
            connstring.IntegratedSecurity = False
            connstring.UserID = My.Forms.ContractForm.UserName
            connstring.Password = My.Forms.ContractForm.Password
            conn.ConnectionString = connstring.ConnectionString
            conn.Open()

            'Hintergrund Farbfläche
            g.FillRectangle(hintergrundsolidbrush, 40, 40, 1092, 750)

            Dim uebertrag As Decimal = 0

            ' Series block for item 1. Each of the four blocks runs only when its checkbox is
            ' ticked, so series numbers are assigned in checkbox order, skipping unticked items.
            If My.Forms.ContractForm.diagavaartikelnummer1cb.Checked = True Then

                ' Series pen is 2 px wide; pen and brush take their colour from the matching label
                ' on ContractForm.
                _seriesCount = _seriesCount + 1

                linienstarft(_seriesCount) = New Pen(My.Forms.ContractForm.diagavaartikelnummer1label.BackColor, 2)
                schriftstarft(_seriesCount) = New System.Drawing.SolidBrush(My.Forms.ContractForm.diagavaartikelnummer1label.BackColor)

                ' actualrow restarts at 0 for every series. After the last block it therefore
                ' holds the point count of the last ticked series, which the drawing code uses for
                ' all series.
                actualrow = 0

                ' Year mode yields one point per calendar year from the start picker's year to the
                ' end picker's year, both included. For example, 2021 to 2023 gives 3 points
                ' labelled with the year.
                If My.Forms.ContractForm.diagavajahrradio.Checked = True Then

                    'Jahressumme EK

                    For t = My.Forms.ContractForm.diagavavonpicker.Value.Year To My.Forms.ContractForm.diagavabispicker.Value.Year

                        ' The query text combines the year with the first ten characters of a date
                        ' derived from that year, then with the selected item's text.
                        Uebergabe_string = "" & t.ToString & "" & CDate("" & t.ToString).AddDays(1).ToString.Substring(0, 10) & ""

                        Uebergabe_string = Uebergabe_string & "" & My.Forms.ContractForm.diagavaartikelnummer1combo.SelectedItem.ToString & ""

                        cmd2 = New System.Data.SqlClient.SqlCommand(Uebergabe_string, conn)

                        ' A DBNull result counts as 0. Otherwise the command runs a second time
                        ' and that result is converted with CDec.
                        If IsDBNull(cmd2.ExecuteScalar) = True Then
                            Cellwert_Decimal = 0
                        Else
                            Cellwert_Decimal = CDec(cmd2.ExecuteScalar)
                        End If

                        ' Grösstewert becomes the maximum over all series and periods, and later
                        ' sets the Y-axis scale.
                        If Cellwert_Decimal > Grösstewert Then
                            Grösstewert = Cellwert_Decimal
                        End If

                        actualrow = actualrow + 1

                        Werte(_seriesCount, actualrow) = Cellwert_Decimal

                        Bezeichnung(actualrow) = t.ToString

                    Next

                Else

                    'Monate

                    eingabedatum = My.Forms.ContractForm.diagavavonpicker.Value

                    ' Month mode steps in one-month periods from the start date while the period
                    ' start is still before the end picker value. For example, 15 Jan to 10 Mar
                    ' gives periods starting 15 Jan and 15 Feb, which is 2 points.
                    Do While eingabedatum < My.Forms.ContractForm.diagavabispicker.Value

                        ' Period end is one month on, minus a day: 15 Jan gives 14 Feb. Starting
                        ' on 31 Jan in a non-leap year, AddMonths yields 28 Feb and the end is 27
                        ' Feb, so later periods start on the 28th.
                        eingabedatumbis = eingabedatum.AddMonths(1).AddDays(-1)

                        ' The query passes the period start and the day after the period end (the
                        ' next period's start), each cut to the first ten characters of the
                        ' culture-formatted date.
                        Uebergabe_string = "" & eingabedatum.ToString.Substring(0, 10) & "" & eingabedatumbis.AddDays(1).ToString.Substring(0, 10) & ""

                        Uebergabe_string = Uebergabe_string & "" & My.Forms.ContractForm.diagavaartikelnummer1combo.SelectedItem.ToString & ""

                        cmd2 = New System.Data.SqlClient.SqlCommand(Uebergabe_string, conn)

                        If IsDBNull(cmd2.ExecuteScalar) = True Then
                            Cellwert_Decimal = 0
                        Else
                            Cellwert_Decimal = CDec(cmd2.ExecuteScalar)
                        End If

                        If Cellwert_Decimal > Grösstewert Then
                            Grösstewert = Cellwert_Decimal
                        End If

                        actualrow = actualrow + 1

                        Werte(_seriesCount, actualrow) = Cellwert_Decimal

                        ' Label is month and two-digit year, without padding: March 2023 becomes
                        ' "3.23". Year.ToString.Substring(2, 2) assumes a four-digit year.
                        Bezeichnung(actualrow) = eingabedatum.Month.ToString & "." & eingabedatum.Year.ToString.Substring(2, 2)

                        ' The next period starts the day after this period's end, so periods never
                        ' overlap or leave gaps.
                        eingabedatum = eingabedatumbis.AddDays(1)

                    Loop

                End If

            End If

            '################################2
            If My.Forms.ContractForm.diagavaartikelnummer2cb.Checked = True Then

                ' Same as the item 1 block, using item 2's checkbox, label colour and combo
                ' selection.
                _seriesCount = _seriesCount + 1

                linienstarft(_seriesCount) = New Pen(My.Forms.ContractForm.diagavaartikelnummer2label.BackColor, 2)
                schriftstarft(_seriesCount) = New System.Drawing.SolidBrush(My.Forms.ContractForm.diagavaartikelnummer2label.BackColor)

                actualrow = 0

                If My.Forms.ContractForm.diagavajahrradio.Checked = True Then

                    'Jahressumme EK

                    For t = My.Forms.ContractForm.diagavavonpicker.Value.Year To My.Forms.ContractForm.diagavabispicker.Value.Year

                        Uebergabe_string = "" & t.ToString & "" & CDate("" & t.ToString).AddDays(1).ToString.Substring(0, 10) & ""

                        Uebergabe_string = Uebergabe_string & "" & My.Forms.ContractForm.diagavaartikelnummer2combo.SelectedItem.ToString & ""

                        cmd2 = New System.Data.SqlClient.SqlCommand(Uebergabe_string, conn)

                        If IsDBNull(cmd2.ExecuteScalar) = True Then
                            Cellwert_Decimal = 0
                        Else
                            Cellwert_Decimal = CDec(cmd2.ExecuteScalar)
                        End If

                        If Cellwert_Decimal > Grösstewert Then
                            Grösstewert = Cellwert_Decimal
                        End If

                        actualrow = actualrow + 1

                        Werte(_seriesCount, actualrow) = Cellwert_Decimal

                        Bezeichnung(actualrow) = t.ToString

                    Next

                Else

                    'Monate

                    eingabedatum = My.Forms.ContractForm.diagavavonpicker.Value

                    Do While eingabedatum < My.Forms.ContractForm.diagavabispicker.Value

                        eingabedatumbis = eingabedatum.AddMonths(1).AddDays(-1)

                        Uebergabe_string = "" & eingabedatum.ToString.Substring(0, 10) & "" & eingabedatumbis.AddDays(1).ToString.Substring(0, 10) & ""

                        Uebergabe_string = Uebergabe_string & "" & My.Forms.ContractForm.diagavaartikelnummer2combo.SelectedItem.ToString & ""

                        cmd2 = New System.Data.SqlClient.SqlCommand(Uebergabe_string, conn)

                        If IsDBNull(cmd2.ExecuteScalar) = True Then
                            Cellwert_Decimal = 0
                        Else
                            Cellwert_Decimal = CDec(cmd2.ExecuteScalar)
                        End If

                        If Cellwert_Decimal > Grösstewert Then
                            Grösstewert = Cellwert_Decimal
                        End If

                        actualrow = actualrow + 1

                        Werte(_seriesCount, actualrow) = Cellwert_Decimal

                        Bezeichnung(actualrow) = eingabedatum.Month.ToString & "." & eingabedatum.Year.ToString.Substring(2, 2)

                        eingabedatum = eingabedatumbis.AddDays(1)

                    Loop

                End If

            End If

            '################################3
            If My.Forms.ContractForm.diagavaartikelnummer3cb.Checked = True Then

                ' Same as the item 1 block, using item 3's controls.
                _seriesCount = _seriesCount + 1

                linienstarft(_seriesCount) = New Pen(My.Forms.ContractForm.diagavaartikelnummer3label.BackColor, 2)
                schriftstarft(_seriesCount) = New System.Drawing.SolidBrush(My.Forms.ContractForm.diagavaartikelnummer3label.BackColor)

                actualrow = 0

                If My.Forms.ContractForm.diagavajahrradio.Checked = True Then

                    'Jahressumme EK

                    For t = My.Forms.ContractForm.diagavavonpicker.Value.Year To My.Forms.ContractForm.diagavabispicker.Value.Year

                        Uebergabe_string = "" & t.ToString & "" & CDate("" & t.ToString).AddDays(1).ToString.Substring(0, 10) & ""

                        Uebergabe_string = Uebergabe_string & "" & My.Forms.ContractForm.diagavaartikelnummer3combo.SelectedItem.ToString & ""

                        cmd2 = New System.Data.SqlClient.SqlCommand(Uebergabe_string, conn)

                        If IsDBNull(cmd2.ExecuteScalar) = True Then
                            Cellwert_Decimal = 0
                        Else
                            Cellwert_Decimal = CDec(cmd2.ExecuteScalar)
                        End If

                        If Cellwert_Decimal > Grösstewert Then
                            Grösstewert = Cellwert_Decimal
                        End If

                        actualrow = actualrow + 1

                        Werte(_seriesCount, actualrow) = Cellwert_Decimal

                        Bezeichnung(actualrow) = t.ToString

                    Next

                Else

                    'Monate

                    eingabedatum = My.Forms.ContractForm.diagavavonpicker.Value

                    Do While eingabedatum < My.Forms.ContractForm.diagavabispicker.Value

                        eingabedatumbis = eingabedatum.AddMonths(1).AddDays(-1)

                        Uebergabe_string = "" & eingabedatum.ToString.Substring(0, 10) & "" & eingabedatumbis.AddDays(1).ToString.Substring(0, 10) & ""

                        Uebergabe_string = Uebergabe_string & "" & My.Forms.ContractForm.diagavaartikelnummer3combo.SelectedItem.ToString & ""

                        cmd2 = New System.Data.SqlClient.SqlCommand(Uebergabe_string, conn)

                        If IsDBNull(cmd2.ExecuteScalar) = True Then
                            Cellwert_Decimal = 0
                        Else
                            Cellwert_Decimal = CDec(cmd2.ExecuteScalar)
                        End If

                        If Cellwert_Decimal > Grösstewert Then
                            Grösstewert = Cellwert_Decimal
                        End If

                        actualrow = actualrow + 1

                        Werte(_seriesCount, actualrow) = Cellwert_Decimal

                        Bezeichnung(actualrow) = eingabedatum.Month.ToString & "." & eingabedatum.Year.ToString.Substring(2, 2)

                        eingabedatum = eingabedatumbis.AddDays(1)

                    Loop

                End If

            End If

            '################################4
            If My.Forms.ContractForm.diagavaartikelnummer4cb.Checked = True Then

                ' Same as the item 1 block, using item 4's controls.
                _seriesCount = _seriesCount + 1

                linienstarft(_seriesCount) = New Pen(My.Forms.ContractForm.diagavaartikelnummer4label.BackColor, 2)
                schriftstarft(_seriesCount) = New System.Drawing.SolidBrush(My.Forms.ContractForm.diagavaartikelnummer4label.BackColor)

                actualrow = 0

                If My.Forms.ContractForm.diagavajahrradio.Checked = True Then

                    'Jahressumme EK

                    For t = My.Forms.ContractForm.diagavavonpicker.Value.Year To My.Forms.ContractForm.diagavabispicker.Value.Year

                        Uebergabe_string = "" & t.ToString & "" & CDate("" & t.ToString).AddDays(1).ToString.Substring(0, 10) & ""

                        Uebergabe_string = Uebergabe_string & "" & My.Forms.ContractForm.diagavaartikelnummer4combo.SelectedItem.ToString & ""

                        cmd2 = New System.Data.SqlClient.SqlCommand(Uebergabe_string, conn)

                        If IsDBNull(cmd2.ExecuteScalar) = True Then
                            Cellwert_Decimal = 0
                        Else
                            Cellwert_Decimal = CDec(cmd2.ExecuteScalar)
                        End If

                        If Cellwert_Decimal > Grösstewert Then
                            Grösstewert = Cellwert_Decimal
                        End If

                        actualrow = actualrow + 1

                        Werte(_seriesCount, actualrow) = Cellwert_Decimal

                        Bezeichnung(actualrow) = t.ToString

                    Next

                Else

                    'Monate

                    eingabedatum = My.Forms.ContractForm.diagavavonpicker.Value

                    Do While eingabedatum < My.Forms.ContractForm.diagavabispicker.Value

                        eingabedatumbis = eingabedatum.AddMonths(1).AddDays(-1)

                        Uebergabe_string = "" & eingabedatum.ToString.Substring(0, 10) & "" & eingabedatumbis.AddDays(1).ToString.Substring(0, 10) & ""

                        Uebergabe_string = Uebergabe_string & "" & My.Forms.ContractForm.diagavaartikelnummer4combo.SelectedItem.ToString & ""

                        cmd2 = New System.Data.SqlClient.SqlCommand(Uebergabe_string, conn)

                        If IsDBNull(cmd2.ExecuteScalar) = True Then
                            Cellwert_Decimal = 0
                        Else
                            Cellwert_Decimal = CDec(cmd2.ExecuteScalar)
                        End If

                        If Cellwert_Decimal > Grösstewert Then
                            Grösstewert = Cellwert_Decimal
                        End If

                        actualrow = actualrow + 1

                        Werte(_seriesCount, actualrow) = Cellwert_Decimal

                        Bezeichnung(actualrow) = eingabedatum.Month.ToString & "." & eingabedatum.Year.ToString.Substring(2, 2)

                        eingabedatum = eingabedatumbis.AddDays(1)

                    Loop

                End If

            End If


            ' Keeps actualrow at least 1 when no series ran, so the width division below never
            ' divides by zero.
            If actualrow = 0 Then

                actualrow = 1

            End If

            ' Rounds the maximum to a whole number, then raises it to a value whose first two
            ' digits form a round top for the axis.
            Grösstewert = Math.Round(Grösstewert, 0)

            If Grösstewert >= 10 Then

                anzahl = Grösstewert.ToString.Length
                Positionen_anzahl = Grösstewert.ToString.Substring(0, 1)

                ' Takes the first digit, then the second digit plus one, then a "1" for each
                ' remaining digit. For example, 4723 becomes "4" & "8" & "11" = 4811. A second
                ' digit of 9 adds a digit: 195 becomes "1" & "10" & "1" = 1101.
                Ziffern_max = CInt(Grösstewert.ToString.Substring(1, 1)) + 1

                Positionen_anzahl = Positionen_anzahl & Ziffern_max.ToString

                For i = 1 To anzahl - 2

                    Positionen_anzahl = Positionen_anzahl & "1"

                Next

                Grösstewert = CLng(Positionen_anzahl)

            End If

            ' Ten evenly spaced labels step down from the top. For 4811 the step is 481.1, giving
            ' 4811, 4330, 3849 and so on, each rounded after subtracting.
            Wert_step = Grösstewert / 10

            Max_Wert = Grösstewert

            ' Max_Wert is the divisor for point heights; 1 replaces 0 when all values are 0 or
            ' there is no data.
            If Max_Wert = 0 Then Max_Wert = 1

            'X Achse
            g.DrawLine(stift, 130, 150, 130, 720)
            ' The X axis runs along y = 720. The Y axis spans 150 to 720, which is 570 px, the
            ' same height used to scale point values below.
            g.DrawLine(stift, 126, 720, 1094, 720)

            ' Tick i sits at y = 150 + 57 * i, so ten ticks cover 150 to 663. Each label box ends
            ' 8 px below its tick and is bottom/right aligned, so the text sits beside the tick.
            For i = 0 To 9

                ' Y Achse
                g.DrawLine(stift, 126, 150 + (i * 57), 130, 150 + (i * 57))

                Komplett_rechteck = New Rectangle(40, 128 + (i * 57), 80, 30)

                'Rectangle zur Beschriftung auswählen
                formatg = New StringFormat
                formatg.Alignment = StringAlignment.Far
                formatg.LineAlignment = StringAlignment.Far

                g.DrawString(Grösstewert.ToString & Einheit1, legend_font, schriftfarbeachse, Komplett_rechteck, formatg)

                g.DrawRectangle(System.Drawing.Pens.Transparent, Komplett_rechteck)

                'nächste Bezeichnungszeile
                Grösstewert = Math.Round(Grösstewert - Wert_step, 0)

            Next

            ' The bottom label at the X axis is fixed to the text "1" rather than taken from the
            ' stepped values; its box ends at 728, which is 720 + 8, like the ticks above.
            Komplett_rechteck = New Rectangle(40, 698, 80, 30)

            'Rectangle zur Beschriftung auswählen
            formatg = New StringFormat
            formatg.Alignment = StringAlignment.Far
            formatg.LineAlignment = StringAlignment.Far

            g.DrawString("1" & Einheit1, legend_font, schriftfarbeachse, Komplett_rechteck, formatg)

            g.DrawRectangle(System.Drawing.Pens.Transparent, Komplett_rechteck)

            If actualrow = 0 Then actualrow = 1

            ' Horizontal spacing per point, before the 1.4 stretch. For 12 points, (650 - 12) / 12
            ' = 53.17 gives 53, so points are about 74 px apart.
            Einheit_betrag = CInt((650 - actualrow) / actualrow)

            ' Every series uses actualrow as its point count and the same X positions. The inner
            ' loop also redraws the X labels once per series at identical positions.
            For z = 1 To _seriesCount

                For s = 1 To actualrow

                    ' Joins point s to point s + 1. The y value is 719 - value * 570 / Max_Wert,
                    ' so a value equal to Max_Wert maps to y = 149 and 0 maps to y = 719. With
                    ' spacing 53, the offset CInt(26.5) = 26 gives 36.4, so point 1's x is
                    ' CInt(168.4) = 168. The segment end for s = 1 is CInt(243.6) = 244, which
                    ' matches the start of segment 2, because 132 + s balances 131 + (s + 1).
                    If s < actualrow Then

                        'Linien zeichnen
                        g.DrawLine(linienstarft(z), CInt(131 + s + ((s - 1) * Einheit_betrag * 1.4) + CInt(Einheit_betrag / 2) * 1.4), CType(719 - ((Werte(z, s) * 570) / Max_Wert), Integer), CInt(132 + s + (s * Einheit_betrag * 1.4) + CInt(Einheit_betrag / 2) * 1.4), CType(719 - ((Werte(z, s + 1) * 570) / Max_Wert), Integer))

                    End If

                    ' X labels are drawn only for fewer than 20 points, so long ranges stay
                    ' readable. Each box starts at the point's slot and is (spacing - 1) * 1.4
                    ' wide, with the label text centred in it.
                    If actualrow < 20 Then

                        Komplett_rechteck = New Rectangle(CInt((131) + s + ((s - 1) * Einheit_betrag * 1.4)), 730, CInt((Einheit_betrag - 1) * 1.4), 30)

                        formatg = New System.Drawing.StringFormat
                        formatg.Alignment = StringAlignment.Center
                        formatg.LineAlignment = StringAlignment.Center

                        g.DrawString(Bezeichnung(s), legend_font, schriftfarbeachse, Komplett_rechteck, formatg)

                        g.DrawRectangle(System.Drawing.Pens.Transparent, Komplett_rechteck)

                    End If

                Next

            Next

            'Text Überschrift

            Komplett_rechteck = New Rectangle(60, 55, 420, 30)

            'Rectangle zur Beschriftung auswählen
            formatg = New StringFormat
            formatg.Alignment = StringAlignment.Near
            formatg.LineAlignment = StringAlignment.Near

            g.DrawString("", ueberschrift_font, schriftfarbeachse, Komplett_rechteck, formatg)

            g.DrawRectangle(System.Drawing.Pens.Transparent, Komplett_rechteck)

            'Legende
            'Zeichnet die Legend drauf


            If My.Forms.ContractForm.diagavaartikelnummer1cb.Checked = True Then

                ' The legend counter starts at -1, so the first ticked item gets slot 0: text at x
                ' 350 and colour swatch at x 320. Each further ticked item moves 200 px to the
                ' right.
                Gerätenummern_counter = Gerätenummern_counter + 1

                Gerätenummern_rechteck = New Rectangle(CInt(350 + Gerätenummern_counter * 200), 100, 150, 30)
                formatg = New StringFormat
                formatg.Alignment = StringAlignment.Near
                formatg.LineAlignment = StringAlignment.Near

                g.DrawString(CStr(My.Forms.ContractForm.diagavaartikelnummer1combo.SelectedItem), legend_font, schriftfarbeachse, Gerätenummern_rechteck, formatg)

                g.DrawRectangle(System.Drawing.Pens.Transparent, Gerätenummern_rechteck)

                printankerrechteck = New RectangleF(320 + Gerätenummern_counter * 200, 102, 20, 9)

                ' The brush index, counter + 1, repeats the series numbering assigned above
                ' because both walk the checkboxes in the same order. For example, with items 2
                ' and 4 ticked, brushes 1 and 2 hold those items' colours.
                g.FillRectangle(schriftstarft(CInt(Gerätenummern_counter + 1)), printankerrechteck)

            End If

            If My.Forms.ContractForm.diagavaartikelnummer2cb.Checked = True Then

                Gerätenummern_counter = Gerätenummern_counter + 1

                Gerätenummern_rechteck = New Rectangle(CInt(350 + Gerätenummern_counter * 200), 100, 150, 30)
                formatg = New StringFormat
                formatg.Alignment = StringAlignment.Near
                formatg.LineAlignment = StringAlignment.Near

                g.DrawString(CStr(My.Forms.ContractForm.diagavaartikelnummer2combo.SelectedItem), legend_font, schriftfarbeachse, Gerätenummern_rechteck, formatg)

                g.DrawRectangle(System.Drawing.Pens.Transparent, Gerätenummern_rechteck)

                printankerrechteck = New RectangleF(320 + Gerätenummern_counter * 200, 102, 20, 9)

                g.FillRectangle(schriftstarft(CInt(Gerätenummern_counter + 1)), printankerrechteck)

            End If

            If My.Forms.ContractForm.diagavaartikelnummer3cb.Checked = True Then

                Gerätenummern_counter = Gerätenummern_counter + 1

                Gerätenummern_rechteck = New Rectangle(CInt(350 + Gerätenummern_counter * 200), 100, 150, 30)
                formatg = New StringFormat
                formatg.Alignment = StringAlignment.Near
                formatg.LineAlignment = StringAlignment.Near

                g.DrawString(CStr(My.Forms.ContractForm.diagavaartikelnummer3combo.SelectedItem), legend_font, schriftfarbeachse, Gerätenummern_rechteck, formatg)

                g.DrawRectangle(System.Drawing.Pens.Transparent, Gerätenummern_rechteck)

                printankerrechteck = New RectangleF(320 + Gerätenummern_counter * 200, 102, 20, 9)

                g.FillRectangle(schriftstarft(CInt(Gerätenummern_counter + 1)), printankerrechteck)

            End If

            If My.Forms.ContractForm.diagavaartikelnummer4cb.Checked = True Then

                Gerätenummern_counter = Gerätenummern_counter + 1

                Gerätenummern_rechteck = New Rectangle(CInt(350 + Gerätenummern_counter * 200), 100, 150, 30)
                formatg = New StringFormat
                formatg.Alignment = StringAlignment.Near
                formatg.LineAlignment = StringAlignment.Near

                g.DrawString(CStr(My.Forms.ContractForm.diagavaartikelnummer4combo.SelectedItem), legend_font, schriftfarbeachse, Gerätenummern_rechteck, formatg)

                g.DrawRectangle(System.Drawing.Pens.Transparent, Gerätenummern_rechteck)

                printankerrechteck = New RectangleF(320 + Gerätenummern_counter * 200, 102, 20, 9)

                g.FillRectangle(schriftstarft(CInt(Gerätenummern_counter + 1)), printankerrechteck)

            End If

            ' Reached only when nothing above threw; an exception skips this line and goes to the
            ' Catch block.
            conn.Close()

        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sets landscape as the default, attaches PrintDocument1 to the dialog, and prints only when
    ''' the user confirms. Printing raises PrintPage, which runs PrintChart. Any exception from the
    ''' dialog or from printing is caught here and not reported.
    ''' </summary>
    Public Sub ShowPrintDialog()

        Try

            PrintDocument1.DefaultPageSettings.Landscape = True

            With PrintDialog1
                .Document = PrintDocument1
                ' Lets the dialog offer a page-range choice. PrintChart does not read the range,
                ' and it draws one page per call.
                .AllowSomePages = True

                If .ShowDialog() = DialogResult.OK Then
                    'Wenn OK geklickt wurde dann drucken...
                    PrintDocument1.Print()
                End If
                'Aufräumen..
            End With

        Catch thrLEx As Exception
            '//Fehleingaben oder Laufzeitfehler
        End Try

    End Sub

End Class
