' Prints a one-page landscape bar chart of sums per year or per month, using the date range,
' checkboxes and colors set on ContractForm. CloseForm hides the form, runs PrintWithDialog and
' then closes the form. PrintWithDialog shows the print dialog and, on OK, calls
' PrintDocument1.Print, which raises PrintPage and so runs DrawPage. DrawPage collects one sum per
' period from FormDataLoader.GetSumBetweenDates, rounds up an axis maximum, and draws the axes,
' tick labels, bars, an optional average line and the totals. The Paint handler only fills the
' form's own background with a gray gradient.
Partial Class PrintForm

    Dim _pageNumber As Integer = 1
    Dim _lineNumber As Integer
    Dim _columnIndex As Integer
    Dim _rowIndex As Integer
    Dim _itemCount As Integer
    ''' <summary>
    ''' VB array bounds are inclusive, so this table holds 100000 rows by 14 columns.
    ''' </summary>
    Public _tableData(99999, 13) As String
    Public _title As String
    Public _rowCount As Integer
    Dim _amount1 As Long
    Dim _amount2 As Long
    Dim _amount3 As Long
    Public _sourceName As String = StringDecoder.Decode("")
    Public _customerName, _customerAddress, _customerCity, _customerPhone, _customerEmail, _invoiceNumber, _invoiceDate, _invoiceNote As String
    Dim _headerText As String
    Dim _footerText As String
    Dim _statusText As String

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

    End Sub

    Public Sub CloseForm()
        Me.Visible = False
        ' Lets the hide take effect on screen before the modal print dialog opens.
        Application.DoEvents()

        PrintWithDialog()


        ' Runs once PrintWithDialog returns, whether the user printed, cancelled or printing
        ' threw, because that method catches every exception.
        Me.Close()
    End Sub

    Private Sub PrintForm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' One pixel smaller than the form so the fill stays inside the client edge.
        Dim rct As New Rectangle(0, 0, Me.Width - 1, Me.Height - 1)

        ' The gradient runs vertically from y 24 to the bottom; the color blend below replaces the
        ' red and blue ends, giving dark gray at both edges and Gainsboro in the middle.
        Dim x As New Drawing2D.LinearGradientBrush(New Point(0, 24), New Point(0, Me.Height - 1), Color.Red, Color.Blue)
        x.WrapMode = Drawing2D.WrapMode.TileFlipX
        Dim cb As New Drawing2D.ColorBlend
        cb.Colors = New Color() {Color.DarkGray, Color.Gainsboro, Color.DarkGray}
        cb.Positions = New Single() {0.0F, 0.5F, 1.0F}

        x.InterpolationColors = cb
        e.Graphics.FillRectangle(x, rct)
    End Sub


    ''' <summary>
    ''' PrintPage handler; HasMorePages is never set, so each print job produces one page. The plot
    ''' spans y 150 to the baseline at y 720, which makes 570 px full scale, and starts at the y
    ''' axis at x 130.
    ''' </summary>
    Public Sub DrawPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Dim graph As Graphics = e.Graphics
        Dim psDef As System.Drawing.Printing.PageSettings = e.PageSettings
        Dim f8f As New Font("Arial", 8, FontStyle.Bold)
        Dim f8fr As New Font("Arial", 8, FontStyle.Regular)
        Dim f9fr As New Font("Arial", 9, FontStyle.Regular)
        Dim f6fr As New Font("Arial", 6, FontStyle.Regular)
        Dim f12fb As New Font("Arial", 12, FontStyle.Bold Or FontStyle.Underline)
        Dim nn As Integer = 0
        Dim ugw As Decimal
        Dim uum As Decimal
        Dim grenzwert As Decimal
        Dim balkenhoehe As Decimal
        Dim ausschnitt, null As Decimal
        Dim grapure As New SolidBrush(Color.LightGray)
        Dim bmp As Bitmap = New Bitmap(1170, 315)

        Dim pwhin As New SolidBrush(My.Forms.ContractForm.diagsrhintergrundlab.BackColor)
        Dim pwhin1 As New SolidBrush(My.Forms.ContractForm.diagsrbalken1lab.BackColor)
        Dim pwhin3a As New Pen(My.Forms.ContractForm.DiagramFontLabel.BackColor, 1)
        Dim pwhin3b As New Pen(My.Forms.ContractForm.DiagramFontLabel.BackColor, 0.5)

        Dim pwhin2 As New SolidBrush(My.Forms.ContractForm.diagsrbalken2lab.BackColor)
        Dim f7fr As New Font("Arial", 7, FontStyle.Regular)
        Dim pwhin3 As New SolidBrush(My.Forms.ContractForm.diagsrhintergrundlab.BackColor)
        Dim pwhin4 As New SolidBrush(My.Forms.ContractForm.DiagramFontLabel.BackColor)

        Dim bakar(150) As Decimal
        Dim bakst(150) As String
        Dim dat, dat1 As Date
        Dim u As Decimal = 0
        Dim bt As Integer
        Dim drawRect As Rectangle
        Dim drawRectF As RectangleF
        Dim ausdr As String = StringDecoder.Decode("")
        Dim monat, zz, anr, bnr As Integer
        Dim monatsende As Date
        Dim nnku As Integer
        Dim format1 As System.Drawing.StringFormat
        Dim balkenbreite As Long
        Dim dm As Date

        graph.FillRectangle(pwhin, 40, 40, 1092, 750)

        '+++ Monatsbalken drucken
        dat = My.Forms.ContractForm.diagsrvonpicker.Value

        ' Year mode gives one bar per calendar year from anr to bnr inclusive; each year's range
        ' is built from two decoded prefixes joined with the year and parsed with CDate.
        If My.Forms.ContractForm.DiagramYearRadio.Checked = True Then
            anr = dat.Year
            bnr = My.Forms.ContractForm.diagsrbispicker.Value.Year
            For nn = anr To bnr
                ugw = FormDataLoader.GetSumBetweenDates(CDate(StringDecoder.Decode("6ĴȪ̳гԯ") + nn.ToString), CDate(StringDecoder.Decode("5ĴȪ̲аԯ") + nn.ToString))
                u = u + ugw
                If ugw > ausschnitt Then
                    ausschnitt = ugw

                End If
                ' nnku counts the bars, and the arrays are filled from index 1, so index 0 is
                ' never used.
                nnku += 1
                bakar(nnku) = ugw
                bakst(nnku) = nn.ToString
            Next
        Else
            ' Month mode steps from the start date one month at a time, for example 15 Jan to 14
            ' Feb and then 15 Feb onward; a period that starts before the end date is summed in
            ' full even if it runs past it.
            dm = My.Forms.ContractForm.diagsrvonpicker.Value
            While dm < My.Forms.ContractForm.diagsrbispicker.Value
                dat1 = dm.AddMonths(1)
                monatsende = dat1.AddDays(-1)
                ugw = FormDataLoader.GetSumBetweenDates(dm, monatsende)
                u = u + ugw
                If ugw > ausschnitt Then
                    ausschnitt = ugw

                End If
                nnku += 1
                bakar(nnku) = ugw
                bakst(nnku) = dm.Month.ToString + StringDecoder.Decode(".") + dm.Year.ToString.Substring(2, 2)

                dm = monatsende.AddDays(1)
            End While
        End If
        u = Math.Round(u, 2)

        ' With no periods the divisor becomes 1 and the average is 0 instead of failing on a
        ' division by zero.
        If nnku = 0 Then nnku = 1
        uum = Math.Round(u / nnku, 2)
        ausschnitt = Math.Round(ausschnitt, 0)
        ' Values under 10 are kept as they are; otherwise the first two digits plus one are used,
        ' e.g. 4567 gives 46, followed by one decoded piece for each of the remaining zz - 2
        ' digits, and the result is converted with CLng.
        If ausschnitt >= 10 Then
            zz = ausschnitt.ToString.Length
            ausdr = ausschnitt.ToString.Substring(0, 1)
            bt = CType(ausschnitt.ToString.Substring(0, 2), Integer) + 1
            ausdr = bt.ToString
            For monat = 1 To zz - 2
                ausdr = ausdr + StringDecoder.Decode("1")

            Next
            ausschnitt = CLng(ausdr)

        End If
        ' One tenth of the axis maximum, used as the step between tick labels.
        null = ausschnitt / 10

        '-------------
        grenzwert = ausschnitt
        ' Keeps bar and average heights from dividing by zero when every sum is zero.
        If grenzwert = 0 Then grenzwert = 1

        graph.DrawLine(pwhin3a, 130, 150, 130, 720)
        graph.DrawLine(pwhin3a, 126, 720, 1094, 720)
        If My.Forms.ContractForm.DiagramAverageCheckBox2.Checked = True Then
            ' Scaled like the bars, so an average of half the axis maximum lies 285 px above the
            ' baseline.
            balkenhoehe = uum * 570 / grenzwert

            graph.DrawLine(pwhin3b, 130.0F, CSng(720 - balkenhoehe), 1094.0F, CSng(720 - balkenhoehe))
        End If

        ' Ten ticks at 57 px steps, from the axis maximum at y 150 down to one step (a tenth of
        ' the maximum) at y 663; each label is rounded after the subtraction.
        For nn = 0 To 9

            graph.DrawLine(pwhin3a, 126, 150 + (nn * 57), 130, 150 + (nn * 57))
            drawRect = New Rectangle(40, 128 + (nn * 57), 80, 30)
            format1 = New System.Drawing.StringFormat()
            format1.Alignment = System.Drawing.StringAlignment.Far
            format1.LineAlignment = System.Drawing.StringAlignment.Far
            graph.DrawString(ausschnitt.ToString + StringDecoder.Decode("""↭"), f7fr, pwhin4, drawRect, format1)
            graph.DrawRectangle(Pens.Transparent, drawRect)

            ausschnitt = Math.Round(ausschnitt - null, 0)
        Next
        ' Extra label just above the baseline, drawn bottom-aligned in a box ending at y 713.
        drawRect = New Rectangle(40, 150 + (9 * 57) + 35, 80, 30)
        format1 = New System.Drawing.StringFormat()
        format1.Alignment = System.Drawing.StringAlignment.Far
        format1.LineAlignment = System.Drawing.StringAlignment.Far
        graph.DrawString(StringDecoder.Decode("3Ģ⊭"), f7fr, pwhin4, drawRect, format1)
        graph.DrawRectangle(Pens.Transparent, drawRect)

        If nnku = 0 Then nnku = 1
        ' For 12 bars, (650 - 12) / 12 = 53.17, which CType rounds to 53; each slot then advances
        ' 53 * 1.4 = 74.2 px plus 1 px per index, a bar is 72.8 px wide, and bar 12 starts at x
        ' 959.2.
        balkenbreite = CType((650 - nnku) / nnku, Integer)

        For nn = 1 To nnku

            balkenhoehe = ((bakar(nn)) * 570) / grenzwert

            drawRectF = New RectangleF(131 + nn + ((nn - 1) * balkenbreite * 1.4), 719 - balkenhoehe, (balkenbreite - 1) * 1.4, balkenhoehe)
            ' Bars below the average use pwhin2 and all others use pwhin1, even when the average
            ' line is not drawn.
            If bakar(nn) < uum Then
                graph.FillRectangle(pwhin2, drawRectF)

            Else
                graph.FillRectangle(pwhin1, drawRectF)

            End If

            ' With 20 or more bars, neither period labels nor values are drawn.
            If nnku < 20 Then

                drawRect = New Rectangle(131 + nn + ((nn - 1) * balkenbreite * 1.4), 730, (balkenbreite - 1) * 1.4, 30)
                format1 = New System.Drawing.StringFormat()
                format1.Alignment = System.Drawing.StringAlignment.Center
                format1.LineAlignment = System.Drawing.StringAlignment.Center

                graph.DrawString(bakst(nn), f7fr, pwhin4, drawRect, format1)
                graph.DrawRectangle(Pens.Transparent, drawRect)

                If My.Forms.ContractForm.diagsrwertecb.Checked = True Then

                    drawRect = New Rectangle(131 + nn + ((nn - 1) * balkenbreite * 1.4), 730 - 30, (balkenbreite - 1) * 1.4, 30 - 12)
                    format1 = New System.Drawing.StringFormat()
                    format1.Alignment = System.Drawing.StringAlignment.Center
                    format1.LineAlignment = System.Drawing.StringAlignment.Center

                    ' Values sit in the band from y 700 to 718, just above the baseline, in the
                    ' background brush color.
                    graph.DrawString(Math.Round(bakar(nn), 2).ToString, f7fr, pwhin3, drawRect, format1)
                    graph.DrawRectangle(Pens.Transparent, drawRect)
                End If
            End If

        Next

        '----------------
        drawRect = New Rectangle(630, 75, 420, 20)
        format1 = New System.Drawing.StringFormat()
        format1.Alignment = System.Drawing.StringAlignment.Far
        format1.LineAlignment = System.Drawing.StringAlignment.Far
        graph.DrawString(StringDecoder.Decode("") + u.ToString + StringDecoder.Decode("""↭"), f7fr, pwhin4, drawRect, format1)
        graph.DrawRectangle(Pens.Transparent, drawRect)


        drawRect = New Rectangle(630, 95, 420, 20)
        format1 = New System.Drawing.StringFormat()
        format1.Alignment = System.Drawing.StringAlignment.Far
        format1.LineAlignment = System.Drawing.StringAlignment.Far
        graph.DrawString(StringDecoder.Decode("") + uum.ToString + StringDecoder.Decode("""↭"), f7fr, pwhin4, drawRect, format1)
        graph.DrawRectangle(Pens.Transparent, drawRect)

        ' Heading box at the top left in 12 pt bold underlined Arial.
        drawRect = New Rectangle(160, 75, 420, 30)
        format1 = New System.Drawing.StringFormat()
        format1.Alignment = System.Drawing.StringAlignment.Near
        format1.LineAlignment = System.Drawing.StringAlignment.Near

        graph.DrawString(StringDecoder.Decode(""), f12fb, pwhin4, drawRect, format1)
        graph.DrawRectangle(Pens.Transparent, drawRect)
        '------------

    End Sub

    Public Sub PrintWithDialog()
        Try
            ' Set before the dialog opens, so the dialog starts from landscape settings.
            PrintDocument1.DefaultPageSettings.Landscape = True
            With PrintDialog1
                .Document = PrintDocument1
                ' The user may pick a page range, but DrawPage always renders the same single
                ' page.
                .AllowSomePages = True
                If .ShowDialog() = DialogResult.OK Then
                    PrintDocument1.Print()
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub


End Class
