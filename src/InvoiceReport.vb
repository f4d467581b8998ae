' Builds a multi-page PDF invoice for one order from a SQL Server database, then saves and opens
' it. LoadInvoice stores the id and calls LoadInvoiceData, which fills the module-level fields:
' header lines, invoice number, dates, notes, the rows table and the three totals. It then calls
' BuildPdf, which reads only those fields to lay out pages. Because all of this is shared module
' state, the order is fixed: invoiceId must be set before loading, and pageNumber, currentRow and
' documentDone must be reset before BuildPdf, which advances them as it draws. Item rows come from
' order2 lines, which can carry up to three chained discounts, and order3 lines, which carry none;
' both are numbered in one sequence.
Imports System.Data.SqlClient
Imports PdfSharp
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Imports PdfSharp.Drawing.Layout
Imports ComponentFactory.Krypton.Toolkit

Module InvoiceReport
    Dim spareCount1 As Integer
    Dim spareCount2 As Integer
    ''' <summary>
    ''' Sum of each line total rounded to two places; after loading it replaces subtotal, so the
    ''' printed subtotal matches the printed line totals.
    ''' </summary>
    Dim roundedSubtotal As Decimal
    Dim spareText1 As String
    Dim spareText2 As String
    ''' <summary>
    ''' Vertical drawing position in points on the current page; rows and totals push it down, and
    ''' pagination compares it against 790.
    ''' </summary>
    Dim currentY As Long
    ''' <summary>
    ''' 1-based index of the next rows entry to draw; it is not reset per page, so a new page
    ''' continues where the previous one stopped.
    ''' </summary>
    Dim currentRow As Integer
    ''' <summary>
    ''' Number of filled entries in rows across both item queries; drawing stops once currentRow
    ''' passes it.
    ''' </summary>
    Dim rowCount As Long
    Dim subtotal As Decimal
    Dim taxTotal As Decimal
    Dim grandTotal As Decimal
    Dim discountNote As String
    ''' <summary>
    ''' Only page 1 gets the address and reference block; later pages start the table near the top.
    ''' </summary>
    Dim pageNumber As Long
    Dim spareIndex As Long
    Dim spareText3 As String
    Dim spareText4 As String
    Dim invoiceNumber As String
    Dim referenceText As String
    Dim orderDate As String
    Dim printedDate As String
    Dim referenceLine As String
    Dim headerNote As String
    Dim footerNote As String
    ''' <summary>
    ''' Filled from order1's vat column; printed under the totals and, when non-empty, reserves 20
    ''' extra points in the last-row space check.
    ''' </summary>
    Dim extraNote As String
    Dim spareCount3 As Integer
    Dim spareFlag As Boolean
    ''' <summary>
    ''' Concatenated into the header and item queries, so it must be set before LoadInvoiceData
    ''' runs.
    ''' </summary>
    Dim invoiceId As Long
    ''' <summary>
    ''' documentDone ends the page loop in BuildPdf, and pageDone ends the row loop on one page;
    ''' both are set together only after the totals are drawn.
    ''' </summary>
    Dim documentDone As Boolean
    Dim pageDone As Boolean
    ''' <summary>
    ''' Points needed below currentY for the next row (and, for the last row, the totals block)
    ''' before a page break is forced.
    ''' </summary>
    Dim requiredSpace As Integer = 1
    ''' <summary>
    ''' Row index 1..200, column 1..12, index 0 unused; columns are 1 number, 2 title or qty, 3
    ''' titel, 4 extra text, 5–7 discount lines, 8 net amount after discounts, 9 rate, 10 amount, 11
    ''' line total, 12 qty.
    ''' </summary>
    Dim rows(200, 12) As String
    ''' <summary>
    ''' Entries 1..6 are the six address lines drawn at the top of page 1; index 0 is unused.
    ''' </summary>
    Dim headerLines(6) As String

    ''' <summary>
    ''' Entry point for one invoice: load the data into module fields, reset the pagination state,
    ''' then render.
    ''' </summary>
    Public Sub LoadInvoice(ByVal id As Long)
        invoiceId = id

        LoadInvoiceData()

        ' These must be reset here because BuildPdf only advances them; leaving values from a
        ' previous invoice would skip rows or the page-1 header.
        pageNumber = 1
        currentRow = 1

        documentDone = False

        ' Runs even if LoadInvoiceData failed, because that failure is reported and not rethrown;
        ' BuildPdf then uses whatever fields were set before the error.
        BuildPdf()
    End Sub

    ''' <summary>
    ''' Opens one connection and runs five commands in sequence: note texts, a print note, header
    ''' fields, order2 lines and order3 lines. It accumulates the totals as it goes, then reconciles
    ''' them at the end.
    ''' </summary>
    Public Sub LoadInvoiceData()
        Try
            Dim discountPercent As Decimal
            Dim discount1 As Decimal
            Dim discount2 As Decimal
            Dim discount3 As Decimal
            Dim amount As Decimal
            Dim percentage As Decimal
            Dim rate As Decimal
            Dim lineTotal As Decimal
            Dim server As String
            Dim database As String
            Dim user As String
            Dim password As String
            Dim printNote As String
            Dim command As SqlClient.SqlCommand
            Dim reader As SqlClient.SqlDataReader
            Dim connection As SqlClient.SqlConnection
            Dim photos(100) As String
            ' Credentials come from ContractForm and are used with SQL authentication, since
            ' IntegratedSecurity is turned off below.
            server = My.Forms.ContractForm.ServerName
            database = My.Forms.ContractForm.DatabaseName
            user = My.Forms.ContractForm.UserName
            password = My.Forms.ContractForm.Password

            Dim builder As New SqlClient.SqlConnectionStringBuilder
            builder.DataSource = server
            builder.InitialCatalog = database
            builder.IntegratedSecurity = False
            builder.UserID = user
            builder.Password = password
            connection = New SqlClient.SqlConnection(builder.ConnectionString)

            connection.Open()

            ' Only foto1 is kept, stored at the row's id, so ids must lie within 0..100 to fit
            ' photos; entries 1..8 are later chosen as header and footer notes.
            command = New SqlClient.SqlCommand("Select id, foto1, foto2, foto3, foto4, foto5, foto6 from printerfoto", connection)
            reader = command.ExecuteReader
            While reader.Read = True
                photos(reader.Item("id")) = reader.Item("foto1")
            End While
            reader.Close()
            command = New SqlClient.SqlCommand("Select foto from fotocop where (id = 'ctkregluar')", connection)
            ' Prefixed to every third-discount line of the order2 rows.
            printNote = command.ExecuteScalar
            ' Returns one row per matching order1 line; each pass overwrites the header fields, so
            ' the last row read decides them, including discountPercent.
            command = New SqlClient.SqlCommand("Select upload.qty, upload.description, upload.price, upload.amount, produk.title, " & _
                                           "produk.slaf, produk.foc, produk.disc1, produk.disc2, produk.disc3, produk.disc4, produk.disc5, produk.ssp, " & _
                                           "upload.extra1, upload.extra2, upload.extra3, upload.extra4, upload.extra5, upload.layout, " & _
                                           "upload.layout, upload.namacust, order1.titel, order1.nama, order1.waktu, " & _
                                           "order1.total, order1.totalvat , order1.discplus, order1.vat, order1.adp1, order1.adp2, order1.adp3, order1.adp4, order1.sinj, order1.prin, order1.slfna, order1.gadd " & _
                                           "from upload inner join order1 on upload.id = order1.prnt inner join produk on order1.proid = produk.id where order1.prnt = " & invoiceId, connection)

            reader = command.ExecuteReader
            While reader.Read = True
                discountPercent = reader.Item("disc1")
                ' The slfna code picks the first header line and whether referenceLine is filled;
                ' any unlisted code leaves both empty.
                Select Case reader.Item("slfna")
                    Case "@"
                        headerLines(1) = "Input: "
                        referenceLine = "@ " + reader.Item("titel") + "-"
                    Case "V"
                        headerLines(1) = "Input: Viva"
                        referenceLine = "@ " + reader.Item("titel") + "-"
                    Case "L"
                        headerLines(1) = "Input: Logic"
                        referenceLine = "@ " + reader.Item("titel") + "-"
                    Case Else
                        headerLines(1) = ""
                        referenceLine = ""
                End Select
                headerLines(2) = reader.Item("titel")
                headerLines(3) = reader.Item("nama")
                ' Moves the name above the title for these two inputs. Trace with titel T and nama
                ' N: line1=T, line2=N, line3=T, line1="", so lines become "", N, T.
                If headerLines(1) = "Input: Viva" Or headerLines(1) = "Input: Logic" Then
                    headerLines(1) = headerLines(2)
                    headerLines(2) = headerLines(3)
                    headerLines(3) = headerLines(1)
                    headerLines(1) = ""
                End If
                headerLines(4) = reader.Item("namacust")
                headerLines(5) = reader.Item("sinj") + " " + reader.Item("prin")
                ' Most listed layout codes blank the sixth line; two of them print a fixed text,
                ' and any unlisted code is printed as read.
                Select Case reader.Item("layout")
                    Case "", "E"

                        headerLines(6) = ""
                    Case "EŃ"

                        headerLines(6) = ""
                    Case "@"

                        headerLines(6) = ""
                    Case "Vőɀ"

                        headerLines(6) = "Vőɀ"
                    Case "Lō"

                        headerLines(6) = ""
                    Case "G"

                        headerLines(6) = ""
                    Case "Aś"

                        headerLines(6) = ""
                    Case "M"

                        headerLines(6) = ""
                    Case "FŊ"

                        headerLines(6) = ""
                    Case "Aŉ"

                        headerLines(6) = ""
                    Case "Rō"

                        headerLines(6) = "Uŋɏ͇я"
                    Case "C"

                        headerLines(6) = ""
                    Case Else
                        headerLines(6) = reader.Item("layout")
                End Select
                referenceText = reader.Item("id")
                invoiceNumber = reader.Item("id").ToString
                ' Left-pads the id with "1" up to five characters. For example, id 42 becomes
                ' "11142", and an id of five or more digits is left unchanged.
                While invoiceNumber.Length < 5

                    invoiceNumber = "1" + invoiceNumber

                End While
                invoiceNumber = reader.Item("day").ToString + invoiceNumber

                ' A one-digit day leaves six characters, so another "1" is added. For example, day
                ' 7 gives "711142", which becomes "1711142", and month 3 then yields "PO31711142".
                If invoiceNumber.Length = 6 Then
                    invoiceNumber = "1" & invoiceNumber

                End If
                invoiceNumber = reader.Item("month").ToString & invoiceNumber

                invoiceNumber = "PO" & invoiceNumber
                ' Takes the first ten characters of Waktu's string form; a shorter string throws
                ' and lands in the Catch below.
                orderDate = reader.Item("Waktu").ToString.Substring(0, 10)
                printedDate = reader.Item("Waktu").ToString.Substring(0, 10)
                extraNote = reader.Item("vat")
                ' Starts the discount note from the title and percent; the discounted amount is
                ' appended only after the grand total is known.
                If discountPercent > 0 Then
                    discountNote = "" & reader.Item("titel").ToString & "" & discountPercent.ToString & "% Diskon"
                Else

                    discountNote = ""
                End If
                ' An empty sinj selects notes 1 and 2, an empty prin selects notes 3 and 4, and
                ' when both are present, ContractExists chooses between notes 5/6 and 7/8.
                If reader.Item("sinj") = "" Then
                    headerNote = photos(1)
                    footerNote = photos(2)
                ElseIf reader.Item("prin") = "" Then
                    headerNote = photos(3)
                    footerNote = photos(4)
                Else
                    If FormDataLoader.ContractExists(invoiceId) = False Then
                        headerNote = photos(5)
                        footerNote = photos(6)
                    Else
                        headerNote = photos(7)
                        footerNote = photos(8)
                    End If
                End If
            End While
            reader.Close()
            ' Totals restart at zero for this invoice; rows is not cleared, but only entries up to
            ' rowCount are read later.
            rowCount = 0
            grandTotal = 0
            taxTotal = 0
            subtotal = 0
            roundedSubtotal = 0
            ' Item lines for the invoice, each carrying up to three discounts from produk that are
            ' applied in sequence.
            command = New SqlClient.SqlCommand("Select order2.qty, order2.amount, order2.extra, order2.title, order2.slaf, order2.price, produk.foc, " & _
                                           "produk.disc1, produk.disc2, produk.disc3, produk.disc4, produk.disc5, produk.ssp, produk.title, produk.disc4, produk.disc5 from order2 inner join produk on order2.proid = produk.id inner join order1 on order2.prnt = order1.id where order1.prnt = " & invoiceId, connection)
            reader = command.ExecuteReader


            While reader.Read = True
                amount = reader.Item("amount")
                ' The qty column feeds column 12 and the per-line addition to taxTotal.
                percentage = reader.Item("qty")
                rowCount = rowCount + 1
                discount1 = reader.Item("disc1")
                discount3 = reader.Item("disc3")
                discount2 = reader.Item("disc2")
                rows(rowCount, 1) = rowCount
                rows(rowCount, 2) = reader.Item("title")
                rows(rowCount, 3) = reader.Item("titel")
                If reader.Item("extra") <> "" Then
                    rows(rowCount, 4) = reader.Item("extra")
                Else
                    rows(rowCount, 4) = ""
                End If
                ' Each discount applies to the amount left by the previous one. For example,
                ' amount 200 with disc1 10 and disc2 5 becomes 180, then 171, and each step writes
                ' a text line with the base and the deducted part.
                If discount1 = 0 Then
                    rows(rowCount, 5) = ""
                Else
                    rows(rowCount, 5) = "" & FormDataLoader.FormatFixedLengthCode(discount1, 2, 2) & "% Diskon Kol." & FormDataLoader.FormatFixedLengthCode(Math.Round(amount, 2), 6, 2) & " - "
                    rows(rowCount, 5) &= FormDataLoader.FormatFixedLengthCode(Math.Round(amount * discount1 / 100, 2), 6, 2) & " -"
                    amount = amount - (amount * discount1 / 100)
                End If
                If discount2 = 0 Then
                    rows(rowCount, 6) = ""
                Else
                    rows(rowCount, 6) = "" & FormDataLoader.FormatFixedLengthCode(discount2, 2, 2) & "% Diskon Kol." & FormDataLoader.FormatFixedLengthCode(Math.Round(amount, 2), 6, 2) & " - "
                    rows(rowCount, 6) &= FormDataLoader.FormatFixedLengthCode(Math.Round(amount * discount2 / 100, 2), 6, 2) & " -"
                    amount = amount - (amount * discount2 / 100)
                End If
                If discount3 = 0 Then
                    rows(rowCount, 7) = ""
                Else
                    rows(rowCount, 7) = printNote & " " & FormDataLoader.FormatFixedLengthCode(discount3, 2, 2) & "% Diskon Kol." & FormDataLoader.FormatFixedLengthCode(Math.Round(amount, 2), 6, 2) & " - "
                    rows(rowCount, 7) &= FormDataLoader.FormatFixedLengthCode(Math.Round(amount * discount3 / 100, 2), 6, 2) & " -"
                    amount = amount - (amount * discount3 / 100)
                End If

                ' The net-amount line is written only when at least one discount applied, so
                ' undiscounted rows draw no extra line for it.
                If (discount3 + discount1 + discount2) = 0 Then
                    rows(rowCount, 8) = ""
                Else
                    rows(rowCount, 8) = "" & FormDataLoader.FormatFixedLengthCode(Math.Round(amount, 2), 6, 2) & " -"
                End If
                rate = reader.Item("vat")

                rows(rowCount, 9) = FormDataLoader.FormatDecimalTrimmed(CStr(rate), 5, 3)
                rows(rowCount, 10) = FormDataLoader.FormatFixedLengthCode(Math.Round(amount, 2), 7, 2) & " -"
                ' The line total is the rate times the amount after discounts, not the original
                ' amount.
                lineTotal = rate * amount
                rows(rowCount, 11) = FormDataLoader.FormatFixedLengthCode(Math.Round(lineTotal, 2), 7, 2) & " -"
                rows(rowCount, 12) = FormDataLoader.FormatDecimalTrimmed(CStr(percentage), 3, 2) & " -"

                subtotal = subtotal + lineTotal

                ' Keeps a parallel sum of per-line rounded totals so the printed subtotal adds up
                ' from the printed lines.
                roundedSubtotal = roundedSubtotal + Math.Round(lineTotal, 2)

                ' Adds lineTotal × qty ÷ 100 for each line, using the unrounded line total.
                taxTotal = taxTotal + ((lineTotal * percentage) / 100)

            End While
            reader.Close()

            ' Second group of item lines; numbering continues from rowCount, so these follow the
            ' order2 rows in the table.
            command = New SqlClient.SqlCommand("Select order3.qty, order3.price, order3.extra, order3.title, produk.foc, produk.disc1, produk.disc2, produk.disc3, produk.disc4, produk.disc5, produk.ssp, produk.title from order3 inner join produk on order3.proid = produk.id inner join order1 on order3.prnt = order1.id where (order1.prnt = " & invoiceId & ")", connection)
            reader = command.ExecuteReader


            While reader.Read = True
                ' These lines use price directly, with no discounts applied.
                amount = reader.Item("price")
                percentage = reader.Item("qty")
                rowCount = rowCount + 1
                discount1 = reader.Item("disc1")
                discount3 = reader.Item("disc3")
                discount2 = reader.Item("disc2")
                rows(rowCount, 1) = rowCount
                rows(rowCount, 2) = reader.Item("qty")
                rows(rowCount, 3) = reader.Item("titel")
                If reader.Item("extra") <> "" Then
                    rows(rowCount, 4) = reader.Item("extra")
                Else
                    rows(rowCount, 4) = ""
                End If

                ' Blanked explicitly so the drawing loop adds no sub-lines and the space check
                ' reserves nothing extra for these rows.
                rows(rowCount, 5) = ""
                rows(rowCount, 6) = ""
                rows(rowCount, 7) = ""
                rows(rowCount, 8) = ""

                rate = reader.Item("vat")

                rows(rowCount, 9) = FormDataLoader.FormatDecimalTrimmed(CStr(rate), 5, 3)
                rows(rowCount, 10) = FormDataLoader.FormatFixedLengthCode(Math.Round(amount, 2), 7, 2) & " -"
                lineTotal = rate * amount
                rows(rowCount, 11) = FormDataLoader.FormatFixedLengthCode(Math.Round(lineTotal, 2), 7, 2) & " -"
                rows(rowCount, 12) = FormDataLoader.FormatDecimalTrimmed(CStr(percentage), 3, 2) & " -"

                subtotal = subtotal + lineTotal

                roundedSubtotal = roundedSubtotal + Math.Round(lineTotal, 2)

                taxTotal = taxTotal + ((lineTotal * percentage) / 100)
            End While
            reader.Close()
            grandTotal = Math.Round(subtotal + taxTotal, 2)

            subtotal = roundedSubtotal
            taxTotal = grandTotal - roundedSubtotal

            If discountPercent > 0 Then
                ' Appends the grand total reduced by discountPercent. For example, 22.01 at 10
                ' becomes 19.809 before formatting.
                discountNote = discountNote & vbTab & vbTab & FormDataLoader.FormatFixedLengthCode(grandTotal - ((grandTotal * discountPercent) / 100), 5, 2) & vbTab & vbTab & "-."
            End If
        Catch ex As Exception

            ' Errors are handed to ReportError and swallowed, so the caller continues normally.
            Call FormDataLoader.ReportError(ex)

        End Try

    End Sub

    ''' <summary>
    ''' Lays out the invoice page by page from the module fields. Each outer pass adds a page, draws
    ''' the page-1 header block only on the first page, draws the column header row, and then draws
    ''' rows from currentRow until space runs out or all rows are done. The final pass draws the
    ''' totals and notes and sets documentDone.
    ''' </summary>
    Public Sub BuildPdf()

        Dim lFont3 As XFont = New XFont("%ڹ", 15I, XFontStyleEx.Bold)
        Dim lFont As XFont = New XFont("%ĭ", 40I, XFontStyleEx.Bold)
        Dim lFont2 As XFont = New XFont("%Ģ", 8I, XFontStyleEx.Bold)
        Dim lfont4 As XFont = New XFont("%ģ", 8I, XFontStyleEx.Regular)
        Dim lFont6 As XFont = New XFont("%Ħ", 9I, XFontStyleEx.Bold)
        Dim lFont9 As XFont = New XFont("%ħ", 9I, XFontStyleEx.Regular)
        Dim lFont7 As XFont = New XFont("%İ", 6I, XFontStyleEx.Regular)
        Dim linePen As XPen = New XPen(XColors.Black, 1)
        Dim textFormat As XStringFormat = New XStringFormat
        textFormat.Alignment = XStringAlignment.Far
        textFormat.LineAlignment = XLineAlignment.Near
        Dim centerFormat As XStringFormat = New XStringFormat
        centerFormat.Alignment = XStringAlignment.Center
        centerFormat.LineAlignment = XLineAlignment.Near
        Dim leftFormat As XStringFormat = New XStringFormat
        leftFormat.Alignment = XStringAlignment.Near
        leftFormat.LineAlignment = XLineAlignment.Near
        Dim myRectBrush As SolidBrush = New SolidBrush(Color.LightGray)

        Dim document As New PdfDocument

        document.Info.Title = "" & invoiceNumber
        ' Each pass creates one page; pagination only ends when the totals block sets
        ' documentDone, even with zero rows.
        While documentDone = False
            pageDone = False
            Dim lPage As PdfPage = document.AddPage
            lPage.Orientation = PageOrientation.Portrait
            Dim LXGraphics As XGraphics = XGraphics.FromPdfPage(lPage)
            Dim lFormatter As XTextFormatter = New XTextFormatter(LXGraphics)
            lFormatter.Alignment = XParagraphAlignment.Left

            ' The address lines, invoice number, reference, the two dates and headerNote sit at
            ' fixed positions on page 1 only.
            If pageNumber = 1 Then
                LXGraphics.DrawString("", lFont, XBrushes.Gainsboro, New XRect(250, 50, 285, 80), textFormat)
                LXGraphics.DrawString(headerLines(1), lFont6, XBrushes.Black, 60, 145)
                LXGraphics.DrawString(headerLines(2), lFont6, XBrushes.Black, 60, 160)
                LXGraphics.DrawString(headerLines(3), lFont6, XBrushes.Black, 60, 175)

                LXGraphics.DrawString(headerLines(4), lFont6, XBrushes.Black, 60, 190)
                LXGraphics.DrawString(headerLines(5), lFont6, XBrushes.Black, 60, 205)
                LXGraphics.DrawString(headerLines(6), lFont6, XBrushes.Black, 60, 220)

                LXGraphics.DrawString("", lFont3, XBrushes.Black, 60, 270)
                LXGraphics.DrawString(invoiceNumber, lFont9, XBrushes.Black, New XRect(250, 250, 285, 20), textFormat)
                LXGraphics.DrawString("", lFont9, XBrushes.Black, New XRect(240, 250, 215, 20), textFormat)

                LXGraphics.DrawString(referenceText, lFont9, XBrushes.Black, New XRect(250, 260, 285, 20), textFormat)
                LXGraphics.DrawString("", lFont9, XBrushes.Black, New XRect(240, 260, 215, 20), textFormat)

                LXGraphics.DrawString(orderDate, lFont9, XBrushes.Black, New XRect(250, 270, 285, 20), textFormat)
                LXGraphics.DrawString("", lFont9, XBrushes.Black, New XRect(240, 270, 215, 20), textFormat)

                LXGraphics.DrawString(printedDate, lFont9, XBrushes.Black, New XRect(250, 280, 285, 20), textFormat)
                LXGraphics.DrawString("", lFont9, XBrushes.Black, New XRect(240, 280, 215, 20), textFormat)

                LXGraphics.DrawString(referenceLine, lFont9, XBrushes.Black, 45, 335)
                lFormatter.DrawString(headerNote, lFont9, XBrushes.Black, New XRect(45, 350, 500, 30), XStringFormats.TopLeft)
            Else
                Dim lRect As Rectangle = New Rectangle(250, 335, 494, 20)
                Dim lstringFormat As StringFormat = New StringFormat
                lstringFormat.Alignment = StringAlignment.Far
                lstringFormat.LineAlignment = StringAlignment.Far
                Dim lRect2 As Rectangle = New Rectangle(250, 335, 402, 20)
                Dim lstringFormat2 As StringFormat = New StringFormat
                lstringFormat2.Alignment = StringAlignment.Far
                lstringFormat2.LineAlignment = StringAlignment.Far
                Dim lRect3 As Rectangle = New Rectangle(652, 350, 50, 20)
                Dim lstringFormat3 As StringFormat = New StringFormat
                lstringFormat3.Alignment = StringAlignment.Near
                lstringFormat3.LineAlignment = StringAlignment.Far
                Dim lRect4 As Rectangle = New Rectangle(250, 350, 402, 20)
                Dim lstringFormat4 As StringFormat = New StringFormat
                lstringFormat4.Alignment = StringAlignment.Far
                lstringFormat4.LineAlignment = StringAlignment.Far

            End If
            ' The table starts below the page-1 header block at 390 points, or near the top (60)
            ' on later pages.
            If pageNumber = 1 Then
                currentY = 390
            Else
                currentY = 60
            End If

            ' The grey filled band first and the outline pens second, so the borders stay visible
            ' on top of the fill.
            LXGraphics.DrawRectangle(XBrushes.Gainsboro, New XRect(45, currentY, 505, 15))
            LXGraphics.DrawRectangle(linePen, New XRect(45, currentY, 505, 15))
            LXGraphics.DrawRectangle(linePen, New XRect(45, currentY, 30, 15))
            LXGraphics.DrawString("No", lFont2, XBrushes.Black, New XRect(45, currentY + 2.5, 30, 15), centerFormat)
            LXGraphics.DrawRectangle(linePen, New XRect(75, currentY, 45, 15))
            LXGraphics.DrawString("Total", lFont2, XBrushes.Black, New XRect(75, currentY + 2.5, 45, 15), centerFormat)
            LXGraphics.DrawRectangle(linePen, New XRect(120, currentY, 224, 15))
            LXGraphics.DrawString("Keterangan", lFont2, XBrushes.Black, New XRect(125, currentY + 2.5, 224, 15), leftFormat)
            LXGraphics.DrawRectangle(linePen, New XRect(344, currentY, 41, 15))

            LXGraphics.DrawString("Dis 1", lFont2, XBrushes.Black, New XRect(344, currentY + 2.5, 41, 15), centerFormat)
            LXGraphics.DrawRectangle(linePen, New XRect(385, currentY, 45, 15))
            LXGraphics.DrawString("", lFont2, XBrushes.Black, New XRect(385, currentY + 2.5, 45, 15), centerFormat)
            LXGraphics.DrawRectangle(linePen, New XRect(430, currentY, 60, 15))
            LXGraphics.DrawString("", lFont2, XBrushes.Black, New XRect(430, currentY + 2.5, 60, 15), centerFormat)
            LXGraphics.DrawRectangle(linePen, New XRect(490, currentY, 60, 15))
            LXGraphics.DrawString("Wujud", lFont2, XBrushes.Black, New XRect(490, currentY + 2.5, 60, 15), centerFormat)
            ' Leaves 40 points between the column header and the first row.
            currentY = currentY + 40
            While pageDone = False
                If currentRow <= rowCount Then
                    ' Columns 12, 9, 10 and 11 are drawn under the header cells left to right,
                    ' with the two amount columns right-aligned.
                    LXGraphics.DrawString(rows(currentRow, 1), lfont4, XBrushes.Black, New XRect(45, currentY + 2.5, 30, 15), centerFormat)
                    LXGraphics.DrawString(rows(currentRow, 2), lfont4, XBrushes.Black, New XRect(75, currentY + 2.5, 45, 15), centerFormat)
                    LXGraphics.DrawString(rows(currentRow, 3), lfont4, XBrushes.Black, New XRect(125, currentY + 2.5, 224, 15), leftFormat)


                    LXGraphics.DrawString(rows(currentRow, 12), lfont4, XBrushes.Black, New XRect(344, currentY + 2.5, 41, 15), centerFormat)
                    LXGraphics.DrawString(rows(currentRow, 9), lfont4, XBrushes.Black, New XRect(385, currentY + 2.5, 45, 15), centerFormat)
                    LXGraphics.DrawString(rows(currentRow, 10), lfont4, XBrushes.Black, New XRect(427, currentY + 2.5, 60, 15), textFormat)
                    LXGraphics.DrawString(rows(currentRow, 11), lfont4, XBrushes.Black, New XRect(487, currentY + 2.5, 60, 15), textFormat)
                    ' Each non-empty column from 4 to 8 adds a 10-point sub-line under the
                    ' description, so a row's height varies with its discounts.
                    If rows(currentRow, 4) <> "" Then
                        currentY = currentY + 10
                        LXGraphics.DrawString(rows(currentRow, 4), lfont4, XBrushes.Black, New XRect(125, currentY + 2.5, 224, 15), leftFormat)
                    End If
                    If rows(currentRow, 5) <> "" Then
                        currentY = currentY + 10
                        LXGraphics.DrawString(rows(currentRow, 5), lfont4, XBrushes.Black, New XRect(125, currentY + 2.5, 224, 15), leftFormat)
                    End If
                    If rows(currentRow, 6) <> "" Then
                        currentY = currentY + 10
                        LXGraphics.DrawString(rows(currentRow, 6), lfont4, XBrushes.Black, New XRect(125, currentY + 2.5, 224, 15), leftFormat)
                    End If
                    If rows(currentRow, 7) <> "" Then
                        currentY = currentY + 10
                        LXGraphics.DrawString(rows(currentRow, 7), lfont4, XBrushes.Black, New XRect(125, currentY + 2.5, 224, 15), leftFormat)
                    End If

                    If rows(currentRow, 8) <> "" Then
                        currentY = currentY + 10
                        LXGraphics.DrawString(rows(currentRow, 8), lfont4, XBrushes.Black, New XRect(125, currentY + 2.5, 224, 15), leftFormat)
                    End If

                    ' Advances before the space check, so the check below measures the row that
                    ' will be drawn next.
                    currentRow = currentRow + 1
                    currentY = currentY + 20

                    ' When the next row is the last one, the check reserves 100 points for it plus
                    ' the totals block, plus 10 per sub-line and 20 if extraNote is set.
                    If currentRow = rowCount Then

                        requiredSpace = 100
                        For column As Long = 4 To 8
                            If rows(currentRow, column) <> "" Then
                                requiredSpace = requiredSpace + 10
                            End If
                        Next
                        If extraNote > "" Then
                            requiredSpace = requiredSpace + 20
                        End If


                        ' 790 is the lowest usable y. For example, at currentY 700 with 100
                        ' reserved, 800 exceeds 790, so the last row moves to a new page together
                        ' with the totals.
                        If (requiredSpace + currentY) > 790 Then
                            pageDone = True
                            pageNumber = pageNumber + 1

                        End If
                    ElseIf currentRow < rowCount Then
                        ' For a middle row, 35 points plus 10 per sub-line are reserved. For
                        ' example, at currentY 740 with two sub-lines, 795 exceeds 790 and forces
                        ' a break.
                        requiredSpace = 35
                        For nextColumn As Long = 4 To 8
                            If rows(currentRow, nextColumn) <> "" Then
                                requiredSpace = requiredSpace + 10
                            End If
                        Next

                        If (requiredSpace + currentY) > 790 Then
                            pageDone = True
                            pageNumber = pageNumber + 1

                        End If
                    End If
                Else
                    ' Reached once currentRow passes rowCount; draws subtotal, tax and total
                    ' between rule lines, then the optional notes.
                    LXGraphics.DrawLine(XPens.Black, 45, currentY + 5, 550, currentY + 5)
                    currentY = currentY + 8
                    LXGraphics.DrawString("Subtotal", lfont4, XBrushes.Black, New XRect(45, currentY, 50, 20), leftFormat)
                    ' Prints the reconciled values from LoadInvoiceData, so these three figures
                    ' add up as shown.
                    LXGraphics.DrawString(FormDataLoader.FormatFixedLengthCode(Math.Round(subtotal, 2), 5, 2) & " -", lfont4, XBrushes.Black, New XRect(487, currentY, 60, 15), textFormat)
                    currentY = currentY + 10


                    LXGraphics.DrawString("", lfont4, XBrushes.Black, New XRect(45, currentY, 50, 20), leftFormat)
                    LXGraphics.DrawString(FormDataLoader.FormatFixedLengthCode(Math.Round(taxTotal, 2), 5, 2) & " -", lfont4, XBrushes.Black, New XRect(487, currentY, 60, 15), textFormat)
                    currentY = currentY + 10
                    LXGraphics.DrawLine(XPens.Black, 45, currentY + 5, 550, currentY + 5)
                    currentY = currentY + 9
                    LXGraphics.DrawString("Total", lFont2, XBrushes.Black, New XRect(45, currentY, 50, 20), leftFormat)
                    LXGraphics.DrawString(FormDataLoader.FormatFixedLengthCode(Math.Round(grandTotal, 2), 5, 2) & " -", lFont2, XBrushes.Black, New XRect(487, currentY, 60, 15), textFormat)
                    currentY = currentY + 10

                    LXGraphics.DrawLine(XPens.Black, 45, currentY + 5, 550, currentY + 5)

                    ' Two lines two points apart form a double rule under the total.
                    currentY = currentY + 2

                    LXGraphics.DrawLine(XPens.Black, 45, currentY + 5, 550, currentY + 5)

                    currentY = currentY + 15
                    ' Each optional note adds its own spacing only when non-empty, so absent notes
                    ' leave no gap.
                    If discountNote <> "" Then
                        lFormatter.DrawString(discountNote, lFont9, XBrushes.Black, New XRect(45, currentY, 500, 10), XStringFormats.TopLeft)
                        currentY = currentY + 12
                    End If

                    If footerNote <> "" Then
                        lFormatter.DrawString(footerNote, lFont9, XBrushes.Black, New XRect(45, currentY, 500, 30), XStringFormats.TopLeft)
                        currentY = currentY + 12
                    End If

                    If extraNote <> "" Then

                        currentY = currentY + 12
                        lFormatter.DrawString(extraNote, lFont9, XBrushes.Black, New XRect(45, currentY, 500, 30), XStringFormats.TopLeft)

                    End If
                    ' Totals are drawn only once, so both loops end here.
                    pageDone = True
                    documentDone = True
                End If
            End While
        End While
        Try
            Dim fileName As String
            ' The file name is built from ContractForm.fka, "Rechnung" and the invoice number.
            fileName = My.Forms.ContractForm.fka & "Rechnung" & invoiceNumber & "_"

            document.Save(fileName)
            ' Opens the saved file with the system's associated program.
            Process.Start(fileName)

        Catch ex As Exception

            ' A failure to save or open is shown in a message box and not rethrown.
            KryptonMessageBox.Show("", " ", MessageBoxButtons.OK)

        End Try
    End Sub
End Module
