' Loads a table of amounts from SQL Server and prints it as a landscape, multi-page report. On
' load, LoadReportData fills ReportCells with one row per outer query record and adds a
' grand-total row. PrintReport then shows the print dialog, and OnPrintPage draws about twenty
' rows per page. The fields bilCount, printcount and ckAma1 carry the print position from one
' PrintPage event to the next. The form closes as soon as printing returns.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Public Class InvoicePrintForm8
    ''' <summary>
    ''' Row slot on the current page. OnPrintPage sets it to -6 at the start of each page, so
    ''' headings sit at y 330-150=180 and the first row at y 360-150=210, moving down 25 per row.
    ''' </summary>
    Private ckAma1 As Integer = 1
    ''' <summary>
    ''' maxLine is the last ReportCells row index that the current page prints. The ckAma2 loop in
    ''' OnPrintPage declares its own local variable and does not use this field.
    ''' </summary>
    Private maxLine, ckAma2, colIndex As Integer
    Private namaCabang, cabangID As String
    ''' <summary>
    ''' Next ReportCells row to print, counting from 1. It persists across PrintPage events and is
    ''' reset only by PrintReport.
    ''' </summary>
    Private bilCount As Integer
    Public ReportTitle, CompanyName, CompanyAddress, CompanyPhone As String
    ''' <summary>
    ''' Rows start at 1. Column 1 holds the row label, columns 2 to 9 hold eight formatted amounts
    ''' and column 10 holds their row total. The last row (RowCount) is the grand-total row, whose
    ''' column 1 is never written.
    ''' </summary>
    Public ReportCells(99999, 13) As String
    Public ReportDate As String
    Public Totals(99999, 20) As Decimal
    ''' <summary>
    ''' Number of data rows plus one for the grand-total row, as set by LoadReportData.
    ''' </summary>
    Public RowCount As Integer
    ''' <summary>
    ''' printcount is the page being printed (from 1) and RecCount the page total, both shown in the
    ''' footer.
    ''' </summary>
    Dim printcount, RecCount, page As Long
    Public PrintTitle As String = StringDecoder.Decode("")
    Public FooterLine1 As String
    Public FooterLine2 As String
    Public FooterLine3 As String
    Public DisplayTag As String
    Public Notes As String
    Public Remarks As String
    Public Caption As String
    Public Subtitle As String

    ''' <summary>
    ''' Data must be loaded before PrintReport because printing reads only ReportCells and RowCount.
    ''' </summary>
    Private Sub InvoicePrintForm8_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadReportData()
        PrintReport()
        Me.Close()
    End Sub


    ''' <summary>
    ''' The ColorBlend replaces the red and blue endpoint colours given to the brush. The result is
    ''' a vertical dark-gray, light, dark-gray gradient that starts at y 24.
    ''' </summary>
    Private Sub InvoicePrintForm8_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint

        Dim gradientRect As New Rectangle(0, 0,
                                                Me.Width - 1, Me.Height - 1)

        Dim b As New Drawing2D.LinearGradientBrush(New Point(0, 24), New Point(0, Me.Height - 1), Color.Red, Color.Blue)
        b.WrapMode = Drawing2D.WrapMode.TileFlipX
        Dim cb As New Drawing2D.ColorBlend()
        cb.Colors = New Color() {Color.DarkGray, Color.Gainsboro, Color.DarkGray}
        cb.Positions = New Single() {0.0F, 0.5F, 1.0F}
        b.InterpolationColors = cb


        e.Graphics.FillRectangle(b, gradientRect)
    End Sub

    ''' <summary>
    ''' Runs once per printed page. It picks the row range from bilCount, draws the title, footer,
    ''' headings and rows, and sets HasMorePages while rows remain.
    ''' </summary>
    Sub OnPrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim g As Graphics = e.Graphics
        With e.PageSettings
            Dim Font1 As New Font(StringDecoder.Decode(""), 17, FontStyle.Bold)
            Dim Font2 As New Font(StringDecoder.Decode(""), 8, FontStyle.Bold)
            Dim Font3 As New Font(StringDecoder.Decode(""), 8, FontStyle.Regular)
            Dim Font4 As New Font(StringDecoder.Decode(""), 9, FontStyle.Regular)
            Dim Font5 As New Font(StringDecoder.Decode(""), 6, FontStyle.Regular)
            Dim Font6 As New Font(StringDecoder.Decode(""), 8, FontStyle.Bold Or FontStyle.Underline)
            Dim myBrush As New SolidBrush(Color.LightGray)

            ' Holds nine heading labels at indexes 1 to 9, one above each value column. Indexes 0
            ' and 10 are never filled or read.
            Dim bulanIndo(10) As String
            bulanIndo(1) = StringDecoder.Decode("")
            bulanIndo(2) = StringDecoder.Decode("")
            bulanIndo(3) = StringDecoder.Decode("")
            bulanIndo(4) = StringDecoder.Decode("")
            bulanIndo(5) = StringDecoder.Decode("")
            bulanIndo(6) = StringDecoder.Decode("")
            bulanIndo(7) = StringDecoder.Decode("")
            bulanIndo(8) = StringDecoder.Decode("")
            bulanIndo(9) = StringDecoder.Decode("")

            ' Title is centred in an 1100-wide band near the top of the page, in the page's
            ' default units.
            Dim rectT As Rectangle = New Rectangle(13, 50, 1100, 30)
            Dim stringFormat As New StringFormat()
            stringFormat.Alignment = StringAlignment.Center
            stringFormat.LineAlignment = StringAlignment.Center
            g.DrawString(StringDecoder.Decode(""), Font1, Brushes.Black, rectT, stringFormat)
            g.DrawRectangle(Pens.Transparent, rectT)

            Dim rectT2 As Rectangle = New Rectangle(13, 770, 1100, 20)
            Dim stringFormat2 As New StringFormat()
            stringFormat2.Alignment = StringAlignment.Center
            stringFormat2.LineAlignment = StringAlignment.Center
            ' Footer reads as page printcount of RecCount, centred near the bottom.
            g.DrawString(StringDecoder.Decode("") & printcount & StringDecoder.Decode("") & RecCount, Font2, Brushes.Black, rectT2, stringFormat2)
            g.DrawRectangle(Pens.Transparent, rectT2)

            ' Each page prints about twenty rows. Example with RowCount 45: page 1 gets maxLine
            ' 20. Page 2 starts at bilCount 21, 45-21=24 is over 20, so maxLine is 40. Page 3
            ' starts at 41, so maxLine is 45 and the grand-total row ends the report.
            If printcount = 1 Then
                If RowCount > 19 Then
                    maxLine = 20
                Else
                    maxLine = RowCount
                End If
                ckAma1 = -6
            Else
                If (RowCount - bilCount) > 20 Then
                    maxLine = bilCount + 19
                Else
                    maxLine = RowCount
                End If
                ckAma1 = -6
            End If
            ' Nine headings are right-aligned in 90-wide boxes stepping 100 from x 180. They line
            ' up with the value cells drawn below at x 200 with width 70.
            For i As Integer = 1 To 9
                Dim rect As Rectangle = New Rectangle(180 + (i - 1) * 100, 330 + (ckAma1 * 25), 90, 15)
                Dim stringFormat0 As New StringFormat()
                stringFormat0.Alignment = StringAlignment.Far
                stringFormat0.LineAlignment = StringAlignment.Far
                g.DrawString(bulanIndo(i), Font2, Brushes.Black, rect, stringFormat0)
                g.DrawRectangle(Pens.Transparent, rect)
            Next

            ' Draws rows bilCount through maxLine inclusive. The label goes at x 70 and columns 2
            ' to 10 of ReportCells go into nine right-aligned cells. Each row sits 25 lower than
            ' the one before.
            While bilCount <= maxLine
                g.DrawString(ReportCells(bilCount, 1), Font2, Brushes.Black, 70, 360 + ckAma1 * 25)
                For ckAma2 As Integer = 1 To 9
                    Dim rect As Rectangle = New Rectangle(200 + (ckAma2 - 1) * 100, 360 + (ckAma1 * 25), 70, 15)
                    Dim stringFormat1 As New StringFormat()
                    stringFormat1.Alignment = StringAlignment.Far
                    stringFormat1.LineAlignment = StringAlignment.Far
                    ' The grand-total row (bilCount = RowCount) is bold underlined in every
                    ' column. Other rows use regular text for the eight amounts and bold for the
                    ' ninth cell, the row total.
                    If ckAma2 < 9 Then
                        If bilCount = RowCount Then
                            g.DrawString(ReportCells(bilCount, (ckAma2 + 1)), Font6, Brushes.Black, rect, stringFormat1)
                        Else
                            g.DrawString(ReportCells(bilCount, (ckAma2 + 1)), Font3, Brushes.Black, rect, stringFormat1)
                        End If
                    Else
                        If bilCount = RowCount Then
                            g.DrawString(ReportCells(bilCount, (ckAma2 + 1)), Font6, Brushes.Black, rect, stringFormat1)
                        Else
                            g.DrawString(ReportCells(bilCount, (ckAma2 + 1)), Font2, Brushes.Black, rect, stringFormat1)
                        End If
                    End If

                    g.DrawRectangle(Pens.Transparent, rect)
                Next
                ckAma1 += 1
                bilCount += 1
            End While

            Font1.Dispose()
            Font2.Dispose()
            Font3.Dispose()
            ' bilCount is now maxLine+1. If rows remain, the next PrintPage event continues from
            ' there with printcount advanced.
            If bilCount <= RowCount Then
                printcount += 1
                e.HasMorePages = True
            End If

        End With
    End Sub

    ''' <summary>
    ''' Resets the row cursor and page number before printing, so each print job starts from row 1
    ''' and page 1.
    ''' </summary>
    Sub PrintReport()
        Try
            bilCount = 1
            printcount = 1
            PrintDocument1.DefaultPageSettings.Landscape = True
            With PrintDialog1
                .Document = PrintDocument1
                .AllowSomePages = True
                If .ShowDialog = System.Windows.Forms.DialogResult.OK Then PrintDocument1.Print()
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds ReportCells. One outer reader supplies the rows, and for each row a series of keyed
    ''' queries fill category values 1 to 8. The row total goes in slot 9, and column grand totals
    ''' are accumulated for the final row.
    ''' </summary>
    Sub LoadReportData()
        Dim dcAmount, dcQuantity, dcDiscount As Decimal
        Dim dtStart, dtEnd As Date
        Dim rowIsiLawan As SqlCommand
        Dim hiegustau As SqlConnectionStringBuilder
        ' untungHari keeps grand totals for columns 1 to 9. untungCrossing(k, 1) holds the current
        ' row's value for category k, with slot 9 as the row total. Slots (7, 2) and (7, 3)
        ' accumulate the prorated quantity and discount.
        Dim untungHari(9) As Decimal
        Dim untungCrossing(9, 3) As Decimal
        Dim serverName, cat, namer, pass As String

        Try
            ' Connection settings come from ContractForm properties and use SQL authentication,
            ' not integrated security.
            serverName = My.Forms.ContractForm.ServerName
            cat = My.Forms.ContractForm.DatabaseName
            namer = My.Forms.ContractForm.UserName
            pass = My.Forms.ContractForm.Password

            hiegustau = New SqlConnectionStringBuilder
            hiegustau.DataSource = serverName
            hiegustau.InitialCatalog = cat
            hiegustau.IntegratedSecurity = False
            hiegustau.UserID = namer
            hiegustau.Password = pass
            Dim conCoreRev As New SqlConnection(hiegustau.ConnectionString)
            conCoreRev.Open()
            ' A second connection is needed because the outer reader stays open on the first one
            ' while the per-row commands run. A plain SqlConnection allows only one open reader at
            ' a time.
            Dim conCoreBr As New SqlConnection(hiegustau.ConnectionString)
            conCoreBr.Open()


            RowCount = 0
            Dim q As String = StringDecoder.Decode("")
            q = q & StringDecoder.Decode("")
            Dim cmd As SqlCommand
            cmd = New SqlCommand(q, conCoreRev)
            Dim dataReaderBr As SqlDataReader
            dataReaderBr = cmd.ExecuteReader()
            Dim dataReader As SqlDataReader
            Dim vc As Integer
            For vc = 1 To 9
                untungHari(vc) = 0
            Next

            While dataReaderBr.Read()
                ' Key of the current outer row. It is appended to each per-row command text below.
                Dim xxa As Integer = dataReaderBr(StringDecoder.Decode(""))
                RowCount = RowCount + 1
                ReportCells(RowCount, 1) = dataReaderBr(StringDecoder.Decode("")).ToString
                Dim vb As Integer

                ' Clears the per-row values, including the row total in slot 9, before the queries
                ' for this row.
                For vb = 1 To 9
                    untungCrossing(vb, 1) = 0
                Next

                rowIsiLawan = New SqlCommand(StringDecoder.Decode("") & xxa, conCoreBr)
                dataReader = rowIsiLawan.ExecuteReader()
                While dataReader.Read()
                    ' A null value becomes 0, and no rows leaves the 0 from the reset. If several
                    ' rows come back, the last one read wins.
                    If Not IsDBNull(dataReader(StringDecoder.Decode(""))) Then
                        untungCrossing(1, 1) = dataReader(StringDecoder.Decode(""))
                    Else
                        untungCrossing(1, 1) = 0
                    End If
                End While
                dataReader.Close()


                rowIsiLawan = New SqlCommand(StringDecoder.Decode("") & xxa, conCoreBr)
                dataReader = rowIsiLawan.ExecuteReader()
                While dataReader.Read()
                    If Not IsDBNull(dataReader(StringDecoder.Decode(""))) Then
                        untungCrossing(2, 1) = dataReader(StringDecoder.Decode(""))
                    Else
                        untungCrossing(2, 1) = 0
                    End If
                End While
                dataReader.Close()


                rowIsiLawan = New SqlCommand(StringDecoder.Decode("") & xxa, conCoreBr)
                dataReader = rowIsiLawan.ExecuteReader()
                While dataReader.Read()
                    If Not IsDBNull(dataReader(StringDecoder.Decode(""))) Then
                        untungCrossing(3, 1) = dataReader(StringDecoder.Decode(""))
                    Else
                        untungCrossing(3, 1) = 0
                    End If
                End While
                dataReader.Close()

                rowIsiLawan = New SqlCommand(StringDecoder.Decode("") & xxa, conCoreBr)
                dataReader = rowIsiLawan.ExecuteReader()
                While dataReader.Read()
                    If Not IsDBNull(dataReader(StringDecoder.Decode(""))) Then
                        untungCrossing(4, 1) = dataReader(StringDecoder.Decode(""))
                    Else
                        untungCrossing(4, 1) = 0
                    End If
                End While
                dataReader.Close()

                rowIsiLawan = New SqlCommand(StringDecoder.Decode("") & xxa, conCoreBr)
                dataReader = rowIsiLawan.ExecuteReader()
                While dataReader.Read()
                    ' Each record adds to or subtracts from category 5, depending on whether a
                    ' field equals a fixed string.
                    If dataReader(StringDecoder.Decode("")) = StringDecoder.Decode("") Then
                        untungCrossing(5, 1) += dataReader(StringDecoder.Decode(""))
                    Else
                        untungCrossing(5, 1) -= dataReader(StringDecoder.Decode(""))
                    End If
                End While
                dataReader.Close()

                rowIsiLawan = New SqlCommand(StringDecoder.Decode("") & xxa, conCoreBr)
                dataReader = rowIsiLawan.ExecuteReader()
                While dataReader.Read()
                    If dataReader(StringDecoder.Decode("")) = StringDecoder.Decode("") Then
                        untungCrossing(6, 1) += dataReader(StringDecoder.Decode(""))
                    Else
                        untungCrossing(6, 1) -= dataReader(StringDecoder.Decode(""))
                    End If
                End While
                dataReader.Close()

                rowIsiLawan = New SqlCommand(StringDecoder.Decode("") & xxa, conCoreBr)
                dataReader = rowIsiLawan.ExecuteReader()
                While dataReader.Read()
                    ' Adds onto category 3, which the earlier query already assigned, so column 3
                    ' shows the sum of both queries.
                    untungCrossing(3, 1) += CDec(dataReader(StringDecoder.Decode("")))
                End While
                dataReader.Close()

                rowIsiLawan = New SqlCommand(StringDecoder.Decode("") & xxa, conCoreBr)
                dataReader = rowIsiLawan.ExecuteReader()
                While dataReader.Read()
                    ' Prorates each record's amount day by day. Every date from start to end
                    ' inclusive adds amount divided by the days in that date's month. Example: an
                    ' amount of 300 over days 1 to 10 of a 30-day month adds 10 × 10 = 100, and a
                    ' full month adds the whole amount.
                    dtStart = CDate(dataReader(StringDecoder.Decode(""))).Date
                    dtEnd = CDate(dataReader(StringDecoder.Decode(""))).Date
                    dcAmount = dataReader(StringDecoder.Decode(""))
                    While dtStart <= dtEnd
                        Dim TotalHari As Integer = Date.DaysInMonth(dtStart.Year, dtStart.Month)
                        untungCrossing(7, 1) += dcAmount / TotalHari
                        untungCrossing(7, 3) += dcDiscount / TotalHari
                        untungCrossing(7, 2) += dcQuantity / TotalHari
                        dtStart = dtStart.AddDays(1)
                    End While
                End While
                dataReader.Close()

                rowIsiLawan = New SqlCommand(StringDecoder.Decode("") & xxa, conCoreBr)
                dataReader = rowIsiLawan.ExecuteReader()
                While dataReader.Read()
                    If Not IsDBNull(dataReader(StringDecoder.Decode(""))) Then
                        untungCrossing(8, 1) = dataReader(StringDecoder.Decode(""))
                    Else
                        untungCrossing(8, 1) = 0
                    End If
                End While
                dataReader.Close()
                ' Builds the row total from categories 1 to 8, adds each value into the grand
                ' totals and writes the formatted values to columns 2 to 9.
                For vb = 1 To 8
                    untungCrossing(9, 1) += untungCrossing(vb, 1)
                    untungHari(vb) += untungCrossing(vb, 1)
                    ReportCells(RowCount, vb + 1) = FormDataLoader.FormatDecimal(untungCrossing(vb, 1), 6, 2)
                Next
                untungHari(9) += untungCrossing(9, 1)
                ReportCells(RowCount, 10) = FormDataLoader.FormatDecimal(untungCrossing(9, 1), 6, 2)

            End While

            ' Appends the grand-total row after the last data row. It is formatted with 7 instead
            ' of 6 as the second FormatDecimal argument.
            RowCount = RowCount + 1

            For vc = 1 To 9
                ReportCells(RowCount, vc + 1) = FormDataLoader.FormatDecimal(untungHari(vc), 7, 2)
            Next

            ' Page count assumes twenty rows per page and includes the grand-total row. For
            ' example, RowCount 45 gives Ceiling(2.25) = 3 pages.
            If RowCount > 20 Then
                RecCount = Math.Ceiling(RowCount / 20)
            Else
                RecCount = 1
            End If

            dataReaderBr.Close()



            conCoreRev.Close()
            conCoreBr.Close()
        Catch ex As Exception
            ' Any error goes to ReportError. Rows already stored stay in ReportCells, and the Load
            ' handler still goes on to print them.
            FormDataLoader.ReportError(ex)
        End Try
    End Sub
End Class
