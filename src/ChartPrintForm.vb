' Draws a bar chart of period totals onto a single landscape print page, taking the date range,
' grouping mode, option checkboxes and colours from controls on ContractForm and each bucket's
' value from FormDataLoader.GetPeriodTotal. PrintAndClose hides the form, shows the print dialog
' and then closes the form. Printing raises PrintPage, which DrawPrintPage handles by gathering
' the buckets, scaling them to a fixed plot area and drawing axes, bars, labels, an optional
' average line and a total and average summary. The on-screen Paint handler only fills the form
' with a gray gradient.
Partial Public Class ChartPrintForm
    Private ersteaufblz As Integer = 1
    Dim aufblz, aufftz, stpausz, aufbehz As Integer
    Public _cells(,) As String = New String(99999, 13) {}
    Public _headerText As String
    Public _pageNumber As Integer
    Private ges_pauschspesen_jahr, ges_verpflegung_jahr, ges_zeit As Long
    Public _caption As String = "[$€-407]"
    Public _subtitle, _unitLabel, _currencyCode, _periodLabel, _companyName, _customerName, _invoiceNumber, _footerText As String
    Private kopfabtadr, kopfempfadr, empfzeitvon As String

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

    End Sub

    Public Sub PrintAndClose()
        Me.Visible = False
        ' Processes pending window messages so the hide takes effect before the modal print dialog
        ' opens.
        Application.DoEvents()
        ShowPrintDialog()
        Me.Close()

    End Sub
    Private Sub ChartPrintForm_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim ClientArea As New Rectangle(0, 0, Me.Width - 1, Me.Height - 1)

        ' The Red and Blue end colours are replaced by the InterpolationColors blend below, giving
        ' dark gray at the top edge and bottom, and light gray in the middle.
        Dim myBrush As New Drawing2D.LinearGradientBrush(New Point(0, 24), New Point(0, Me.Height - 1), Color.Red, Color.Blue)
        myBrush.WrapMode = Drawing2D.WrapMode.TileFlipX
        Dim cb As New Drawing2D.ColorBlend
        cb.Colors = New Color() {Color.DarkGray, Color.Gainsboro, Color.DarkGray}
        cb.Positions = New Single() {0, 0.5, 1}
        myBrush.InterpolationColors = cb
        e.Graphics.FillRectangle(myBrush, ClientArea)
    End Sub

    Public Sub DrawPrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Dim g As Graphics = e.Graphics
        Dim pagesetup As System.Drawing.Printing.PageSettings = e.PageSettings
        Dim font1 As New Font("Tahoma", 8, FontStyle.Bold)
        Dim font2 As New Font("Tahoma", 8, FontStyle.Regular)
        Dim font3 As New Font("Tahoma", 9, FontStyle.Regular)
        Dim font31 As New Font("Tahoma", 6, FontStyle.Regular)
        Dim font4 As New Font("Tahoma", 12, FontStyle.Bold)
        Dim brush1 As New SolidBrush(System.Drawing.Color.LightGray)
        Dim wp1 As New Bitmap(1170, 315)
        ' The chart colours are read from the BackColor of labels on ContractForm: background, the
        ' two bar colours and the text and line colour.
        Dim bsol As New SolidBrush(My.Forms.ContractForm.diagazhintergrundlab.BackColor)
        Dim b1sol As New SolidBrush(My.Forms.ContractForm.diagazbalken1lab.BackColor)
        Dim s1pen As New Pen(My.Forms.ContractForm.diagazschriftlab.BackColor, 1)
        Dim s2pen As New Pen(My.Forms.ContractForm.diagazschriftlab.BackColor, 0.5)
        Dim b2sol As New SolidBrush(My.Forms.ContractForm.diagazbalken2lab.BackColor)
        Dim f1 As New Font("Tahoma", 7, FontStyle.Regular)
        Dim sbrush As New SolidBrush(My.Forms.ContractForm.diagazschriftlab.BackColor)
        Dim hgsolid As New SolidBrush(My.Forms.ContractForm.diagazhintergrundlab.BackColor)

        Dim wert, index As Integer
        Dim wmax, sum As Decimal
        Dim datum1, datum2 As Date
        Dim wertx As Integer
        Dim schrittb As Long
        Dim wvorh(150) As Decimal
        Dim index1, mstep As Decimal
        Dim wertdezi As Decimal = 0
        Dim strwert As String = ""
        Dim pdurchschn, wauftrag As Decimal
        Dim uw(150) As String


        g.FillRectangle(bsol, 40, 40, 1092, 750)
        sum = 0
        wmax = 0
        ' Year mode makes one bucket per calendar year, with both end years included; for example,
        ' 2020 to 2022 gives three buckets. The CDate strings depend on a culture that reads dates
        ' as day.month.year.
        If My.Forms.ContractForm.diagazjahrradio.Checked Then
            For wert = My.Forms.ContractForm.diagazvonpicker.Value.Year To My.Forms.ContractForm.diagazbispicker.Value.Year
                wertdezi = FormDataLoader.GetPeriodTotal(CDate("01.01." & wert.ToString), CDate("31.12." & wert.ToString))
                sum = sum + wertdezi
                If wertdezi > wmax Then
                    wmax = wertdezi
                End If
                index = index + 1
                ' The index is incremented before storing, so buckets fill positions 1 to index of
                ' wvorh and uw, and index ends as the bucket count.
                wvorh(index) = wertdezi
                uw(index) = wert.ToString
            Next
        Else
            datum1 = My.Forms.ContractForm.diagazvonpicker.Value
            ' Month mode starts at the exact from-date and covers one month less a day, so 15.03
            ' to 14.04 is one bucket. The loop runs while the start is before the to-date, so the
            ' last bucket can reach past it. Labels read month.yy, such as "4.21".
            Do While datum1 < My.Forms.ContractForm.diagazbispicker.Value
                datum2 = datum1.AddMonths(1).AddDays(-1)
                wertdezi = FormDataLoader.GetPeriodTotal(datum1, datum2)
                If wertdezi > wmax Then
                    wmax = wertdezi
                End If
                sum = sum + wertdezi
                index = index + 1
                wvorh(index) = wertdezi
                uw(index) = datum1.Month.ToString & "." & datum1.Year.ToString.Substring(2, 2)
                datum1 = datum2.AddDays(1)
            Loop
        End If
        sum = System.Math.Round(sum, 2)
        ' Keeps the division below from failing when the range produced no buckets.
        If index = 0 Then index = 1

        wauftrag = System.Math.Round(sum / index, 2)
        wmax = System.Math.Round(wmax, 0)
        ' Raises the maximum to a scale top: it keeps the first digit, adds one to the second
        ' digit and pads with ones to the original length. For example, 4567 has length 4, giving
        ' "4", then 5+1 = "46", then "4611".
        If wmax >= 10 Then
            wert = wmax.ToString.Length
            strwert = wmax.ToString.Substring(0, 1)
            wertx = CInt(wmax.ToString.Substring(1, 1)) + 1
            strwert = strwert & wertx.ToString
            For wertx = 1 To wert - 2
                strwert = strwert & "1"
            Next
            wmax = CLng(strwert)
        End If

        ' The vertical axis is split into ten labelled steps.
        mstep = wmax / 10

        ' index1 is the value that maps to the full 570-unit plot height between y 150 and the
        ' baseline at y 720. It is forced to 1 so a zero maximum cannot divide by zero.
        index1 = wmax

        If index1 = 0 Then
            index1 = 1
        End If
        g.DrawLine(s1pen, 130, 150, 130, 720)

        g.DrawLine(s1pen, 126, 720, 1094, 720) 'Hor. Achse

        If My.Forms.ContractForm.DiagramAverageCheckBox.Checked Then
            ' Converts the average to a height above the baseline with the same scale as the bars.
            pdurchschn = wauftrag * 570 / index1
            g.DrawLine(s2pen, 130, 720 - pdurchschn, 1094, 720 - pdurchschn) 'Durchschnitt
        End If
        ' Draws ten ticks 57 units apart, from the top of the axis downward, each labelled with
        ' the current value, which then drops by one step. A top of 4611 gives labels 4611, 4150,
        ' 3689 and so on. The baseline label is always "1".
        For wert = 0 To 9
            g.DrawLine(s1pen, 126, 150 + ((wert) * 57), 130, 150 + ((wert) * 57))
            Dim rec4 As New Rectangle(40, 128 + (wert * 57), 80, 30)
            Dim x4 As New StringFormat
            x4.Alignment = StringAlignment.Far
            x4.LineAlignment = StringAlignment.Far
            g.DrawString(wmax.ToString, f1, sbrush, rec4, x4)
            g.DrawRectangle(Pens.Transparent, rec4)
            wmax = System.Math.Round(wmax - mstep, 0)
        Next
        Dim rec As New Rectangle(40, 698, 80, 30)
        Dim x As New StringFormat
        x.Alignment = StringAlignment.Far
        x.LineAlignment = StringAlignment.Far
        g.DrawString("1", f1, sbrush, rec, x)
        g.DrawRectangle(Pens.Transparent, rec)

        If index = 0 Then index = 1
        ' Bar pitch comes from a 650-unit budget, stretched by 1.4 on x. For 12 buckets,
        ' (650-12)/12 gives 53, so bars start about 75.2 units apart and are 72.8 wide.
        schrittb = CInt((650 - index) / index)
        For wert = 1 To index
            pdurchschn = wvorh(wert) * 570 / index1
            Dim rect As New RectangleF((131 + wert + ((wert - 1) * schrittb * 1.4)), 719 - pdurchschn, ((schrittb - 1) * 1.4), pdurchschn)

            ' Bars below the average get the second colour; all others get the first.
            If wvorh(wert) < wauftrag Then
                g.FillRectangle(b2sol, rect)
            Else
                g.FillRectangle(b1sol, rect) 'Balken
            End If
            ' Bar labels are drawn only for fewer than 20 buckets, where they still fit under the
            ' bars.
            If index < 20 Then
                Dim rec4 As New Rectangle(131 + wert + ((wert - 1) * schrittb * 1.4), 730, ((schrittb - 1) * 1.4), 30)
                Dim x4 As New StringFormat
                x4.Alignment = StringAlignment.Center
                x4.LineAlignment = StringAlignment.Center
                g.DrawString(uw(wert), f1, sbrush, rec4, x4)
                g.DrawRectangle(Pens.Transparent, rec4)
                ' Values are written in the background colour just above the baseline, inside the
                ' bar.
                If My.Forms.ContractForm.diagazwertecb.Checked Then
                    Dim rec5 As New Rectangle(131 + wert + ((wert - 1) * schrittb * 1.4), 700, ((schrittb - 1) * 1.4), 18)
                    Dim x5 As New StringFormat
                    x5.Alignment = StringAlignment.Center
                    x5.LineAlignment = StringAlignment.Center
                    g.DrawString(System.Math.Round(wvorh(wert), 0).ToString, f1, hgsolid, rec5, x5)
                    g.DrawRectangle(Pens.Transparent, rec5)
                End If

            End If
        Next
        Dim rec8 As New Rectangle(630, 75, 420, 20)
        Dim x8 As New StringFormat
        x8.Alignment = StringAlignment.Far
        x8.LineAlignment = StringAlignment.Far

        ' The rounded grand total is right-aligned at the top right, with the average in the row
        ' below it.
        g.DrawString(" " & System.Math.Round(sum, 0).ToString, f1, sbrush, rec8, x8)
        g.DrawRectangle(Pens.Transparent, rec8)
        Dim rec6 As New Rectangle(630, 95, 420, 20)
        Dim x6 As New StringFormat
        x6.Alignment = StringAlignment.Far
        x6.LineAlignment = StringAlignment.Far

        g.DrawString(" " & System.Math.Round(wauftrag, 0).ToString, f1, sbrush, rec6, x6)
        g.DrawRectangle(Pens.Transparent, rec6)
        Dim rec7 As New Rectangle(60, 55, 420, 30)
        Dim x7 As New StringFormat
        x7.Alignment = StringAlignment.Near
        x7.LineAlignment = StringAlignment.Near

        Dim verst As String = ""
        ' Builds the title from the two checkboxes. With only one checked, the title is that
        ' symbol wrapped in angle marks. With neither checked, an empty title is drawn.
        If My.Forms.ContractForm.DiagramCheckBox01.Checked Then verst = "🏘"
        If My.Forms.ContractForm.DiagramCheckBox02.Checked Then
            If verst = "" Then
                verst = "🚐"
            Else
                verst = verst & ", "
            End If

        End If
        If verst <> "" Then verst = "≺ " & verst & " ≻"

        g.DrawString("" & verst, font4, sbrush, rec7, x7)
        g.DrawRectangle(Pens.Transparent, rec7)


    End Sub
    Sub ShowPrintDialog()

        ' Any exception from the dialog or from printing is caught and discarded, so PrintAndClose
        ' still closes the form.
        Try

            ' Landscape orientation is set so the roughly 1100-unit-wide layout fits on the page.
            Me.PrintDocument1.DefaultPageSettings.Landscape = True

            With Me.PrintDialog1
                .Document = Me.PrintDocument1
                ' DrawPrintPage never sets HasMorePages, so one page is printed whatever range is
                ' entered.
                .AllowSomePages = True

                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    'Übertrage das Dokument an den Drucker

                    Me.PrintDocument1.Print()

                End If

            End With

        Catch ex As Exception

        End Try

    End Sub

End Class
