' A print form that fetches billing totals from a SQL database and draws them as a scaled bar
' chart on a landscape page, behind a gray gradient background on screen. PrintAndClose hides the
' form and calls PrintReport. PrintReport shows the print dialog and, on OK, calls
' PrintDocument1.Print, which raises DrawBillingChart for the page. Connection details, the date
' range, colors and the display options are all read at print time from controls and properties on
' ContractForm, so that form must already be filled in before printing starts.
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D

Public Class ChartPrintForm3

    Dim vonzeile As Integer = 1
    Dim druckenzeilenabstand As Integer
    Dim druckenzeilenspalte As Integer
    Dim druckenzeile As Integer
    Dim druckenseite As Integer
    Public _cells(99999, 13) As String
    Public _headerText As String
    Public _recordCount As Integer
    Dim montotal, tuetotal As Long
    Dim weektotal As Long
    Public _reportTitle As String = StringDecoder.Decode("")
    Public _customerName As String
    Public _customerAddress As String
    Public _vatNumber As String
    Public _invoiceNumber As String
    Public _paymentTerms As String
    Public _currencyCode As String
    Public _notes As String
    Public _footerText As String
    Dim sd1 As String
    Dim sd2 As String
    Dim sd3 As String

    ''' <summary>
    ''' Only the ColorBlend is visible: assigning InterpolationColors replaces the red and blue end
    ''' colors, giving dark gray at the top and bottom and light gray in the middle. The blend
    ''' starts at y 24 rather than 0.
    ''' </summary>
    Private Sub Diagramm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim rect As New Rectangle(0, 0, Me.Width - 1, Me.Height - 1)
        Dim lgBrush As New System.Drawing.Drawing2D.LinearGradientBrush(New Point(0, 24), New Point(0, Me.Height - 1), Color.Red, Color.Blue)
        lgBrush.WrapMode = System.Drawing.Drawing2D.WrapMode.TileFlipX
        Dim cb As New ColorBlend()
        cb.Colors = New Color() {Color.DarkGray, Color.Gainsboro, Color.DarkGray}
        cb.Positions = New Single() {0.0F, 0.5F, 1.0F}
        lgBrush.InterpolationColors = cb
        e.Graphics.FillRectangle(lgBrush, rect)
    End Sub

    ''' <summary>
    ''' The form is hidden and DoEvents is run so the hide is processed before the modal print
    ''' dialog opens. The form then closes whether the user printed or cancelled.
    ''' </summary>
    Public Sub PrintAndClose()
        Me.Visible = False
        Application.DoEvents()
        PrintReport()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Draws a single page per print job, in this order: background, axes with ten value ticks,
    ''' bars with their labels and optional values, an optional two-column legend with the total,
    ''' and finally the date heading.
    ''' </summary>
    Public Sub DrawBillingChart(ByVal sender As Object, ByVal ev As PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Created outside the Try so the Finally block can close it even when Open or a query
        ' throws.
        Dim myConnection As New SqlClient.SqlConnection()
        Try
            Dim myGraphics As Graphics = ev.Graphics
            Dim pgSettings As PageSettings = ev.PageSettings
            Dim printFont As Font = New System.Drawing.Font("times new roman", 8, FontStyle.Bold)
            Dim printFontn As Font = New System.Drawing.Font("times new roman", 8, FontStyle.Regular)
            Dim printFontklein As Font = New System.Drawing.Font("times new roman", 9, FontStyle.Regular)
            Dim printFontkleinst As Font = New System.Drawing.Font("times new roman", 6, FontStyle.Regular)
            Dim printfontueberschrift As Font = New System.Drawing.Font("times new roman", 12, FontStyle.Bold)
            Dim balken2 As SolidBrush = New System.Drawing.SolidBrush(Color.LightGray)
            Dim bm As Bitmap = New Bitmap(1170, 315)
            Dim hintergrundbrush As New SolidBrush(My.Forms.ContractForm.diagbkhintergrundlab.BackColor)
            Dim balken1brush As New SolidBrush(My.Forms.ContractForm.diagbkbalken1lab.BackColor)
            Dim schriftPen As System.Drawing.Pen = New Pen(My.Forms.ContractForm.DiagramCaptionLabel.BackColor, 1)
            Dim schriftPengitter As System.Drawing.Pen = New Pen(My.Forms.ContractForm.DiagramCaptionLabel.BackColor, 0.5)
            Dim printfontkleinwertemitzahlen As Font = New System.Drawing.Font("times new roman", 7, FontStyle.Regular)
            Dim hintergrundbrushwertemitzahlen As New SolidBrush(My.Forms.ContractForm.diagbkhintergrundlab.BackColor)
            Dim symbolclr2 As New SolidBrush(My.Forms.ContractForm.DiagramCaptionLabel.BackColor)
            Dim Zeile As Integer = 0
            Dim helphoechsterwert As Decimal = 0
            Dim tutotal As Decimal = 0
            Dim pozest As String = ""
            Dim diaabstandneu As Decimal = 0
            Dim drawarr(150) As Decimal
            Dim arrazeit(15) As String
            Dim arrunderterstrich(15) As String
            Dim builder As New SqlClient.SqlConnectionStringBuilder()
            builder.DataSource = My.Forms.ContractForm.ServerName
            builder.InitialCatalog = My.Forms.ContractForm.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = My.Forms.ContractForm.UserName
            builder.Password = My.Forms.ContractForm.Password
            myConnection.ConnectionString = builder.ConnectionString
            myConnection.Open()
            Dim castsql As String = StringDecoder.Decode("")
            Dim zmptotal As Decimal = 0
            Dim SqlCommand As New SqlClient.SqlCommand(StringDecoder.Decode(""), myConnection)
            ' The first query's scalar result is appended to the second query's text. The second
            ' query's result, knr, is used later only as an optional filter.
            SqlCommand = New SqlClient.SqlCommand(StringDecoder.Decode("") & SqlCommand.ExecuteScalar.ToString, myConnection)
            Dim knr As String = SqlCommand.ExecuteScalar
            ' The panel is filled first so that everything drawn afterwards sits on top of it.
            myGraphics.FillRectangle(hintergrundbrush, 40, 40, 1092, 750)
            castsql = CStr(StringDecoder.Decode("") + My.Forms.ContractForm.CountComboBox.SelectedItem)
            castsql += StringDecoder.Decode("")
            castsql += StringDecoder.Decode("")
            ' Both dates use the first 10 characters of their culture-dependent ToString. The
            ' upper bound is the day after the selected end date.
            castsql = castsql & StringDecoder.Decode("") & My.Forms.ContractForm.diagbkvonpicker.Value.ToString.Substring(0, 10) & StringDecoder.Decode("!ĥɅ͍цԡ")
            castsql = castsql & StringDecoder.Decode("") & My.Forms.ContractForm.diagbkbispicker.Value.Date.AddDays(1).ToString.Substring(0, 10) & StringDecoder.Decode("")
            ' The knr filter is added only in contract mode 1 with the breeding box unchecked;
            ' otherwise rows are not restricted by knr.
            If My.Forms.ContractForm.ContractMode = 1 And My.Forms.ContractForm.DiagramBreedingCheckBox.Checked = False Then
                castsql = castsql & StringDecoder.Decode("") & knr & StringDecoder.Decode("%ġ")
            End If
            castsql += StringDecoder.Decode("")
            SqlCommand = New SqlClient.SqlCommand(castsql, myConnection)
            Dim SqlReader As SqlClient.SqlDataReader = SqlCommand.ExecuteReader
            ' Each row adds one bar, using 1-based slots. Zeile ends as the bar count, zmptotal as
            ' the sum and helphoechsterwert as the largest value.
            While SqlReader.Read = True
                tutotal = CDec(SqlReader(StringDecoder.Decode("vűɮͯѤ")))
                zmptotal = Decimal.Add(zmptotal, tutotal)
                If tutotal > helphoechsterwert Then helphoechsterwert = tutotal
                Zeile = Zeile + 1
                drawarr(Zeile) = tutotal
                arrazeit(Zeile) = SqlReader(StringDecoder.Decode("")).ToString
                arrunderterstrich(Zeile) = SqlReader(StringDecoder.Decode("jŢɯͤ")).ToString & StringDecoder.Decode(".ġ") & SqlReader(StringDecoder.Decode("")).ToString
            End While
            SqlReader.Close()
            Dim faktor As Decimal
            faktor = FormDataLoader.GetSumBetweenDates(My.Forms.ContractForm.diagbkvonpicker.Value.Date, My.Forms.ContractForm.diagbkbispicker.Value.Date)
            zmptotal = Math.Round(zmptotal, 2)
            helphoechsterwert = Math.Round(helphoechsterwert, 0)
            ' Rounds the maximum up to a two-leading-digit scale. For example, 4731 has 4 digits,
            ' so its first two digits plus one give 48, and two more decoded strings are appended
            ' before parsing it as a Long. Values below 10 are kept unchanged.
            If helphoechsterwert >= 10 Then
                Dim stellenzahlxy As Integer = helphoechsterwert.ToString.Length
                Dim posinumeric1 As Integer = CInt(helphoechsterwert.ToString.Substring(0, 2)) + 1
                pozest = posinumeric1.ToString
                For i = 1 To stellenzahlxy - 2
                    pozest += StringDecoder.Decode("1")
                Next
                helphoechsterwert = CType(pozest, Long)
            End If
            ' Each of the ten tick labels is one tenth of the scale below the previous one,
            ' rounded to a whole number.
            diaabstandneu = helphoechsterwert / 10
            Dim finanzierunghoechsterwert As Decimal = helphoechsterwert
            ' A zero maximum is replaced by 1 so the bar-height division below cannot divide by
            ' zero.
            If finanzierunghoechsterwert = 0 Then
                finanzierunghoechsterwert = 1
            End If
            myGraphics.DrawLine(schriftPen, 130, 260, 130, 720)
            myGraphics.DrawLine(schriftPen, 126, 720, 1094, 720)
            Dim zmpdiaintervall As Integer = 0
            ' Ticks sit at y = 260 + i*46, so i = 0 gives 260 and i = 9 gives 674. Each label box
            ' ends 22 px below its tick and is bottom-aligned against it.
            For zmpdiaintervall = 0 To 9
                myGraphics.DrawLine(schriftPen, 126, 260 + zmpdiaintervall * 46, 130, 260 + zmpdiaintervall * 46)
                Dim jklneu As Rectangle = New Rectangle(40, 238 + zmpdiaintervall * 46, 80, 30)
                Dim drawFormatneu = New StringFormat()
                drawFormatneu.Alignment = StringAlignment.Far
                drawFormatneu.LineAlignment = StringAlignment.Far
                myGraphics.DrawString(helphoechsterwert.ToString & StringDecoder.Decode("""↭"), printfontkleinwertemitzahlen, symbolclr2, jklneu, drawFormatneu)
                myGraphics.DrawRectangle(Pens.Transparent, jklneu)
                helphoechsterwert = Math.Round(Decimal.Subtract(helphoechsterwert, diaabstandneu), 0)
            Next
            Dim rrect2x = New Rectangle(40, 698, 80, 30)
            Dim drawFormat2x = New StringFormat()
            drawFormat2x.Alignment = StringAlignment.Far
            drawFormat2x.LineAlignment = StringAlignment.Far
            myGraphics.DrawString(StringDecoder.Decode("3Ģ⊭"), printfontkleinwertemitzahlen, symbolclr2, rrect2x, drawFormat2x)
            myGraphics.DrawRectangle(Pens.Transparent, rrect2x)
            ' With no rows, one empty bar slot is drawn so the width division below does not
            ' divide by zero.
            If Zeile = 0 Then
                Zeile = 1
            End If
            ' Slot width shrinks as the bar count grows. For 12 bars, (650-12)/12 rounds to 53, so
            ' bars start 1 + 74.2 px apart and are 72.8 px wide, beginning at x 132.
            Dim balkenb As Long = CInt((650 - Zeile) / Zeile)
            Dim ff As Integer
            For ff = 1 To Zeile
                ' This equals value*456/scale. A value equal to the scale reaches from the axis at
                ' 719 up to about y 263, near the top tick at 260. For example, 24 on a scale of
                ' 48 gives 228 px.
                Dim balkenneu As Decimal = drawarr(ff) * 570 / finanzierunghoechsterwert / 5 * 4
                Dim rrect20x As New System.Drawing.RectangleF(131 + ff + (ff - 1) * balkenb * 1.4, 719 - balkenneu, (balkenb - 1) * 1.4, balkenneu)
                myGraphics.FillRectangle(balken1brush, rrect20x)
                Dim jkl As Rectangle = New Rectangle(131 + ff + (ff - 1) * balkenb * 1.4, 730, (balkenb - 1) * 1.4, 30)
                Dim drawFormat = New StringFormat()
                drawFormat.Alignment = StringAlignment.Center
                drawFormat.LineAlignment = StringAlignment.Center
                myGraphics.DrawString(arrazeit(ff), printfontkleinwertemitzahlen, symbolclr2, jkl, drawFormat)
                myGraphics.DrawRectangle(Pens.Transparent, jkl)
                If My.Forms.ContractForm.DiagramValuesCheckBox.Checked = True Then
                    Dim jklx As Rectangle = New Rectangle(131 + ff + (ff - 1) * balkenb * 1.4, 700, (balkenb - 1) * 1.4, 18)
                    Dim drawFormatx = New StringFormat()
                    drawFormatx.Alignment = StringAlignment.Center
                    drawFormatx.LineAlignment = StringAlignment.Center
                    ' The values are drawn just above the axis inside each bar, using the
                    ' background color so they stand out against the bar fill.
                    myGraphics.DrawString(Math.Round(drawarr(ff), 2).ToString, printfontkleinwertemitzahlen, hintergrundbrushwertemitzahlen, jklx, drawFormatx)
                    myGraphics.DrawRectangle(Pens.Transparent, jklx)
                End If
            Next
            If My.Forms.ContractForm.diagbklegendecb.Checked = True Then
                Dim faktordiaind1 As Long = 0
                Dim faktordiaind2 As Long = 0
                ' The legend is split into two columns. With 5 bars, zmpd is 3, so entries 1 to 3
                ' go at x 140 and entries 4 to 5 at x 588, each row 16.8 px below the last,
                ' starting at y 110.
                Dim zmpd As Integer = Math.Ceiling(Zeile / 2)
                For ff = 1 To Zeile
                    If faktordiaind2 = zmpd Then
                        faktordiaind2 = 0
                        faktordiaind1 = 1
                    End If
                    Dim jkl As Rectangle = New Rectangle(140 + faktordiaind1 * 320 * 1.4, 110 + faktordiaind2 * 12 * 1.4, 420, 20)
                    Dim drawFormat = New StringFormat()
                    drawFormat.Alignment = StringAlignment.Near
                    drawFormat.LineAlignment = StringAlignment.Near
                    castsql = ff.ToString
                    ' Single-digit entry numbers get the decoded prefix so the numbers line up.
                    If castsql.Length = 1 Then
                        castsql = StringDecoder.Decode("1") & castsql
                    End If
                    Try
                        ' When an entry ends with the same decoded separator that the read loop
                        ' inserted between its two columns, that is, when the second column was
                        ' empty, two characters are cut off. Any drawing error for one entry is
                        ' swallowed so the rest of the legend still prints.
                        If arrunderterstrich(ff).EndsWith(StringDecoder.Decode(".ġ")) Then arrunderterstrich(ff) = arrunderterstrich(ff).Substring(0, arrunderterstrich(ff).Length - 2)
                        myGraphics.DrawString(castsql & StringDecoder.Decode("#ĸȡ") & arrunderterstrich(ff), printfontkleinwertemitzahlen, symbolclr2, jkl, drawFormat)
                        myGraphics.DrawRectangle(Pens.Transparent, jkl)
                    Catch ex As Exception
                    End Try
                    faktordiaind2 = faktordiaind2 + 1
                Next
                ' The summary line goes two rows below the last legend row, at the right-column x.
                Dim jklxx As Rectangle = New Rectangle(140 + 448, 110 + (faktordiaind2 + 2) * 12 * 1.4, 420, 20)
                Dim drawFormatxx = New StringFormat()
                drawFormatxx.Alignment = StringAlignment.Near
                drawFormatxx.LineAlignment = StringAlignment.Near
                Try
                    ' The total as a rounded percentage of the GetSumBetweenDates figure; for
                    ' example, 250 against 1000 gives 25. A zero divisor makes Decimal division
                    ' throw, and the catch then shows 0.
                    diaabstandneu = Math.Round((zmptotal / faktor) * 100, 0)
                Catch ex As Exception
                    diaabstandneu = 0
                End Try
                castsql = StringDecoder.Decode("") & zmptotal.ToString & StringDecoder.Decode("₨ģȿ̡") & diaabstandneu.ToString & StringDecoder.Decode("")
                myGraphics.DrawString(castsql, printFont, symbolclr2, jklxx, drawFormatxx)
                myGraphics.DrawRectangle(Pens.Transparent, jklxx)
            End If
            Dim cr As New Rectangle(60, 55, 420, 30)
            Dim drawFormatcr = New StringFormat()
            drawFormatcr.Alignment = StringAlignment.Near
            drawFormatcr.LineAlignment = StringAlignment.Near
            ' The heading shows the start and end dates as selected, without the extra day added
            ' to the query bound.
            myGraphics.DrawString(StringDecoder.Decode("") & My.Forms.ContractForm.diagbkvonpicker.Value.ToString.Substring(0, 10) & StringDecoder.Decode("#įȡ") & My.Forms.ContractForm.diagbkbispicker.Value.ToString.Substring(0, 10), printfontueberschrift, symbolclr2, cr, drawFormatcr)
            myGraphics.DrawRectangle(Pens.Transparent, cr)
        Catch ex As Exception
            ' Any failure is passed to ReportError, and the page prints with whatever was drawn
            ' before the failure.
            FormDataLoader.ReportError(ex)
        Finally
            myConnection.Close()
        End Try
    End Sub

    Public Sub PrintReport()
        Try
            ' Set before the dialog opens, so the dialog and the print job both start in
            ' landscape.
            Me.PrintDocument1.DefaultPageSettings.Landscape = True
            With Me.PrintDialog1
                .Document = Me.PrintDocument1
                ' Method Print must be called to initiate print sequence.
                .AllowSomePages = True
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Me.PrintDocument1.Print()
                End If
            End With
        Catch expr As Exception
        End Try
    End Sub
End Class
