' Hides the form, shows a print dialog and prints a single landscape page holding a bar chart
' built from a database query, then closes the form. PrintAndClose drives the sequence and
' ShowPrintDialog starts PrintDocument1. Printing raises PrintPage, which reads connection
' settings, date pickers, radio buttons and check boxes from ContractForm and runs the query. It
' then draws the axes, scale labels, bars, optional value labels, an optional legend and a title.
' The Paint handler only paints the form's gray gradient background.
Imports System.Drawing.Drawing2D
Imports System.Data.SqlClient

Public Class ReportForm

    Dim _currentPage As Integer
    Dim _currentLine As Integer
    Dim _currentColumn As Integer
    Dim _lineCount As Integer
    Dim _pageCount As Integer
    Public _pageCells(,) As String = New String(99999, 13) {}
    Public _headerText As String
    Public _rowCount As Integer
    Dim _totalNet As Long
    Dim _totalTax As Long
    Dim _totalGross As Long
    Public _companyName As String = StringDecoder.Decode("rtfpSK@<@IH")
    Public _customerName As String
    Public _invoiceNumber As String
    Public _invoiceDate As String
    Public _dueDate As String
    Public _address As String
    Public _postalCode As String
    Public _city As String
    Public _country As String
    Dim _footerText As String
    Dim _noteText As String
    Dim _termsText As String

    Sub New()

        ' The page counter starts at 1 before the designer controls are created.
        _currentPage = 1

        InitializeComponent()

    End Sub

    Public Sub PrintAndClose()
        ' Hiding the form and pumping pending messages lets it disappear from the screen before
        ' the modal print dialog opens.
        Me.Visible = False
        Application.DoEvents()
        ShowPrintDialog()
        ' Runs after the dialog returns, so the form closes whether the user printed or cancelled.
        Me.Close()
    End Sub

    Private Sub FLTimePaint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        Dim rect As Rectangle = New Rectangle(0, 0, Width - 1, Height - 1)

        Dim lgB As LinearGradientBrush

        ' The gradient runs vertically from y=24 to the bottom edge. The Red and Blue passed here
        ' are replaced by the colour blend set below.
        Dim p1 As Point = New Point(0, 24)
        Dim p2 As Point = New Point(0, Height - 1)
        lgB = New LinearGradientBrush(p1, p2, Color.Red, Color.Blue)

        ' Reflect the colors about the center of the gradient.
        lgB.WrapMode = WrapMode.TileFlipX

        Dim cb As New ColorBlend

        ' DarkGray at both ends and Gainsboro at the midpoint make the form lightest halfway down.
        cb.Colors = New Color() _
         {Color.DarkGray, Color.Gainsboro, Color.DarkGray}
        cb.Positions = New Single() _
         {0.0F, 0.5F, 1.0F}

        lgB.InterpolationColors = cb

        'Draw a filled rectangle using the gradient brush.
        e.Graphics.FillRectangle(lgB, rect)

    End Sub

    ''' <summary>
    ''' HasMorePages is never set, so each print job produces exactly one page.
    ''' </summary>
    Public Sub PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Try

            Dim G As Graphics = e.Graphics

            Dim F9 As Font
            F9 = New Font(StringDecoder.Decode(""), 8, FontStyle.Bold)

            Dim f7 As Font
            f7 = New Font(StringDecoder.Decode(""), 8, FontStyle.Regular)


            Dim f8 As Font
            f8 = New Font(StringDecoder.Decode(""), 9, FontStyle.Regular)

            Dim f12 As Font
            f12 = New Font(StringDecoder.Decode(""), 6, FontStyle.Regular)

            Dim f13 As Font
            f13 = New Font(StringDecoder.Decode(""), 12, FontStyle.Bold)


            Dim vBr1 As New SolidBrush(Color.LightGray)

            Dim bit As New Bitmap(1170, 315)

            ' Chart colours come from the BackColor of ContractForm labels. p17 and k2 use the
            ' background colour, p19 the bar colour, and k9 and the pens the text colour. Value
            ' labels drawn with k2 therefore show in the background colour on top of the bars.
            Dim p17 As New SolidBrush(My.Forms.ContractForm.diagbahintergrundlab.BackColor)            'hintergrund nehmen!!!
            Dim p19 As New SolidBrush(My.Forms.ContractForm.diagbabalken1lab.BackColor)            'balken1 nehmen!!!


            Dim vPen12 As New Pen(My.Forms.ContractForm.diagbaschriftlab.BackColor, 1)            'schrift nehmen!!!
            Dim vPen112 As New Pen(My.Forms.ContractForm.diagbaschriftlab.BackColor, 0.5)            'schrift nehmen!!!

            Dim f11 As Font

            f11 = New Font(StringDecoder.Decode(""), 7, FontStyle.Regular)

            Dim k2 As New SolidBrush(My.Forms.ContractForm.diagbahintergrundlab.BackColor)
            Dim k9 As New SolidBrush(My.Forms.ContractForm.diagbaschriftlab.BackColor)            'schrift nehmen!!!

            Dim intbabehandeltbm As Integer = 0
            Dim hvb As Long
            Dim year2 As Decimal
            Dim summe As Decimal
            Dim tausend As String = ""
            Dim arr1(150) As Decimal
            Dim arr2(15) As String
            Dim arr3(15) As String
            Dim einheit As String = StringDecoder.Decode("")

            Dim year1 As Decimal
            Dim ziffer As Integer
            Dim nr As Integer

            Dim nt As Decimal
            Dim z2 As Decimal
            Dim rr As Integer

            Dim ggg2 As Integer
            Dim whd As Decimal
            Dim pppp As Decimal

            Dim Sf4 As StringFormat
            Dim strStatsCurrentDay As String

            'connection kreieren

            Dim vconn As New SqlConnection

            Dim chelpy As New SqlConnectionStringBuilder

            ' SQL Server authentication with the server, database, user and password held on
            ' ContractForm.
            chelpy.DataSource = My.Forms.ContractForm.ServerName
            chelpy.InitialCatalog = My.Forms.ContractForm.DatabaseName
            chelpy.IntegratedSecurity = False

            chelpy.UserID = My.Forms.ContractForm.UserName
            chelpy.Password = My.Forms.ContractForm.Password

            vconn.ConnectionString = chelpy.ConnectionString

            vconn.Open()


            Dim StrStallings As String

            StrStallings = ""

            pppp = 0

            ' Background panel filling the chart area, 1092 by 750 pixels at (40,40).
            G.FillRectangle(p17, 40, 40, 1092, 750)

            ' Each checked radio button rebuilds the query text, so a later block replaces an
            ' earlier one. The end date is passed one day after the picker value. Substring(0, 10)
            ' takes the first ten characters of the date's default string, so the format follows
            ' the current culture. If no radio button is checked the text stays empty,
            ' ExecuteReader throws, and the outer Catch reports it.
            If My.Forms.ContractForm.diagbaanzahltotalradio.Checked = True Then
                StrStallings = StringDecoder.Decode("") + My.Forms.ContractForm.PrimaryCountComboBox.SelectedItem
                StrStallings += StringDecoder.Decode("")
                StrStallings = StrStallings & StringDecoder.Decode("") & My.Forms.ContractForm.diagbavonpicker.Value.ToString.Substring(0, 10) & StringDecoder.Decode("") & My.Forms.ContractForm.diagbabispicker.Value.Date.AddDays(1).ToString.Substring(0, 10) & StringDecoder.Decode("")
                StrStallings += StringDecoder.Decode("")
            End If


            If My.Forms.ContractForm.PrimaryCountRadio.Checked = True Then
                StrStallings = StringDecoder.Decode("") + My.Forms.ContractForm.PrimaryCountComboBox.SelectedItem
                StrStallings += StringDecoder.Decode("")
                StrStallings = StrStallings & StringDecoder.Decode("") & My.Forms.ContractForm.diagbavonpicker.Value.ToString.Substring(0, 10) & StringDecoder.Decode("") & My.Forms.ContractForm.diagbabispicker.Value.Date.AddDays(1).ToString.Substring(0, 10) & StringDecoder.Decode("")
                StrStallings += StringDecoder.Decode("")
            End If


            If My.Forms.ContractForm.diagbasummeradio.Checked = True Then
                StrStallings = StringDecoder.Decode("") + My.Forms.ContractForm.PrimaryCountComboBox.SelectedItem
                StrStallings += StringDecoder.Decode("")
                StrStallings = StrStallings & StringDecoder.Decode("") & My.Forms.ContractForm.diagbavonpicker.Value.ToString.Substring(0, 10) & StringDecoder.Decode("") & My.Forms.ContractForm.diagbabispicker.Value.Date.AddDays(1).ToString.Substring(0, 10) & StringDecoder.Decode("")
                StrStallings += StringDecoder.Decode("")
                ' Only the sum mode sets a unit suffix, which is appended to every scale label.
                einheit = StringDecoder.Decode("""↭")

            End If
            Dim Command As SqlCommand = New SqlCommand(StrStallings, vconn)
            Dim DataFrame As SqlDataReader = Command.ExecuteReader()

            ' For each row: pppp accumulates the total, year2 keeps the maximum, and the counter
            ' numbers the rows from 1. Index 0 of the arrays stays unused, and arr2 and arr3
            ' accept indices up to 15.
            Do While DataFrame.Read

                If My.Forms.ContractForm.diagbasummeradio.Checked = True Then
                    summe = DataFrame(StringDecoder.Decode("vűɮͯѤ"))
                Else
                    summe = DataFrame(StringDecoder.Decode(""))
                End If

                pppp += summe


                If summe > year2 Then
                    year2 = summe
                End If


                intbabehandeltbm += 1

                arr1(intbabehandeltbm) = summe
                arr2(intbabehandeltbm) = DataFrame(StringDecoder.Decode("")).ToString
                arr3(intbabehandeltbm) = DataFrame(StringDecoder.Decode("jŢɯͤ")).ToString
            Loop

            DataFrame.Close()

            ' Reference total for the same date range, used as the percentage denominator in the
            ' legend's sum line.
            whd = FormDataLoader.GetSumBetweenDates(My.Forms.ContractForm.diagbavonpicker.Value.Date, My.Forms.ContractForm.diagbabispicker.Value.Date)

            pppp = Math.Round(pppp, 2)
            year2 = Math.Round(year2, 0)

            ' Builds a rounded-up scale top from the maximum. It keeps the first digit, adds one
            ' to the second, and appends one decoded piece per remaining digit. For 4730, tausend
            ' becomes "48" followed by two pieces before CLng.
            If year2 >= 10 Then
                ggg2 = year2.ToString.Length
                tausend = year2.ToString.Substring(0, 1)
                ziffer = CInt(year2.ToString.Substring(1, 1)) + 1
                tausend = tausend + ziffer.ToString

                For rr = 1 To ggg2 - 2
                    tausend = tausend + StringDecoder.Decode("1")

                Next rr

                year2 = CLng(tausend)


            End If


            ' z2 is one tenth of the scale top, the step between the ten tick labels.
            z2 = year2 / 10


            ' year1 is the divisor for bar heights. It is forced to 1 when every value is zero so
            ' the height calculation never divides by zero.
            year1 = year2
            If year1 = 0 Then
                year1 = 1
            End If

            ' Y axis at x=130 from y=260 to 720, and x axis at y=720 from x=126 to 1094.
            G.DrawLine(vPen12, 130, 260, 130, 720)

            G.DrawLine(vPen12, 126, 720, 1094, 720)


            Dim iii As Integer
            ' Ten ticks 46 pixels apart, from y=260 down to 674. Each label is right-aligned in an
            ' 80 by 30 box whose bottom sits near its tick. The value then drops by one rounded
            ' step, so a top of 5000 gives 5000, 4500, ... 500.
            For iii = 0 To 9

                G.DrawLine(vPen12, 126, 260 + (iii * 46), 130, 260 + (iii * 46))
                Dim strtohb3 As Rectangle
                Dim Sf3 As StringFormat
                strtohb3 = New Rectangle(40, 238 + (iii * 46), 80, 30)
                Sf3 = New StringFormat()

                Sf3.Alignment = StringAlignment.Far
                Sf3.LineAlignment = StringAlignment.Far

                G.DrawString(year2.ToString & einheit, f11, k9, strtohb3, Sf3)

                ' A transparent pen makes this and the similar DrawRectangle calls leave no
                ' visible mark.
                G.DrawRectangle(Pens.Transparent, strtohb3)

                year2 = year2 - z2
                year2 = Math.Round(year2, 0)

            Next iii


            Dim strtohb2 As Rectangle


            Dim Ok1 As StringFormat
            strtohb2 = New Rectangle(40, 698, 80, 30)
            Ok1 = New StringFormat()

            Ok1.Alignment = StringAlignment.Far
            Ok1.LineAlignment = StringAlignment.Far

            ' The label at the x axis is a fixed text plus the unit, not derived from the scale.
            G.DrawString(StringDecoder.Decode("1") & einheit, f11, k9, strtohb2, Ok1)

            G.DrawRectangle(Pens.Transparent, strtohb2)

            '20110713
            If intbabehandeltbm = 0 Then
                ' With no rows the count becomes 1, which avoids a zero divisor in hvb. A single
                ' bar slot of height 0 with an empty label is then drawn.
                intbabehandeltbm = 1
            End If
            ' Slot width, rounded by CInt. For 5 rows, (650-5)/5 = 129. Bars start at
            ' 131+nr+(nr-1)*129*1.4, so bar 1 is at 132 and bar 2 at 313.6. Each bar is 179.2
            ' wide, and the last one ends at 1037.6, inside the 1094 axis end.
            hvb = CInt((650 - intbabehandeltbm) / intbabehandeltbm)
            For nr = 1 To intbabehandeltbm

                ' Equivalent to value*456/year1, so a bar equal to the scale top is 456 pixels
                ' tall. For example, 2500 against 5000 gives 228. The top is 719-nt, so bars stand
                ' on the x axis.
                nt = (((arr1(nr) * 570) / year1 / 5) * 4)
                Dim ret As RectangleF = New RectangleF(131 + nr + ((nr - 1) * hvb * 1.4), (719 - nt), (hvb - 1) * 1.4, nt)
                G.FillRectangle(p19, ret)

                Dim strtohb4 As Rectangle

                ' Category text from the second query column goes in a 30-pixel box below the
                ' axis, centred under its bar.
                strtohb4 = New Rectangle(131 + nr + ((nr - 1) * hvb * 1.4), 730, (hvb - 1) * 1.4, 30)
                Sf4 = New StringFormat()

                Sf4.Alignment = StringAlignment.Center
                Sf4.LineAlignment = StringAlignment.Center

                G.DrawString(arr2(nr), f11, k9, strtohb4, Sf4)

                G.DrawRectangle(Pens.Transparent, strtohb4)

                ' Values rounded to two decimals are printed inside the bottom 18 pixels of each
                ' bar.
                If My.Forms.ContractForm.diagbawertecb.Checked = True Then
                    strtohb4 = New Rectangle(131 + nr + ((nr - 1) * hvb * 1.4), 700, (hvb - 1) * 1.4, 18)
                    Sf4 = New StringFormat()


                    Sf4.Alignment = StringAlignment.Center
                    Sf4.LineAlignment = StringAlignment.Center


                    G.DrawString(Math.Round(arr1(nr), 2).ToString, f11, k2, strtohb4, Sf4)
                    G.DrawRectangle(Pens.Transparent, strtohb4)

                End If
            Next nr

            If My.Forms.ContractForm.diagbalegendecb.Checked = True Then
                'Create rectangle for displaying text.
                Dim spnr As Long
                spnr = 0
                Dim spnr2 As Long
                spnr2 = 0
                ' The legend uses two columns with ceil(n/2) entries in the first. For 5 rows,
                ' entries 1-3 go at x=140 and entries 4-5 at x=588, each row 16.8 pixels below the
                ' last, starting at y=110.
                Dim vl As Integer = CInt(Math.Ceiling((intbabehandeltbm / 2)))

                For nr = 1 To intbabehandeltbm

                    If spnr2 = vl Then
                        spnr2 = 0
                        spnr = 1
                    End If

                    strtohb2 = New Rectangle(140 + (spnr * 320 * 1.4), 110 + (spnr2 * 12 * 1.4), 420, 20)
                    Sf4 = New StringFormat()

                    Sf4.Alignment = StringAlignment.Near
                    Sf4.LineAlignment = StringAlignment.Near

                    strStatsCurrentDay = nr.ToString

                    ' One-digit entry numbers get a fixed prefix so they line up with two-digit
                    ' ones.
                    If strStatsCurrentDay.Length = 1 Then
                        strStatsCurrentDay = StringDecoder.Decode("1") & strStatsCurrentDay
                    End If

                    ' An error while drawing one legend entry is discarded so the remaining
                    ' entries still print.
                    Try

                        G.DrawString(strStatsCurrentDay & StringDecoder.Decode("#ĸȡ") & arr2(nr) & StringDecoder.Decode("#įȡ") & arr3(nr), f11, k9, strtohb2, Sf4)

                        G.DrawRectangle(Pens.Transparent, strtohb2)


                    Catch ex As Exception


                    End Try

                    spnr2 += 1

                Next nr

                If My.Forms.ContractForm.diagbasummeradio.Checked = True Then

                    ' The sum line sits in the right column, two rows below where the row counter
                    ' ended.
                    strtohb2 = New Rectangle(588, 110 + ((spnr2 + 2) * 12 * 1.4), 420, 20)
                    Sf4 = New StringFormat()

                    Sf4.Alignment = StringAlignment.Near
                    Sf4.LineAlignment = StringAlignment.Near

                    Try
                        ' Share of the reference total as a whole percentage, for example 250 of
                        ' 1000 gives 25. A zero reference total makes the Decimal division throw,
                        ' and the Catch shows 0 instead.
                        z2 = Math.Round(pppp / whd * 100, 0)


                    Catch ex As Exception

                        z2 = 0
                        Exit Try
                    End Try

                    strStatsCurrentDay = StringDecoder.Decode("") & pppp.ToString & StringDecoder.Decode("₨ģȿ̡") & z2.ToString & StringDecoder.Decode("")
                    G.DrawString(strStatsCurrentDay, F9, k9, strtohb2, Sf4)

                    G.DrawRectangle(Pens.Transparent, strtohb2)

                End If
            End If

            '31.03.2011
            Dim strtohb As Rectangle
            Dim Sf2 As StringFormat

            strtohb = New Rectangle(60, 55, 420, 30)
            Sf2 = New StringFormat()

            Sf2.Alignment = StringAlignment.Near
            Sf2.LineAlignment = StringAlignment.Near

            ' The title shows the range using the picker's end date itself, without the extra day
            ' the query adds.
            G.DrawString(StringDecoder.Decode("") & My.Forms.ContractForm.diagbavonpicker.Value.ToString.Substring(0, 10) & StringDecoder.Decode("#įȡ") & My.Forms.ContractForm.diagbabispicker.Value.ToString.Substring(0, 10), f13, k9, strtohb, Sf2)

            G.DrawRectangle(Pens.Transparent, strtohb)


        Catch f As Exception

            ' Any failure while drawing goes to ReportError, and the page prints with whatever was
            ' drawn before the failure.
            FormDataLoader.ReportError(f)

        End Try

    End Sub

    Public Sub ShowPrintDialog()
        Try
            ' The page is set to landscape before the dialog, so the 1092-pixel-wide chart fits.
            ' Printing starts only when the user confirms with OK, and any exception here is
            ' discarded.
            PrintDocument1.DefaultPageSettings.Landscape = True
            With PrintDialog1

                .Document = PrintDocument1
                .AllowSomePages = True

                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    PrintDocument1.Print()
                End If

            End With
        Catch ex As Exception
        End Try
    End Sub


End Class
