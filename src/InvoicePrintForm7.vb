''' <summary>
''' Prints a batch of invoices whose data is collected from a grid on ContractForm and a SQL Server
''' database. PrintAndClose hides the form, calls LoadInvoiceData to fill the form-level arrays
''' (indexed by invoice from 1 and by line from 1), then calls PrintInvoices, which resets the print
''' cursors and starts the PrintDocument. PrintPageContent handles each PrintPage event and draws
''' one page. It resumes from the shared cursors currentInvoice, lineIndex, pageStep and pageFull,
''' and requests another page while invoices remain. LoadInvoiceData must run before printing,
''' because the page handler only reads the prepared strings and totals.
''' </summary>
Public Class InvoicePrintForm7
    ''' <summary>
    ''' Set by PrintAndClose before loading; 1 restricts LoadInvoiceData to the grid's selected
    ''' rows, and any other value takes every row.
    ''' </summary>
    Dim printMode As Long
    ''' <summary>
    ''' Vertical space, in page units, that the next item needs before it may start on the current
    ''' page; recomputed in PrintPageContent before each page-break test.
    ''' </summary>
    Dim blockHeight As Integer = 1
    Dim spareCounter1 As Integer
    Dim columnIndex As Integer
    Dim spareCounter2 As Integer
    ''' <summary>
    ''' Running sum of each line's net amount rounded to two places; reset per invoice and used to
    ''' make the printed net plus tax equal the rounded gross.
    ''' </summary>
    Dim roundedNetTotal As Decimal
    ''' <summary>
    ''' Undiscounted unit price of the current position, kept because the local price is reduced
    ''' step by step by the three discounts.
    ''' </summary>
    Dim unitPrice As Decimal
    Dim lineAmount As Decimal
    Dim discountAmount1, discountAmount2, discountAmount3 As Decimal
    ''' <summary>
    ''' Gap between the rounded discounted line total and the unrounded total implied by the
    ''' discount amounts; it is folded into the last non-zero discount amount.
    ''' </summary>
    Dim roundingDifference As Decimal
    Dim amountText As String
    Dim spareText1 As String
    ''' <summary>
    ''' Current vertical drawing position on the page; each drawn row moves it down, and it is
    ''' rebuilt from the layout offsets at the start of every page.
    ''' </summary>
    Dim posY As Long
    ''' <summary>
    ''' Next position (from 1) of the current invoice to draw; it survives between PrintPage calls
    ''' so a page break resumes at the item that did not fit.
    ''' </summary>
    Dim lineIndex As Integer
    ''' <summary>
    ''' Per invoice and position, columns 1 to 12 hold display strings: 1 running number, 2 article,
    ''' 3 name, 4 to 8 optional sub-lines, 9 quantity, 10 unit price, 11 line amount, 12 tax rate.
    ''' Indices above 1000 invoices or 200 positions are out of range.
    ''' </summary>
    Public _lineData(1000, 200, 12) As String
    Public _taxLineData(1000, 200, 3) As String
    ''' <summary>
    ''' Number of positions loaded for each invoice, counting non-fee and fee positions together.
    ''' </summary>
    Public _lineCounts(1000) As Long
    ''' <summary>
    ''' Per-invoice totals; after loading, net is the sum of rounded line nets, gross is rounded,
    ''' and tax is their difference.
    ''' </summary>
    Dim netTotals(1000), taxTotals(1000), grossTotals(1000) As Decimal
    Dim footerTexts(1000) As String
    ''' <summary>
    ''' Number of invoices loaded (selected or all grid rows), not a page count; printing continues
    ''' while currentInvoice does not exceed it.
    ''' </summary>
    Public _pageCount As Integer
    ''' <summary>
    ''' Page number within the current invoice; 1 selects the full first-page header, and higher
    ''' values select the short continuation header and are printed as the page number.
    ''' </summary>
    Dim pageStep As Long
    Dim spareStep As Long
    Dim spareText2 As String
    Dim spareText3 As String
    ''' <summary>
    ''' Six address lines per invoice, filled and shifted in LoadInvoiceData and drawn from y 180 in
    ''' 20-unit steps.
    ''' </summary>
    Dim addressLines(1000, 6) As String
    Dim invoiceNumbers(1000) As String
    Dim customerNumbers(1000) As String
    Dim invoiceDates(1000) As String
    Dim deliveryDates(1000) As String
    Dim salutations(1000) As String
    Dim introTexts(1000) As String
    Dim closingTexts(1000) As String
    Dim notes(1000) As String
    ''' <summary>
    ''' Invoice (from 1) being printed; advanced only after its totals block has been drawn.
    ''' </summary>
    Dim currentInvoice As Integer
    ''' <summary>
    ''' Ends the drawing loop of one PrintPage call; set when the next item would overflow or when
    ''' an invoice is finished, and cleared again when another page is requested.
    ''' </summary>
    Dim pageFull As Boolean
    ''' <summary>
    ''' Visibility switches read from the firma table; each is true only when its column equals one
    ''' decoded marker value.
    ''' </summary>
    Dim showAddress, showTitle, showSalutation, showInvoiceNumber, showCustomerNumber, showInvoiceDate, showInvoiceNumberNext, showPageNumber, showDeliveryDate As Boolean
    ''' <summary>
    ''' Layout offsets read from the firma table; PrintPageContent subtracts a fixed baseline from
    ''' each and scales the result, so a value equal to its baseline leaves the element at its
    ''' default position.
    ''' </summary>
    Dim text1um1, text1um2, text1um3, text1um4, text1um5, text1um6, text1um7, text1um8, text1um9, text1um10, text1um11, text1um12, text1um13 As Decimal

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Order matters: printMode must be set before LoadInvoiceData reads it, and the arrays must be
    ''' filled before PrintInvoices triggers the page events.
    ''' </summary>
    Public Sub PrintAndClose(ByVal mode As Long)
        Visible = False
        ' Lets the form process the hide before the long database load and the print dialog.
        Application.DoEvents()
        printMode = mode
        LoadInvoiceData()
        PrintInvoices()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Paints the whole form with a vertical gradient that runs dark gray, light gray, dark gray;
    ''' the red and blue end colours are replaced by the interpolation blend.
    ''' </summary>
    Private Sub InvoicePrintForm7_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        Dim drect As New Rectangle(0, 0, Me.Width - 1, Me.Height - 1)

        ' The gradient starts at y 24, so the area above it takes the first blend colour.
        Dim lineargradientbrush As New Drawing2D.LinearGradientBrush(New Point(0, 24), New Point(0, Me.Height - 1), Color.Red, Color.Blue)
        lineargradientbrush.WrapMode = Drawing2D.WrapMode.TileFlipX
        Dim cb As New Drawing2D.ColorBlend
        cb.Colors = New Color() {System.Drawing.Color.DarkGray, System.Drawing.Color.Gainsboro, System.Drawing.Color.DarkGray}
        cb.Positions = New Single() {0, 0.5, 1}
        lineargradientbrush.InterpolationColors = cb

        e.Graphics.FillRectangle(lineargradientbrush, drect)
    End Sub

    ''' <summary>
    ''' Draws one printed page per call. On the first page of an invoice it draws the header fields;
    ''' on later pages it draws only the number and page number. It then draws the table head and
    ''' items until an item would not fit, or until the totals block closes the invoice. Cursors
    ''' left in the fields tell the next call where to resume.
    ''' </summary>
    Public Sub PrintPageContent(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim gwaf As Graphics = e.Graphics
        Dim ps As System.Drawing.Printing.PageSettings = e.PageSettings
        Dim font12 As Font = New Font(StringDecoder.Decode(""), 15, FontStyle.Bold)
        Dim font20 As Font = New Font(StringDecoder.Decode(""), 8, FontStyle.Bold)
        Dim font20na As Font = New Font(StringDecoder.Decode(""), 8, FontStyle.Regular)
        Dim font21 As Font = New Font(StringDecoder.Decode(""), 9, FontStyle.Bold)
        Dim font21na As Font = New Font(StringDecoder.Decode(""), 9, FontStyle.Regular)
        Dim font8na As Font = New Font(StringDecoder.Decode(""), 6, FontStyle.Regular)
        Dim x As Integer
        ' Multiplies each offset difference into page units; for example text1um1 = 60 gives (60 -
        ' 56.5) * 3.94097 = 13.79, CInt rounds to 14, and the first address line lands at y 194
        ' instead of 180.
        Dim scaleFactor As Decimal = 3.94097222222222D
        Dim brush2a As SolidBrush = New SolidBrush(Color.LightGray)

        Dim rect As Rectangle
        Dim prect As RectangleF
        Dim kf As StringFormat
        ' pageStep 1 means the current page is the first of this invoice, so the full header is
        ' drawn.
        If pageStep = 1 Then
            If showAddress = True Then
                ' Every line in this block shares the same shift x, so the six address lines move
                ' together and keep their 20-unit spacing.
                x = CInt((text1um1 - 56.5) * scaleFactor)
                gwaf.DrawString(addressLines(currentInvoice, 1), font21, Brushes.Black, 80, 180 + x)
                gwaf.DrawString(addressLines(currentInvoice, 2), font21, Brushes.Black, 80, 200 + x)
                gwaf.DrawString(addressLines(currentInvoice, 3), font21, Brushes.Black, 80, 220 + x)
                gwaf.DrawString(addressLines(currentInvoice, 4), font21, Brushes.Black, 80, 240 + x)
                gwaf.DrawString(addressLines(currentInvoice, 5), font21, Brushes.Black, 80, 260 + x)
                gwaf.DrawString(addressLines(currentInvoice, 6), font21, Brushes.Black, 80, 280 + x)
            End If
            If showTitle = True Then
                x = CInt((text1um2 - 92.5) * scaleFactor)
                gwaf.DrawString(StringDecoder.Decode(""), font12, Brushes.Black, 80, 340 + x)
            End If
            If showInvoiceNumber = True Then
                x = CInt((text1um4 - 91.5) * scaleFactor)
                ' Each field uses two right-aligned boxes: the value ends at x 744 and the label
                ' ends at x 632, so the label sits to the left of its value on the same baseline.
                rect = New Rectangle(250, 335 + x, 494, 20)
                kf = New StringFormat
                kf.Alignment = StringAlignment.Far
                kf.LineAlignment = StringAlignment.Far
                gwaf.DrawString(invoiceNumbers(currentInvoice), font21na, Brushes.Black, CType(rect, RectangleF), kf)
                ' A transparent pen leaves no visible frame; the call only marks the box that was
                ' used.
                gwaf.DrawRectangle(Pens.Transparent, rect)
                rect = New Rectangle(230, 335 + x, 402, 20)
                kf = New StringFormat
                kf.Alignment = StringAlignment.Far
                kf.LineAlignment = StringAlignment.Far
                gwaf.DrawString(StringDecoder.Decode(""), font21na, Brushes.Black, CType(rect, RectangleF), kf)
                gwaf.DrawRectangle(Pens.Transparent, rect)
            End If
            If showCustomerNumber = True Then
                x = CInt((text1um5 - 95.5) * scaleFactor)
                rect = New Rectangle(250, 350 + x, 494, 20)
                kf = New StringFormat
                kf.Alignment = StringAlignment.Far
                kf.LineAlignment = StringAlignment.Far
                gwaf.DrawString(customerNumbers(currentInvoice), font21na, Brushes.Black, CType(rect, RectangleF), kf)
                gwaf.DrawRectangle(Pens.Transparent, rect)
                rect = New Rectangle(230, 350 + x, 402, 20)
                kf = New StringFormat
                kf.Alignment = StringAlignment.Far
                kf.LineAlignment = StringAlignment.Far
                gwaf.DrawString(StringDecoder.Decode(""), font21na, Brushes.Black, CType(rect, RectangleF), kf)
                gwaf.DrawRectangle(Pens.Transparent, rect)
            End If
            If showInvoiceDate = True Then
                x = CInt((text1um6 - 99.5) * scaleFactor)
                rect = New Rectangle(250, 365 + x, 494, 20)
                kf = New StringFormat
                kf.Alignment = StringAlignment.Far
                kf.LineAlignment = StringAlignment.Far
                gwaf.DrawString(invoiceDates(currentInvoice), font21na, Brushes.Black, CType(rect, RectangleF), kf)
                gwaf.DrawRectangle(Pens.Transparent, rect)

                rect = New Rectangle(230, 365 + x, 402, 20)
                kf = New StringFormat
                kf.Alignment = StringAlignment.Far
                kf.LineAlignment = StringAlignment.Far
                gwaf.DrawString(StringDecoder.Decode(""), font21na, Brushes.Black, CType(rect, RectangleF), kf)
                gwaf.DrawRectangle(Pens.Transparent, rect)
            End If
            If showDeliveryDate = True Then
                x = CInt((text1um13 - 103.5) * scaleFactor)
                rect = New Rectangle(250, 380 + x, 494, 20)
                kf = New StringFormat
                kf.Alignment = StringAlignment.Far
                kf.LineAlignment = StringAlignment.Far
                gwaf.DrawString(deliveryDates(currentInvoice), font21na, Brushes.Black, CType(rect, RectangleF), kf)
                gwaf.DrawRectangle(Pens.Transparent, rect)

                rect = New Rectangle(230, 380 + x, 402, 20)
                kf = New StringFormat
                kf.Alignment = StringAlignment.Far
                kf.LineAlignment = StringAlignment.Far
                gwaf.DrawString(StringDecoder.Decode(""), font21na, Brushes.Black, CType(rect, RectangleF), kf)
                gwaf.DrawRectangle(Pens.Transparent, rect)
            End If
            ' The salutation and the intro text share the offset text1um3, so they move as one
            ' block.
            If showSalutation = True Then
                x = CInt((text1um3 - 120) * scaleFactor)
                gwaf.DrawString(salutations(currentInvoice), font21na, Brushes.Black, 60, 450 + x)

                ' The 40-unit-high box lets the intro text wrap onto a second line inside the
                ' 680-unit width.
                rect = New Rectangle(60, 480 + x, 680, 40)
                kf = New StringFormat
                kf.Alignment = StringAlignment.Near
                kf.LineAlignment = StringAlignment.Near
                gwaf.DrawString(introTexts(currentInvoice), font21na, Brushes.Black, CType(rect, RectangleF), kf)
                gwaf.DrawRectangle(Pens.Transparent, rect)
            End If
        Else
            ' Continuation pages use their own offsets (text1um9, text1um10) but the same
            ' baselines as the first-page number and customer number fields.
            If showInvoiceNumberNext = True Then
                x = CInt((text1um9 - 91.5) * scaleFactor)
                rect = New Rectangle(250, 335 + x, 494, 20)
                kf = New StringFormat
                kf.Alignment = StringAlignment.Far
                kf.LineAlignment = StringAlignment.Far
                gwaf.DrawString(invoiceNumbers(currentInvoice), font21na, Brushes.Black, CType(rect, RectangleF), kf)
                gwaf.DrawRectangle(Pens.Transparent, rect)
                rect = New Rectangle(230, 335 + x, 402, 20)
                kf = New StringFormat
                kf.Alignment = StringAlignment.Far
                kf.LineAlignment = StringAlignment.Far
                gwaf.DrawString(StringDecoder.Decode(""), font21na, Brushes.Black, CType(rect, RectangleF), kf)
                gwaf.DrawRectangle(Pens.Transparent, rect)
            End If
            If showPageNumber = True Then
                x = CInt((text1um10 - 95.5) * scaleFactor)
                rect = New Rectangle(250, 350 + x, 494, 20)
                kf = New StringFormat
                kf.Alignment = StringAlignment.Far
                kf.LineAlignment = StringAlignment.Far
                ' The page number printed is pageStep, which counts pages within the current
                ' invoice and restarts at 1 for each invoice.
                gwaf.DrawString(CStr(pageStep), font21na, Brushes.Black, CType(rect, RectangleF), kf)
                gwaf.DrawRectangle(Pens.Transparent, rect)
                rect = New Rectangle(230, 350 + x, 402, 20)
                kf = New StringFormat
                kf.Alignment = StringAlignment.Far
                kf.LineAlignment = StringAlignment.Far
                gwaf.DrawString(StringDecoder.Decode(""), font21na, Brushes.Black, CType(rect, RectangleF), kf)
                gwaf.DrawRectangle(Pens.Transparent, rect)
            End If
        End If
        ' The table starts lower on a first page (550 plus offset) than on a continuation page
        ' (410 plus offset), leaving room for the address and header block.
        If pageStep = 1 Then
            x = CInt((text1um7 - 144.5) * scaleFactor)
            posY = 550 + x
        Else
            x = CInt((text1um11 - 109) * scaleFactor)
            posY = 410 + x
        End If
        '---------------------------------------------------------------------
        '--------Tabellenkopf zeichnen----------------------------------------
        '---------------------------------------------------------------------
        prect = New RectangleF(60, posY, 680, 20)
        ' The head is a 680-wide gray bar from x 60 to 740, framed and split into seven cells; the
        ' item rows below reuse the same column edges.
        gwaf.FillRectangle(Brushes.LightGray, prect)
        rect = New Rectangle(60, posY, 680, 20)
        gwaf.DrawRectangle(Pens.Black, rect)
        rect = New Rectangle(60, posY, 40, 20)
        kf = New StringFormat
        kf.Alignment = StringAlignment.Center
        kf.LineAlignment = StringAlignment.Center
        gwaf.DrawString(StringDecoder.Decode("Sōɒ"), font20, Brushes.Black, CType(rect, RectangleF), kf)
        gwaf.DrawRectangle(Pens.Black, rect)

        rect = New Rectangle(100, posY, 60, 20)
        kf = New StringFormat
        kf.Alignment = StringAlignment.Center
        kf.LineAlignment = StringAlignment.Center
        gwaf.DrawString(StringDecoder.Decode(""), font20, Brushes.Black, CType(rect, RectangleF), kf)
        gwaf.DrawRectangle(Pens.Black, rect)

        rect = New Rectangle(465, posY, 55, 20)
        kf = New StringFormat
        kf.Alignment = StringAlignment.Center
        kf.LineAlignment = StringAlignment.Center
        gwaf.DrawString(StringDecoder.Decode("IŴɑ͵"), font20, Brushes.Black, CType(rect, RectangleF), kf)
        gwaf.DrawRectangle(Pens.Black, rect)
        rect = New Rectangle(660, posY, 80, 20)
        kf = New StringFormat
        kf.Alignment = StringAlignment.Center
        kf.LineAlignment = StringAlignment.Center
        gwaf.DrawString(StringDecoder.Decode("VűɮͯѤ"), font20, Brushes.Black, CType(rect, RectangleF), kf)
        gwaf.DrawRectangle(Pens.Black, rect)
        rect = New Rectangle(580, posY, 80, 20)
        kf = New StringFormat
        kf.Alignment = StringAlignment.Center
        kf.LineAlignment = StringAlignment.Center
        gwaf.DrawString(StringDecoder.Decode(""), font20, Brushes.Black, CType(rect, RectangleF), kf)
        gwaf.DrawRectangle(Pens.Black, rect)

        rect = New Rectangle(520, posY, 60, 20)
        kf = New StringFormat
        kf.Alignment = StringAlignment.Center
        kf.LineAlignment = StringAlignment.Center
        gwaf.DrawString(StringDecoder.Decode(""), font20, Brushes.Black, CType(rect, RectangleF), kf)
        gwaf.DrawRectangle(Pens.Black, rect)

        rect = New Rectangle(160, posY, 305, 20)
        kf = New StringFormat
        kf.Alignment = StringAlignment.Near
        kf.LineAlignment = StringAlignment.Center
        gwaf.DrawString(StringDecoder.Decode(""), font20, Brushes.Black, CType(rect, RectangleF), kf)
        gwaf.DrawRectangle(Pens.Black, rect)

        ' Item rows start 40 units below the head's top, because the head is 20 units high and a
        ' 20-unit gap follows it.
        posY = posY + 40
        ' Each pass draws either one position or, once all positions are drawn, the totals block;
        ' only pageFull ends the loop.
        Do While pageFull = False
            ' lineIndex runs from 1 to the count inclusive; an invoice with no positions goes
            ' straight to the totals branch.
            If lineIndex <= _lineCounts(currentInvoice) Then
                rect = New Rectangle(60, posY, 40, 20)
                kf = New StringFormat
                kf.Alignment = StringAlignment.Center
                kf.LineAlignment = StringAlignment.Center
                gwaf.DrawString(_lineData(currentInvoice, lineIndex, 1), font20na, Brushes.Black, CType(rect, RectangleF), kf)
                gwaf.DrawRectangle(Pens.Transparent, rect)
                rect = New Rectangle(100, posY, 60, 20)
                kf = New StringFormat
                kf.Alignment = StringAlignment.Center
                kf.LineAlignment = StringAlignment.Center
                gwaf.DrawString(_lineData(currentInvoice, lineIndex, 2), font20na, Brushes.Black, CType(rect, RectangleF), kf)
                gwaf.DrawRectangle(Pens.Transparent, rect)

                rect = New Rectangle(160, posY, 305, 20)
                kf = New StringFormat
                kf.Alignment = StringAlignment.Near
                kf.LineAlignment = StringAlignment.Center
                gwaf.DrawString(_lineData(currentInvoice, lineIndex, 3), font20na, Brushes.Black, CType(rect, RectangleF), kf)
                gwaf.DrawRectangle(Pens.Transparent, rect)

                rect = New Rectangle(520, posY, 60, 20)
                kf = New StringFormat
                kf.Alignment = StringAlignment.Center
                kf.LineAlignment = StringAlignment.Center
                gwaf.DrawString(_lineData(currentInvoice, lineIndex, 9), font20na, Brushes.Black, CType(rect, RectangleF), kf)
                gwaf.DrawRectangle(Pens.Transparent, rect)
                rect = New Rectangle(575, posY, 80, 20)
                kf = New StringFormat
                kf.Alignment = StringAlignment.Far
                kf.LineAlignment = StringAlignment.Center
                gwaf.DrawString(_lineData(currentInvoice, lineIndex, 10), font20na, Brushes.Black, CType(rect, RectangleF), kf)
                gwaf.DrawRectangle(Pens.Transparent, rect)
                rect = New Rectangle(655, posY, 80, 20)
                kf = New StringFormat
                kf.Alignment = StringAlignment.Far
                kf.LineAlignment = StringAlignment.Center
                gwaf.DrawString(_lineData(currentInvoice, lineIndex, 11), font20na, Brushes.Black, CType(rect, RectangleF), kf)
                gwaf.DrawRectangle(Pens.Transparent, rect)
                rect = New Rectangle(465, posY, 55, 20)
                kf = New StringFormat
                kf.Alignment = StringAlignment.Center
                kf.LineAlignment = StringAlignment.Center
                gwaf.DrawString(_lineData(currentInvoice, lineIndex, 12), font20na, Brushes.Black, CType(rect, RectangleF), kf)
                gwaf.DrawRectangle(Pens.Transparent, rect)
                '-----------------------------------------------------------------------------------------------------
                '-----------------prüfen der Steuern und einfügen der entsprechenden positionen---------------------
                '-----------------------------------------------------------------------------------------------------
                If _lineData(currentInvoice, lineIndex, 4) <> StringDecoder.Decode("") Then
                    posY = posY + 15
                    rect = New Rectangle(160, posY, 305, 22)
                    kf = New StringFormat
                    kf.Alignment = StringAlignment.Near
                    kf.LineAlignment = StringAlignment.Center
                    gwaf.DrawString(_lineData(currentInvoice, lineIndex, 4), font8na, Brushes.Black, CType(rect, RectangleF), kf)
                    gwaf.DrawRectangle(Pens.Transparent, rect)
                End If
                If _lineData(currentInvoice, lineIndex, 5) <> StringDecoder.Decode("") Then
                    posY = posY + 15
                    rect = New Rectangle(160, posY, 305, 22)
                    kf = New StringFormat
                    kf.Alignment = StringAlignment.Near
                    kf.LineAlignment = StringAlignment.Center
                    gwaf.DrawString(_lineData(currentInvoice, lineIndex, 5), font8na, Brushes.Black, CType(rect, RectangleF), kf)
                    gwaf.DrawRectangle(Pens.Transparent, rect)
                    rect = New Rectangle(655, posY, 80, 20)
                    kf = New StringFormat
                    kf.Alignment = StringAlignment.Far
                    kf.LineAlignment = StringAlignment.Center
                    gwaf.DrawString(_taxLineData(currentInvoice, lineIndex, 1), font8na, Brushes.Black, CType(rect, RectangleF), kf)
                    gwaf.DrawRectangle(Pens.Transparent, rect)
                End If
                If _lineData(currentInvoice, lineIndex, 6) <> StringDecoder.Decode("") Then
                    posY = posY + 15
                    rect = New Rectangle(160, posY, 305, 22)
                    kf = New StringFormat
                    kf.Alignment = StringAlignment.Near
                    kf.LineAlignment = StringAlignment.Center
                    gwaf.DrawString(_lineData(currentInvoice, lineIndex, 6), font8na, Brushes.Black, CType(rect, RectangleF), kf)
                    gwaf.DrawRectangle(Pens.Transparent, rect)
                    rect = New Rectangle(655, posY, 80, 20)
                    kf = New StringFormat
                    kf.Alignment = StringAlignment.Far
                    kf.LineAlignment = StringAlignment.Center
                    gwaf.DrawString(_taxLineData(currentInvoice, lineIndex, 2), font8na, Brushes.Black, CType(rect, RectangleF), kf)
                    gwaf.DrawRectangle(Pens.Transparent, rect)
                End If
                If _lineData(currentInvoice, lineIndex, 7) <> StringDecoder.Decode("") Then
                    posY = posY + 15
                    rect = New Rectangle(160, posY, 305, 22)
                    kf = New StringFormat
                    kf.Alignment = StringAlignment.Near
                    kf.LineAlignment = StringAlignment.Center
                    gwaf.DrawString(_lineData(currentInvoice, lineIndex, 7), font8na, Brushes.Black, CType(rect, RectangleF), kf)
                    gwaf.DrawRectangle(Pens.Transparent, rect)
                    rect = New Rectangle(655, posY, 80, 20)
                    kf = New StringFormat
                    kf.Alignment = StringAlignment.Far
                    kf.LineAlignment = StringAlignment.Center
                    gwaf.DrawString(_taxLineData(currentInvoice, lineIndex, 3), font8na, Brushes.Black, CType(rect, RectangleF), kf)
                    gwaf.DrawRectangle(Pens.Transparent, rect)
                End If
                If _lineData(currentInvoice, lineIndex, 8) <> StringDecoder.Decode("") Then
                    posY = posY + 15
                    rect = New Rectangle(160, posY, 305, 22)
                    kf = New StringFormat
                    kf.Alignment = StringAlignment.Near
                    kf.LineAlignment = StringAlignment.Center
                    gwaf.DrawString(_lineData(currentInvoice, lineIndex, 8), font8na, Brushes.Black, CType(rect, RectangleF), kf)
                    gwaf.DrawRectangle(Pens.Transparent, rect)
                End If
                ' Each position takes 30 units after its last sub-line; the cursor moves on before
                ' the fit test, so the test measures the next position.
                lineIndex = lineIndex + 1
                posY = posY + 30
                ' x is reused here as a bottom-margin shift: the limit is 1050 + (26 - offset) *
                ' scaleFactor, so an offset of 26 keeps the limit at 1050.
                If pageStep = 1 Then
                    x = CInt((26 - text1um8) * scaleFactor)
                Else
                    x = CInt((26 - text1um12) * scaleFactor)
                End If
                ' When the next position is the last one, space is reserved for it and for the
                ' totals block together, so the last item never ends up alone on a page without
                ' its totals.
                If lineIndex = _lineCounts(currentInvoice) Then
                    ' 145 covers the last row plus the totals rows; each non-empty sub-line adds
                    ' 15, and notes add 30. For example, one sub-line gives 160, and at posY 900
                    ' with limit 1050 the total 1060 forces a new page.
                    blockHeight = 145
                    columnIndex = 4
                    ' Checks columns 4 to 8 of the next position, the same columns that add 15
                    ' units each when drawn.
                    Do
                        If _lineData(currentInvoice, lineIndex, columnIndex) <> StringDecoder.Decode("") Then
                            blockHeight = blockHeight + 15
                        End If
                        columnIndex = columnIndex + 1
                    Loop While columnIndex <= 8
                    ' Notes enlarge the reserved block only when their text compares greater than
                    ' the decoded value.
                    If notes(currentInvoice) > StringDecoder.Decode("") Then
                        blockHeight = blockHeight + 30
                    End If
                    ' On overflow the loop stops and pageStep advances, so the next call draws a
                    ' continuation header and resumes at the same lineIndex.
                    If blockHeight + posY > 1050 + x Then
                        pageFull = True
                        pageStep = pageStep + 1
                    End If
                ElseIf lineIndex < _lineCounts(currentInvoice) Then
                    blockHeight = 45
                    columnIndex = 4
                    Do
                        If _lineData(currentInvoice, lineIndex, columnIndex) <> StringDecoder.Decode("") Then
                            blockHeight = blockHeight + 15
                        End If
                        columnIndex = columnIndex + 1
                    Loop While columnIndex <= 8
                    If blockHeight + posY > 1050 + x Then
                        pageFull = True
                        pageStep = pageStep + 1
                    End If
                End If
            Else
                ' Totals block: a rule, a net row and a tax row, a rule, the gross row in bold,
                ' then a double rule. Amounts are right-aligned in the box from x 580 to 735.
                gwaf.DrawLine(Pens.Black, 60, posY, 740, posY)
                posY = posY + 2
                rect = New Rectangle(60, posY, 580, 20)
                kf = New StringFormat
                kf.Alignment = StringAlignment.Near
                kf.LineAlignment = StringAlignment.Center
                gwaf.DrawString(StringDecoder.Decode(""), font20na, Brushes.Black, CType(rect, RectangleF), kf)
                gwaf.DrawRectangle(Pens.Transparent, rect)
                rect = New Rectangle(580, posY, 155, 20)
                kf = New StringFormat
                kf.Alignment = StringAlignment.Far
                kf.LineAlignment = StringAlignment.Center
                ' The net shown here is the sum of rounded line nets prepared by LoadInvoiceData,
                ' so net plus tax equals the printed gross.
                gwaf.DrawString(FormDataLoader.FormatFixedLengthCode(Math.Round(netTotals(currentInvoice), 2), 5, 2) + StringDecoder.Decode("""↭"), font20na, Brushes.Black, CType(rect, RectangleF), kf)
                gwaf.DrawRectangle(Pens.Transparent, rect)

                posY = posY + 15
                rect = New Rectangle(60, posY, 580, 20)
                kf = New StringFormat
                kf.Alignment = StringAlignment.Near
                kf.LineAlignment = StringAlignment.Center
                gwaf.DrawString(StringDecoder.Decode(""), font20na, Brushes.Black, CType(rect, RectangleF), kf)
                gwaf.DrawRectangle(Pens.Transparent, rect)
                rect = New Rectangle(580, posY, 155, 20)
                kf = New StringFormat
                kf.Alignment = StringAlignment.Far
                kf.LineAlignment = StringAlignment.Center
                gwaf.DrawString(FormDataLoader.FormatFixedLengthCode(Math.Round(taxTotals(currentInvoice), 2), 5, 2) + StringDecoder.Decode("""↭"), font20na, Brushes.Black, CType(rect, RectangleF), kf)
                gwaf.DrawRectangle(Pens.Transparent, rect)
                ' Moving down 21 units after the tax row places the rule below the text; a further
                ' 2 units keep the gross row clear of the rule.
                posY = posY + 21
                gwaf.DrawLine(Pens.Black, 60, posY, 740, posY)
                posY = posY + 2

                rect = New Rectangle(60, posY, 580, 20)
                kf = New StringFormat
                kf.Alignment = StringAlignment.Near
                kf.LineAlignment = StringAlignment.Center
                gwaf.DrawString(StringDecoder.Decode(""), font20, Brushes.Black, CType(rect, RectangleF), kf)
                gwaf.DrawRectangle(Pens.Transparent, rect)
                rect = New Rectangle(580, posY, 155, 20)
                kf = New StringFormat
                kf.Alignment = StringAlignment.Far
                kf.LineAlignment = StringAlignment.Center
                gwaf.DrawString(FormDataLoader.FormatFixedLengthCode(Math.Round(grossTotals(currentInvoice), 2), 5, 2) + StringDecoder.Decode("""↭"), font20, Brushes.Black, CType(rect, RectangleF), kf)
                gwaf.DrawRectangle(Pens.Transparent, rect)
                posY = posY + 21
                gwaf.DrawLine(Pens.Black, 60, posY, 740, posY)
                posY = posY + 2
                gwaf.DrawLine(Pens.Black, 60, posY, 740, posY)
                posY = posY + 3

                ' Footer, closing text and notes are drawn only when they differ from the decoded
                ' value; the first two each move posY down 15 units after drawing.
                If footerTexts(currentInvoice) <> StringDecoder.Decode("") Then
                    rect = New Rectangle(60, posY, 680, 20)
                    kf = New StringFormat
                    kf.Alignment = StringAlignment.Near
                    kf.LineAlignment = StringAlignment.Center
                    gwaf.DrawString(footerTexts(currentInvoice), font20na, Brushes.Black, CType(rect, RectangleF), kf)
                    gwaf.DrawRectangle(Pens.Transparent, rect)
                    posY = posY + 15
                End If

                If closingTexts(currentInvoice) <> StringDecoder.Decode("") Then
                    rect = New Rectangle(60, posY, 680, 25)
                    kf = New StringFormat
                    kf.Alignment = StringAlignment.Near
                    kf.LineAlignment = StringAlignment.Center
                    gwaf.DrawString(closingTexts(currentInvoice), font20na, Brushes.Black, CType(rect, RectangleF), kf)
                    gwaf.DrawRectangle(Pens.Transparent, rect)
                    posY = posY + 15
                End If

                ' Notes get an extra 15-unit gap before they are drawn.
                If notes(currentInvoice) <> StringDecoder.Decode("") Then
                    posY = posY + 15
                    rect = New Rectangle(60, posY, 680, 25)
                    kf = New StringFormat
                    kf.Alignment = StringAlignment.Near
                    kf.LineAlignment = StringAlignment.Center
                    gwaf.DrawString(notes(currentInvoice), font20na, Brushes.Black, CType(rect, RectangleF), kf)
                    gwaf.DrawRectangle(Pens.Transparent, rect)
                End If

                ' Finishing an invoice always ends the page: the cursors move to the next
                ' invoice's first position and first page, so each invoice starts on a new sheet.
                currentInvoice = currentInvoice + 1
                lineIndex = 1
                pageFull = True
                pageStep = 1
            End If
        Loop
        ' Fonts are created anew on every call, so each call disposes of them before returning.
        font12.Dispose()
        font20.Dispose()
        font20na.Dispose()
        ' When the last invoice has finished, currentInvoice is count + 1, HasMorePages stays
        ' false and printing stops. Otherwise pageFull is cleared so the next call enters the
        ' loop.
        If currentInvoice <= _pageCount Then
            e.HasMorePages = True
            pageFull = False
        End If
    End Sub

    ''' <summary>
    ''' Resets the print cursors to the first position, first page and first invoice, then prints
    ''' only if the dialog returns OK. Exceptions from the dialog or printing are caught without
    ''' further action, so PrintAndClose still reaches Me.Close.
    ''' </summary>
    Public Sub PrintInvoices()
        Try
            lineIndex = 1
            pageStep = 1
            currentInvoice = 1
            With PrintDialog1
                .Document = PrintDocument1
                .AllowSomePages = True
                ' Print raises PrintPage repeatedly until PrintPageContent leaves HasMorePages
                ' false.
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    PrintDocument1.Print()
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills every per-invoice array. It collects customer keys from the grid, reads the layout and
    ''' flags from firma, and reads the text templates from tarife. Then, for each key, it loads the
    ''' header data and the positions, computes the discount cascades and totals, and substitutes
    ''' the placeholders in the closing texts.
    ''' </summary>
    Public Sub LoadInvoiceData()
        Dim skonto As Decimal
        Dim c As Long
        Dim abzugn() As Long
        Dim wi(100) As String
        Dim maw As DataGridViewRow
        Dim maw2 As DataGridViewRow
        Dim discount1, discount2, discount3 As Decimal
        Dim price, qty, netAmount, taxRate As Decimal
        Dim found As Boolean
        Dim pos As Long
        Dim tig As Decimal

        ' In mode 1 only the selected rows count, so _pageCount sets the number of invoices loaded
        ' and printed.
        If printMode = 1 Then 'für Einzelrechnung
            _pageCount = My.Forms.ContractForm.rechnungsdruckgrid.SelectedRows.Count
        Else
            _pageCount = My.Forms.ContractForm.rechnungsdruckgrid.Rows.Count
        End If
        ' Keys are stored from index 1, in grid enumeration order, using cell 0 of each row.
        ReDim abzugn(_pageCount + 1)
        c = 0
        If printMode = 1 Then
            For Each maw In My.Forms.ContractForm.rechnungsdruckgrid.SelectedRows
                c = c + 1
                abzugn(c) = maw.Cells(0).Value
            Next
        Else
            For Each maw2 In My.Forms.ContractForm.rechnungsdruckgrid.Rows
                c = c + 1
                abzugn(c) = maw2.Cells(0).Value
            Next
        End If
        ' Builds a SQL Server connection with SQL authentication from the server, database, user
        ' and password held by ContractForm.
        Try
            Dim dsChosen As String = My.Forms.ContractForm.ServerName
            Dim catalogChosen As String = My.Forms.ContractForm.DatabaseName
            Dim userChosen As String = My.Forms.ContractForm.UserName
            Dim pwChosen As String = My.Forms.ContractForm.Password

            Dim tb As New SqlClient.SqlConnectionStringBuilder
            tb.DataSource = dsChosen
            tb.InitialCatalog = catalogChosen
            tb.IntegratedSecurity = False
            tb.UserID = userChosen
            tb.Password = pwChosen

            Dim dbs As SqlClient.SqlConnection
            Dim sqlc As SqlClient.SqlCommand
            Dim drs As SqlClient.SqlDataReader
            dbs = New SqlClient.SqlConnection(tb.ConnectionString)
            dbs.Open()
            Dim PREISEINGABE_INDETAIL As String

            ' The scalar setting becomes the leading text of the third discount sub-line.
            sqlc = New SqlClient.SqlCommand("SELECT variblwert3 FROM Variable WHERE variblname1 = 'preiseingabe_indetail'", dbs)
            PREISEINGABE_INDETAIL = sqlc.ExecuteScalar
            ' If firma has several rows, the offsets and flags of the last row read win.
            sqlc = New SqlClient.SqlCommand("SELECT * FROM firma", dbs)
            drs = sqlc.ExecuteReader
            Do While drs.Read = True
                text1um1 = drs(StringDecoder.Decode("fİ"))
                text1um2 = drs(StringDecoder.Decode("fĳ"))
                text1um3 = drs(StringDecoder.Decode("fĲ"))
                text1um4 = drs(StringDecoder.Decode("fĵ"))
                text1um5 = drs(StringDecoder.Decode("fĴ"))
                text1um6 = drs(StringDecoder.Decode("fķ"))
                text1um7 = drs(StringDecoder.Decode("fĶ"))
                text1um8 = drs(StringDecoder.Decode("fĹ"))
                text1um9 = drs(StringDecoder.Decode("fĸ"))
                text1um10 = drs(StringDecoder.Decode("gĳȱ"))
                text1um11 = drs(StringDecoder.Decode("gĳȰ"))
                text1um12 = drs(StringDecoder.Decode("gĳȳ"))
                text1um13 = drs(StringDecoder.Decode("gĳȲ"))
                ' Each flag becomes true only on an exact match with the decoded marker; any other
                ' value, including a different case, leaves it false.
                If drs(StringDecoder.Decode("`İ")) = StringDecoder.Decode("Pűɷͤ") Then
                    showAddress = True
                Else
                    showAddress = False
                End If
                If drs(StringDecoder.Decode("`ĳ")) = StringDecoder.Decode("Pűɷͤ") Then
                    showTitle = True
                Else
                    showTitle = False
                End If
                If drs(StringDecoder.Decode("`Ĳ")) = StringDecoder.Decode("Pűɷͤ") Then
                    showSalutation = True
                Else
                    showSalutation = False
                End If
                If drs(StringDecoder.Decode("`ĵ")) = StringDecoder.Decode("Pűɷͤ") Then
                    showInvoiceNumber = True
                Else
                    showInvoiceNumber = False
                End If
                If drs(StringDecoder.Decode("`Ĵ")) = StringDecoder.Decode("Pűɷͤ") Then
                    showCustomerNumber = True
                Else
                    showCustomerNumber = False
                End If
                If drs(StringDecoder.Decode("`ķ")) = StringDecoder.Decode("Pűɷͤ") Then
                    showInvoiceDate = True
                Else
                    showInvoiceDate = False
                End If
                If drs(StringDecoder.Decode("`Ķ")) = StringDecoder.Decode("Pűɷͤ") Then
                    showInvoiceNumberNext = True
                Else
                    showInvoiceNumberNext = False
                End If
                If drs(StringDecoder.Decode("`Ĺ")) = StringDecoder.Decode("Pűɷͤ") Then
                    showPageNumber = True
                Else
                    showPageNumber = False
                End If
                If drs(StringDecoder.Decode("`ĸ")) = StringDecoder.Decode("Pűɷͤ") Then
                    showDeliveryDate = True
                Else
                    showDeliveryDate = False
                End If
            Loop
            drs.Close()
            sqlc = New SqlClient.SqlCommand("SELECT * FROM tarife", dbs)
            drs = sqlc.ExecuteReader
            Do While drs.Read = True
                ' Each template is stored at the index given by a column of its row, which must
                ' lie in 0 to 100; slots 1 to 8 are used below as intro and closing texts.
                wi(drs(StringDecoder.Decode("kť"))) = drs(StringDecoder.Decode("pŦɺ͵"))
            Loop
            drs.Close()

            ' c is the invoice index used in every array, and ada is that invoice's customer key.
            For c = 1 To _pageCount
                Dim ada As Long = abzugn(c)
                ' The join keeps only invoices of one business value for this customer. ISNULL
                ' uses the address fields on the invoice row and falls back to the customer's
                ' fields. If several rows match, later rows overwrite earlier ones.
                sqlc = New SqlClient.SqlCommand("SELECT ISNULL(k.zusatz, '') AS zusatz, ISNULL(k.anrede, '') AS anrede, k.name AS name, ISNULL(r.vorname, k.VORNAME) AS vorname, ISNULL(r.strasse, k.strasse) AS strasse, ISNULL(r.plz, k.plz) AS plz, ISNULL(r.ort, k.ort) AS ort, * FROM rechnung r INNER JOIN Kunden k ON k.nr = r.Kunde WHERE r.geschaeft = 'GS3-P und 5-L' AND r.Kunde = " + CStr(ada), dbs)
                drs = sqlc.ExecuteReader
                Do While drs.Read = True
                    ' The cash-discount percentage is kept outside the reader loop because the
                    ' footer is completed after the totals are known.
                    skonto = drs("skonto")
                    addressLines(c, 2) = drs(StringDecoder.Decode("jŢɯͤ"))
                    addressLines(c, 3) = drs("zusatz")
                    Select Case drs("anrede")
                        Case StringDecoder.Decode("@")
                            addressLines(c, 1) = StringDecoder.Decode("")
                            salutations(c) = StringDecoder.Decode("") + drs(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-")
                        Case StringDecoder.Decode("V")
                            addressLines(c, 1) = StringDecoder.Decode("Bűɣʹ")
                            If addressLines(c, 3).ToLower.StartsWith(StringDecoder.Decode("gŰȯ")) = True Then
                                salutations(c) = StringDecoder.Decode("") + drs(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-")
                            ElseIf addressLines(c, 3).ToLower.StartsWith(StringDecoder.Decode("uŶɬͤЯ")) = True Then
                                salutations(c) = StringDecoder.Decode("") + drs(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-")
                            Else
                                salutations(c) = StringDecoder.Decode("") + drs(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-")
                            End If
                        Case StringDecoder.Decode("L")
                            addressLines(c, 1) = StringDecoder.Decode("LŦɰͳ")
                            If addressLines(c, 3).ToLower.StartsWith(StringDecoder.Decode("gŰȯ")) = True Then
                                salutations(c) = StringDecoder.Decode("") + drs(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-")
                            ElseIf addressLines(c, 3).ToLower.StartsWith(StringDecoder.Decode("uŶɬͤЯ")) = True Then
                                salutations(c) = StringDecoder.Decode("") + drs(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-")
                            Else
                                salutations(c) = StringDecoder.Decode("") + drs(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-")
                            End If
                        Case Else
                            addressLines(c, 1) = StringDecoder.Decode("")
                            salutations(c) = StringDecoder.Decode("")
                    End Select
                    If addressLines(c, 1) = StringDecoder.Decode("Bűɣʹ") Or addressLines(c, 1) = StringDecoder.Decode("LŦɰͳ") Then
                        addressLines(c, 3) = addressLines(c, 3) + StringDecoder.Decode("!") + addressLines(c, 2)
                        addressLines(c, 1) = StringDecoder.Decode("")
                        addressLines(c, 2) = StringDecoder.Decode("")
                    ElseIf addressLines(c, 1) = StringDecoder.Decode("") Then
                        addressLines(c, 1) = StringDecoder.Decode("")
                        addressLines(c, 2) = StringDecoder.Decode("") + addressLines(c, 2)
                    End If

                    addressLines(c, 4) = drs("strasse")
                    addressLines(c, 5) = drs(StringDecoder.Decode("sŮɻ")) + StringDecoder.Decode("!") + drs(StringDecoder.Decode("lŰɵ"))
                    If addressLines(c, 3) = StringDecoder.Decode("") Then
                        addressLines(c, 3) = addressLines(c, 2)
                        addressLines(c, 2) = addressLines(c, 1)
                        addressLines(c, 1) = StringDecoder.Decode("")
                    End If
                    If addressLines(c, 2) = StringDecoder.Decode("") Then
                        addressLines(c, 2) = addressLines(c, 1)
                        addressLines(c, 1) = StringDecoder.Decode("")
                    End If
                    Select Case drs(StringDecoder.Decode("oũɻ"))
                        Case StringDecoder.Decode(""), StringDecoder.Decode("E")
                            addressLines(c, 6) = StringDecoder.Decode("")
                        Case StringDecoder.Decode("EŃ")
                            addressLines(c, 6) = StringDecoder.Decode("")
                        Case StringDecoder.Decode("@")
                            addressLines(c, 6) = StringDecoder.Decode("")
                        Case StringDecoder.Decode("Vőɀ")
                            addressLines(c, 6) = StringDecoder.Decode("Vőɀ")
                        Case StringDecoder.Decode("Lō")
                            addressLines(c, 6) = StringDecoder.Decode("")
                        Case StringDecoder.Decode("G")
                            addressLines(c, 6) = StringDecoder.Decode("")
                        Case StringDecoder.Decode("Aś")
                            addressLines(c, 6) = StringDecoder.Decode("")
                        Case StringDecoder.Decode("M")
                            addressLines(c, 6) = StringDecoder.Decode("")
                        Case StringDecoder.Decode("FŊ")
                            addressLines(c, 6) = StringDecoder.Decode("")
                        Case StringDecoder.Decode("Aŉ")
                            addressLines(c, 6) = StringDecoder.Decode("")
                        Case StringDecoder.Decode("Rō")
                            addressLines(c, 6) = StringDecoder.Decode("Uŋɏ͇я")
                        Case StringDecoder.Decode("C")
                            addressLines(c, 6) = StringDecoder.Decode("")
                        Case Else
                            addressLines(c, 6) = drs(StringDecoder.Decode("oũɻ"))
                    End Select
                    customerNumbers(c) = drs("Kunde")
                    invoiceNumbers(c) = drs("rechnungsnummer").ToString
                    ' Left-pads the invoice number with a decoded padding character to at least
                    ' five characters. For example, 42 becomes five characters, and a
                    ' one-character prefix then gives six characters, which triggers one more pad
                    ' to seven.
                    Do While invoiceNumbers(c).Length < 5
                        invoiceNumbers(c) = StringDecoder.Decode("1") + invoiceNumbers(c)
                    Loop
                    invoiceNumbers(c) = drs(StringDecoder.Decode("hūɭͣѵ")).ToString + invoiceNumbers(c)
                    If invoiceNumbers(c).Length = 6 Then
                        invoiceNumbers(c) = StringDecoder.Decode("1") + invoiceNumbers(c)
                    End If
                    ' Two more database values and a decoded prefix are prepended, in that order,
                    ' to form the printed invoice number.
                    invoiceNumbers(c) = drs(StringDecoder.Decode("nŢɪͳ")).ToString + invoiceNumbers(c)
                    invoiceNumbers(c) = StringDecoder.Decode("Pņ") + invoiceNumbers(c)
                    ' Keeps only the first ten characters of each date's string form; a shorter
                    ' string makes Substring throw, which is caught by the outer handler.
                    invoiceDates(c) = drs("Datum").ToString.Substring(0, 10)
                    deliveryDates(c) = drs("lieferdatum").ToString.Substring(0, 10)
                    notes(c) = drs("bemerkung")
                    ' With a cash discount, the footer begins with the days and the percentage;
                    ' the discounted amount is appended after the totals are computed.
                    If skonto > 0 Then
                        footerTexts(c) = StringDecoder.Decode("") + drs("skontotage").ToString + StringDecoder.Decode("") + skonto.ToString + StringDecoder.Decode("'ġ")
                    Else
                        footerTexts(c) = StringDecoder.Decode("")
                    End If
                    ' The invoice type picks a template pair: slots 1/2 or 3/4 for the first two
                    ' branches, otherwise 5/6 or 7/8 depending on FormDataLoader.ContractExists
                    ' for the customer key.
                    If drs("rechnungsart") = StringDecoder.Decode("") Then
                        introTexts(c) = wi(1)
                        closingTexts(c) = wi(2)
                    ElseIf drs("rechnungsart") = StringDecoder.Decode("") Then
                        introTexts(c) = wi(3)
                        closingTexts(c) = wi(4)

                        ' Each placeholder is replaced only at its first occurrence. Contains
                        ' guarantees that the character-by-character scan stops inside the string.
                        If closingTexts(c).Contains(StringDecoder.Decode("%ŧɥͭѩԢ")) = True Then
                            pos = -1
                            found = False
                            Do Until found = True
                                pos = pos + 1
                                If closingTexts(c).Substring(pos, 6) = StringDecoder.Decode("%ŧɥͭѩԢ") Then
                                    found = True
                                End If
                            Loop
                            ' The result is the text before the token, then the value, then the
                            ' text after the token. For example, a six-character token at position
                            ' 10 of a 30-character text keeps Substring(0, 10) and Substring(16,
                            ' 14).
                            closingTexts(c) = closingTexts(c).Substring(0, pos) + drs(StringDecoder.Decode("fŢɬͪ")).ToString + closingTexts(c).Substring(pos + 6, closingTexts(c).Length - 6 - pos)
                        End If
                        If closingTexts(c).Contains(StringDecoder.Decode("&ůɷͭТ")) = True Then
                            pos = -1
                            found = False
                            Do Until found = True
                                pos = pos + 1
                                If closingTexts(c).Substring(pos, 5) = StringDecoder.Decode("&ůɷͭТ") Then
                                    found = True
                                End If
                            Loop
                            closingTexts(c) = closingTexts(c).Substring(0, pos) + drs("Datum").ToString + closingTexts(c).Substring(pos + 5, closingTexts(c).Length - 5 - pos)
                        End If
                        If closingTexts(c).Contains(StringDecoder.Decode("")) = True Then
                            pos = -1
                            found = False
                            Do Until found = True
                                pos = pos + 1
                                If closingTexts(c).Substring(pos, 5) = StringDecoder.Decode("") Then
                                    found = True
                                End If
                            Loop
                            closingTexts(c) = closingTexts(c).Substring(0, pos) + drs(StringDecoder.Decode("aŮɻ")).ToString + closingTexts(c).Substring(pos + 5, closingTexts(c).Length - 5 - pos)
                        End If
                    Else
                        If Not FormDataLoader.ContractExists(ada) Then
                            introTexts(c) = wi(5)
                            closingTexts(c) = wi(6)
                        Else
                            introTexts(c) = wi(7)
                            closingTexts(c) = wi(8)
                        End If
                    End If
                Loop
                drs.Close()
                ' Counters are cleared per invoice; roundedNetTotal is a form field, so without
                ' this reset it would carry into the next invoice.
                _lineCounts(c) = 0
                grossTotals(c) = 0
                taxTotals(c) = 0
                netTotals(c) = 0
                roundedNetTotal = 0
                ' Non-fee positions are loaded first and fee positions afterwards, ordered by
                ' PosNr, so fees always receive the highest running numbers.
                sqlc = New SqlClient.SqlCommand("SELECT * FROM Positionen WHERE ISNULL(Gruppe, '') <> 'Gebühr' AND Kunde = " + CStr(ada), dbs)
                drs = sqlc.ExecuteReader
                Do While drs.Read = True
                    price = drs("Preis")
                    unitPrice = price
                    taxRate = drs("MwSt")
                    ' The count is incremented first, so the running number and the array index
                    ' both start at 1.
                    _lineCounts(c) = _lineCounts(c) + 1
                    discount1 = drs("Rabatt1")
                    discount3 = drs("Rabatt3")
                    discount2 = drs("Rabatt2")
                    _lineData(c, _lineCounts(c), 1) = CStr(_lineCounts(c))
                    _lineData(c, _lineCounts(c), 2) = drs("Artikel")
                    _lineData(c, _lineCounts(c), 3) = drs(StringDecoder.Decode("jŢɯͤ"))
                    If drs("Zusatztext") <> StringDecoder.Decode("") Then
                        _lineData(c, _lineCounts(c), 4) = drs("Zusatztext")
                    Else
                        _lineData(c, _lineCounts(c), 4) = StringDecoder.Decode("")
                    End If
                    If discount1 = 0 Then
                        _lineData(c, _lineCounts(c), 5) = StringDecoder.Decode("")
                        discountAmount1 = 0
                    Else
                        _lineData(c, _lineCounts(c), 5) = StringDecoder.Decode("") + FormDataLoader.FormatFixedLengthCode(discount1, 2, 2) + StringDecoder.Decode("#ĥɲͬѬԡ") + FormDataLoader.FormatFixedLengthCode(Math.Round(price, 2), 6, 2) + StringDecoder.Decode("%↨ȣ̿С")
                        _lineData(c, _lineCounts(c), 5) = _lineData(c, _lineCounts(c), 5) + FormDataLoader.FormatFixedLengthCode(Math.Round(price * discount1 / 100, 2), 6, 2) + StringDecoder.Decode("""↭")
                        discountAmount1 = price * discount1 / 100
                        price = price - (price * discount1 / 100)
                    End If
                    If discount2 = 0 Then
                        _lineData(c, _lineCounts(c), 6) = StringDecoder.Decode("")
                        discountAmount2 = 0
                    Else
                        _lineData(c, _lineCounts(c), 6) = StringDecoder.Decode("") + FormDataLoader.FormatFixedLengthCode(discount2, 2, 2) + StringDecoder.Decode("#ĥɲͬѬԡ") + FormDataLoader.FormatFixedLengthCode(Math.Round(price, 2), 6, 2) + StringDecoder.Decode("%↨ȣ̿С")
                        _lineData(c, _lineCounts(c), 6) = _lineData(c, _lineCounts(c), 6) + FormDataLoader.FormatFixedLengthCode(Math.Round(price * discount2 / 100, 2), 6, 2) + StringDecoder.Decode("""↭")
                        discountAmount2 = price * discount2 / 100
                        price = price - (price * discount2 / 100)
                    End If
                    If discount3 = 0 Then
                        _lineData(c, _lineCounts(c), 7) = StringDecoder.Decode("")
                        discountAmount3 = 0
                    Else
                        _lineData(c, _lineCounts(c), 7) = PREISEINGABE_INDETAIL + StringDecoder.Decode("!") + FormDataLoader.FormatFixedLengthCode(discount3, 2, 2) + StringDecoder.Decode("#ĥɲͬѬԡ") + FormDataLoader.FormatFixedLengthCode(Math.Round(price, 2), 6, 2) + StringDecoder.Decode("%↨ȣ̿С")
                        _lineData(c, _lineCounts(c), 7) = _lineData(c, _lineCounts(c), 7) + FormDataLoader.FormatFixedLengthCode(Math.Round(price * discount3 / 100, 2), 6, 2) + StringDecoder.Decode("""↭")
                        discountAmount3 = price * discount3 / 100
                        price = price - (price * discount3 / 100)
                    End If
                    If discount3 + discount1 + discount2 = 0 Then
                        _lineData(c, _lineCounts(c), 8) = StringDecoder.Decode("")
                    Else
                        _lineData(c, _lineCounts(c), 8) = StringDecoder.Decode("") + FormDataLoader.FormatFixedLengthCode(Math.Round(price, 2), 6, 2) + StringDecoder.Decode("""↭")
                    End If
                    qty = drs(StringDecoder.Decode("hšɭͥѤ"))
                    ' Per-unit discount amounts are scaled by the quantity so that they are line
                    ' totals like the rounded net.
                    discountAmount1 = discountAmount1 * qty
                    discountAmount2 = discountAmount2 * qty
                    discountAmount3 = discountAmount3 * qty
                    ' For example, price 1.00, discount 33.3 % and quantity 3 give a net of 2.001,
                    ' rounded to 2.00. The discount line total is 0.999, so the difference is
                    ' -0.001 and the discount becomes 1.000; the printed discount plus net then
                    ' equals the 3.00 line amount.
                    roundingDifference = Math.Round(qty * price, 2) - (qty * unitPrice - discountAmount1 - discountAmount2 - discountAmount3)

                    ' The correction goes to the last discount that has a positive amount,
                    ' checking discount 3, then 2, then 1; with no discount the difference is left
                    ' unused.
                    If discountAmount3 > 0 Then
                        discountAmount3 = discountAmount3 - roundingDifference
                    ElseIf discountAmount2 > 0 Then
                        discountAmount2 = discountAmount2 - roundingDifference
                    ElseIf discountAmount1 > 0 Then
                        discountAmount1 = discountAmount1 - roundingDifference
                    End If

                    If discountAmount1 = 0 Then
                        _taxLineData(c, _lineCounts(c), 1) = StringDecoder.Decode("")
                    Else
                        ' The amount is rounded to three places and its last character is dropped,
                        ' so 1.234 prints as 1.23; this truncates rather than rounding a second
                        ' time.
                        tig = Math.Round(discountAmount1, 3)
                        amountText = tig.ToString
                        _taxLineData(c, _lineCounts(c), 1) = StringDecoder.Decode("/ġ") + amountText.Substring(0, amountText.Length - 1) + StringDecoder.Decode("""↭")
                    End If
                    If discountAmount2 = 0 Then
                        _taxLineData(c, _lineCounts(c), 2) = StringDecoder.Decode("")
                    Else
                        tig = Math.Round(discountAmount2, 3)
                        amountText = tig.ToString
                        _taxLineData(c, _lineCounts(c), 2) = StringDecoder.Decode("/ġ") + amountText.Substring(0, amountText.Length - 1) + StringDecoder.Decode("""↭")
                    End If

                    If discountAmount3 = 0 Then
                        _taxLineData(c, _lineCounts(c), 3) = StringDecoder.Decode("")
                    Else
                        tig = Math.Round(discountAmount3, 3)
                        amountText = tig.ToString
                        _taxLineData(c, _lineCounts(c), 3) = StringDecoder.Decode("/ġ") + amountText.Substring(0, amountText.Length - 1) + StringDecoder.Decode("""↭")
                    End If
                    _lineData(c, _lineCounts(c), 9) = FormDataLoader.FormatDecimalTrimmed(qty, 5, 3)
                    _lineData(c, _lineCounts(c), 10) = FormDataLoader.FormatFixedLengthCode(Math.Round(unitPrice, 2), 7, 2) + StringDecoder.Decode("""↭")

                    netAmount = qty * price
                    ' Column 11 shows the undiscounted amount (quantity times original price),
                    ' while the totals use the discounted net.
                    lineAmount = qty * unitPrice
                    _lineData(c, _lineCounts(c), 11) = FormDataLoader.FormatFixedLengthCode(Math.Round(lineAmount, 2), 7, 2) + StringDecoder.Decode("""↭")
                    _lineData(c, _lineCounts(c), 12) = FormDataLoader.FormatDecimalTrimmed(taxRate, 3, 2) + StringDecoder.Decode("""Ĥ")

                    ' netTotals and taxTotals accumulate unrounded values, with tax computed per
                    ' line on the unrounded net; roundedNetTotal accumulates the per-line rounded
                    ' nets.
                    netTotals(c) = netTotals(c) + netAmount
                    roundedNetTotal = roundedNetTotal + Math.Round(netAmount, 2)

                    taxTotals(c) = taxTotals(c) + (netAmount * taxRate / 100)
                Loop
                drs.Close()
                sqlc = New SqlClient.SqlCommand("SELECT * FROM Positionen WHERE Gruppe = 'Gebühr' AND Kunde = " + CStr(ada) + " ORDER BY PosNr", dbs)
                drs = sqlc.ExecuteReader
                Do While drs.Read = True
                    price = drs("Preis")
                    taxRate = drs("MwSt")
                    _lineCounts(c) = _lineCounts(c) + 1
                    discount1 = drs("Rabatt1")
                    discount3 = drs("Rabatt3")
                    discount2 = drs("Rabatt2")
                    _lineData(c, _lineCounts(c), 1) = CStr(_lineCounts(c))
                    _lineData(c, _lineCounts(c), 2) = drs("Artikel")
                    _lineData(c, _lineCounts(c), 3) = drs(StringDecoder.Decode("jŢɯͤ"))
                    If drs("Zusatztext") <> StringDecoder.Decode("") Then
                        _lineData(c, _lineCounts(c), 4) = drs("Zusatztext")
                    Else
                        _lineData(c, _lineCounts(c), 4) = StringDecoder.Decode("")
                    End If
                    _lineData(c, _lineCounts(c), 5) = StringDecoder.Decode("")
                    _lineData(c, _lineCounts(c), 6) = StringDecoder.Decode("")
                    _lineData(c, _lineCounts(c), 7) = StringDecoder.Decode("")
                    _lineData(c, _lineCounts(c), 8) = StringDecoder.Decode("")
                    qty = drs(StringDecoder.Decode("hšɭͥѤ"))
                    _lineData(c, _lineCounts(c), 9) = FormDataLoader.FormatDecimalTrimmed(qty, 5, 3)
                    _lineData(c, _lineCounts(c), 10) = FormDataLoader.FormatFixedLengthCode(Math.Round(price, 2), 7, 2) + StringDecoder.Decode("""↭")
                    netAmount = qty * price
                    _lineData(c, _lineCounts(c), 11) = FormDataLoader.FormatFixedLengthCode(Math.Round(netAmount, 2), 7, 2) + StringDecoder.Decode("""↭")
                    _lineData(c, _lineCounts(c), 12) = FormDataLoader.FormatDecimalTrimmed(taxRate, 3, 2) + StringDecoder.Decode("""Ĥ")

                    netTotals(c) = netTotals(c) + netAmount
                    roundedNetTotal = roundedNetTotal + Math.Round(netAmount, 2)

                    taxTotals(c) = taxTotals(c) + (netAmount * taxRate / 100)
                Loop
                drs.Close()
                ' Gross is rounded once from the unrounded sums. Net is then replaced by the sum
                ' of rounded line nets, and tax becomes the remainder, so the printed net and tax
                ' always add up to the printed gross. For example, nets 10.004 and 5.004 at 19 %
                ' give gross 17.86, net 15.00 and tax 2.86.
                grossTotals(c) = Math.Round(netTotals(c) + taxTotals(c), 2)
                netTotals(c) = roundedNetTotal
                taxTotals(c) = grossTotals(c) - roundedNetTotal

                ' The cash-discounted payment amount is the gross minus skonto percent; for
                ' example, 17.86 at 2 % gives 17.5028 before formatting.
                If skonto > 0 Then
                    footerTexts(c) = footerTexts(c) + StringDecoder.Decode("") + FormDataLoader.FormatFixedLengthCode(grossTotals(c) - (grossTotals(c) * skonto / 100), 5, 2) + StringDecoder.Decode("$↯ȫ̯")
                End If
            Next
            dbs.Close()

        Catch exx As Exception
            ' Any failure in the database work is passed to FormDataLoader.ReportError; invoices
            ' loaded before the failure stay in the arrays and are still printed.
            FormDataLoader.ReportError(exx)
        End Try
    End Sub

End Class
