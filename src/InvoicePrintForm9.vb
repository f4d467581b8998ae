' Loads invoice headers, customer addresses, line items and customer fee positions from SQL Server
' for the rows of the contract form's grid, then prints them through PrintDocument1, with each
' invoice starting on a new page. PrintInvoice runs the steps in order: it hides the form, fills
' the per-invoice arrays in LoadInvoiceData, shows the print dialog and closes the form. Layout
' offsets and the switches for each header block come from the firma table and are kept in fields
' that the page handler reads. PrintPageContent runs once per physical page and resumes from the
' shared cursor fields pcount, intausgabe and pagenumber, so ShowPrintDialog must reset them
' before printing starts. An invoice that does not fit on one page continues on follow-up pages
' that use a shorter continuation header, and its totals block is printed after its last line.
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Public Class InvoicePrintForm9
    ''' <summary>
    ''' Print type. A value of 1 loads only the selected grid rows; any other value loads every row.
    ''' </summary>
    Dim hdtyp As Long
    ''' <summary>
    ''' Height, in page units, to reserve for the next line and its sub-lines. It is compared
    ''' against the page limit to decide on a page break.
    ''' </summary>
    Dim res As Integer = 1
    Dim articleCount As Integer
    ''' <summary>
    ''' Loop index over the sub-line columns 4 to 8 while reserving height.
    ''' </summary>
    Dim hyp As Integer
    Dim posten As Integer
    ''' <summary>
    ''' Running sum of the line totals of the current invoice, each rounded to 2 decimals. At the
    ''' end it replaces summenetto so that the printed net total matches the printed line totals.
    ''' </summary>
    Dim nettosumme As Decimal
    Dim sozahlbim As String
    Dim sozahlort As String
    Dim ldetailtyp As Long
    ''' <summary>
    ''' One-based index of the next line to print for invoice pcount. It survives between PrintPage
    ''' calls so that a continuation page resumes where the previous page stopped.
    ''' </summary>
    Dim intausgabe As Integer
    ''' <summary>
    ''' Indexed as (invoice, line, column). Columns: 1 line number, 2 article, 3 name, 4 extra text,
    ''' 5 to 7 discount sub-lines, 8 price after discounts, 9 quantity, 10 unit price, 11 line
    ''' total, 12 tax rate. Index 0 is never written in any dimension because every counter starts
    ''' at 1.
    ''' </summary>
    Public _invoiceLines(1000, 200, 12) As String
    ''' <summary>
    ''' Number of lines per invoice, with position rows and fee rows counted together.
    ''' </summary>
    Public _lineCounts(1000) As Long
    ''' <summary>
    ''' After loading, holds the net total as the sum of the rounded line totals.
    ''' </summary>
    Dim summenetto(1000) As Decimal
    ''' <summary>
    ''' After loading, holds the tax amount, computed as gross minus net.
    ''' </summary>
    Dim sumbrutto(1000) As Decimal
    ''' <summary>
    ''' Gross total, rounded to 2 decimals.
    ''' </summary>
    Dim sumgesamt(1000) As Decimal
    ''' <summary>
    ''' Payment-terms text per invoice, printed below the totals. It stays at the decoded default
    ''' when the header percentage is zero.
    ''' </summary>
    Dim rabatttext(1000) As String
    ''' <summary>
    ''' Number of invoices (grid rows) to print, not the number of physical pages.
    ''' </summary>
    Public _pageCount As Integer
    ''' <summary>
    ''' Page number within the current invoice. A value of 1 selects the first-page header and the
    ''' first-page bottom limit.
    ''' </summary>
    Dim pagenumber As Long
    Dim lblart As Long
    Dim kbz As String
    Dim pagesum As String
    ''' <summary>
    ''' Six address lines per invoice. They are drawn top to bottom in slots 1 to 6 on the first
    ''' page.
    ''' </summary>
    Dim desc(1000, 6) As String
    ''' <summary>
    ''' Invoice number, left-padded to 11 characters and then prefixed.
    ''' </summary>
    Dim rechnung(1000) As String
    Dim vertreter(1000) As String
    ''' <summary>
    ''' Invoice date, taken as the first ten characters of the header date.
    ''' </summary>
    Dim kuz(1000) As String
    Dim lef(1000) As String
    ''' <summary>
    ''' Salutation line, printed above the tarife text on the first page.
    ''' </summary>
    Dim anfbez(1000) As String
    ''' <summary>
    ''' The text from tarife entry 10, copied to every invoice.
    ''' </summary>
    Dim srabatt(1000) As String
    Dim bemerkung(1000) As String
    ''' <summary>
    ''' One-based index of the invoice currently being printed. It runs past _pageCount once the
    ''' last invoice is done.
    ''' </summary>
    Dim pcount As Integer
    ''' <summary>
    ''' Set to True to end the line loop of the current page, whether the page is full or the
    ''' invoice is finished. It is reset when more pages follow.
    ''' </summary>
    Dim botext As Boolean
    ''' <summary>
    ''' Header-block switches read from firma. Each is True only when its column equals the same
    ''' decoded constant.
    ''' </summary>
    Dim lneued As Boolean
    Dim lndeukdnr As Boolean
    Dim lndeubez As Boolean
    Dim lndeuleft As Boolean
    Dim lndeuvertret As Boolean
    Dim lndeukuz As Boolean
    Dim lndeuth As Boolean
    Dim lndeurabatt As Boolean
    ''' <summary>
    ''' Vertical positions read from firma. Each becomes a page offset through (value minus a fixed
    ''' base) times linienhabstand in PrintPageContent.
    ''' </summary>
    Dim lkundnschrift As Decimal
    Dim lkundnr As Decimal
    Dim lkundbez As Decimal
    Dim lkundlef As Decimal
    Dim lkundvertret As Decimal
    Dim lkundkuz As Decimal
    Dim artikelhabstand As Decimal
    Dim lKopfmengeabstand As Decimal
    Dim lfolgevertret As Decimal
    Dim lrabatt As Decimal
    Dim lKopfmenge3abstand As Decimal
    Dim lfolgeabstand As Decimal

    Sub New()

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The form is hidden and pending window messages are processed so that it disappears before
    ''' the blocking database work and the modal dialog. hdtyp must be set before LoadInvoiceData,
    ''' which reads it to choose the grid rows, and the arrays must be filled before ShowPrintDialog
    ''' starts printing.
    ''' </summary>
    Public Sub PrintInvoice(ByVal DruckTyp As Long)
        Me.Visible = False
        Windows.Forms.Application.DoEvents()
        hdtyp = DruckTyp
        LoadInvoiceData()
        ShowPrintDialog()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the whole form with a vertical gradient running dark grey, light grey, dark grey,
    ''' starting 24 units from the top. The red and blue end colours passed to the constructor are
    ''' overridden by InterpolationColors.
    ''' </summary>
    Private Sub druck_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim r1 As New Rectangle(0, 0, Me.Width - 1, Me.Height - 1)
        Dim cb As Drawing2D.ColorBlend
        Dim br As New Drawing2D.LinearGradientBrush(New Point(0, 24), New Point(0, Me.Height - 1), Color.Red, Color.Blue)
        br.WrapMode = Drawing2D.WrapMode.TileFlipX
        cb = New Drawing2D.ColorBlend()

        cb.Colors = New Color() {Color.DarkGray, Color.Gainsboro, Color.DarkGray}
        cb.Positions = New Single() {0.0F, 0.5F, 1.0F}
        br.InterpolationColors = cb
        ' Paint the background of the form using
        ' the LinearGradientBrush.
        e.Graphics.FillRectangle(br, r1)

    End Sub

    ''' <summary>
    ''' Called by PrintDocument1 for every physical page. It draws either the first-page header
    ''' blocks or the continuation header, then the column header bar, then lines from intausgabe
    ''' onward until the page is full. Once an invoice's lines are exhausted, it draws the totals
    ''' and remarks and advances pcount to the next invoice. HasMorePages is set while pcount has
    ''' not passed _pageCount.
    ''' </summary>
    Public Sub PrintPageContent(ByVal sender As Object, _
        ByVal e As System.Drawing.Printing.PrintPageEventArgs) _
        Handles PrintDocument1.PrintPage

        ' Six fonts share one decoded family name: 15pt bold, 8pt bold, 8pt regular, 9pt bold, 9pt
        ' regular and 6pt regular. The 6pt font is used for sub-lines.
        Dim newFont As New Font(StringDecoder.Decode(""), 15, FontStyle.Bold)
        Dim newFont1 As New Font(StringDecoder.Decode(""), 8, FontStyle.Bold)
        Dim newFont2 As New Font(StringDecoder.Decode(""), 8, FontStyle.Regular)
        Dim newFont3 As New Font(StringDecoder.Decode(""), 9, FontStyle.Bold)
        Dim newFont9 As New Font(StringDecoder.Decode(""), 9, FontStyle.Regular)
        Dim newFont10 As New Font(StringDecoder.Decode(""), 6, FontStyle.Regular)
        ' Scale factor that turns a stored firma position, minus its base, into page units.
        ' Example: lkundnschrift 66.5 gives (66.5 - 56.5) * 3.941 = 39.4, stored in the Integer
        ' hguy as 39, so the address starts at y 219 instead of 180.
        Dim linienhabstand As Decimal = 3.94097222222222D
        Dim brush2 As New SolidBrush(Color.LightGray)
        Dim ps As PageSettings = e.PageSettings
        Dim hguy As Integer
        Dim r2 As Rectangle
        Dim rec As RectangleF
        Dim sf As StringFormat


        ' Only the first page of an invoice carries the address and reference blocks. Later pages
        ' show only the invoice number and page number.
        If pagenumber = 1 Then
            If lneued = True Then
                ' Six address lines, 20 units apart. A stored value equal to the base 56.5 leaves
                ' them at y 180 to 280.
                hguy = (CType(lkundnschrift, Double) - 56.5) * linienhabstand
                e.Graphics.DrawString(desc(pcount, 1), newFont3, Brushes.Black, 80, 180 + hguy)
                e.Graphics.DrawString(desc(pcount, 2), newFont3, Brushes.Black, 80, 200 + hguy)
                e.Graphics.DrawString(desc(pcount, 3), newFont3, Brushes.Black, 80, 220 + hguy)
                e.Graphics.DrawString(desc(pcount, 4), newFont3, Brushes.Black, 80, 240 + hguy)
                e.Graphics.DrawString(desc(pcount, 5), newFont3, Brushes.Black, 80, 260 + hguy)
                e.Graphics.DrawString(desc(pcount, 6), newFont3, Brushes.Black, 80, 280 + hguy)
            End If
            If lndeukdnr = True Then
                hguy = (CType(lkundnr, Double) - 92.5) * linienhabstand
                ' Draws only a decoded constant in the 15pt bold font, at 340 plus the offset.
                e.Graphics.DrawString(StringDecoder.Decode(""), newFont, Brushes.Black, 80, 340 + hguy)
            End If
            If lndeuleft = True Then
                ' Each reference row pairs a value rectangle spanning x 250 to 744 with a label
                ' rectangle spanning x 230 to 632. Both are right-aligned and bottom-aligned, so
                ' label and value share a baseline and the value ends at the right margin.
                hguy = (CType(lkundlef, Double) - 91.5) * linienhabstand
                r2 = New Rectangle(250, 335 + hguy, 494, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Far
                e.Graphics.DrawString(rechnung(pcount), newFont9, Brushes.Black, r2, sf)
                e.Graphics.DrawRectangle(Pens.Transparent, r2)
                r2 = New Rectangle(230, 335 + hguy, 402, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Far
                e.Graphics.DrawString(StringDecoder.Decode(""), newFont9, Brushes.Black, r2, sf)
                e.Graphics.DrawRectangle(Pens.Transparent, r2)
            End If
            If lndeuvertret = True Then
                ' Same two-rectangle pattern 15 units lower, for the representative.
                hguy = (CType(lkundvertret, Double) - 95.5) * linienhabstand
                r2 = New Rectangle(250, 350 + hguy, 494, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Far
                e.Graphics.DrawString(vertreter(pcount), newFont9, Brushes.Black, r2, sf)
                e.Graphics.DrawRectangle(Pens.Transparent, r2)
                r2 = New Rectangle(230, 350 + hguy, 402, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Far
                e.Graphics.DrawString(StringDecoder.Decode(""), newFont9, Brushes.Black, r2, sf)
                e.Graphics.DrawRectangle(Pens.Transparent, r2)
            End If
            If lndeukuz = True Then
                ' Same pattern another 15 units lower, for the invoice date.
                hguy = (CType(lkundkuz, Double) - 99.5) * linienhabstand
                r2 = New Rectangle(250, 365 + hguy, 494, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Far
                e.Graphics.DrawString(kuz(pcount), newFont9, Brushes.Black, r2, sf)
                e.Graphics.DrawRectangle(Pens.Transparent, r2)
                r2 = New Rectangle(230, 365 + hguy, 402, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Far
                e.Graphics.DrawString(StringDecoder.Decode(""), newFont9, Brushes.Black, r2, sf)
                e.Graphics.DrawRectangle(Pens.Transparent, r2)
            End If
            If lndeubez = True Then
                ' Salutation at y 450 plus the offset, then the tarife text inside a 680 by 40 box
                ' starting 30 units lower. Text longer than the box is clipped by DrawString's
                ' layout rectangle.
                hguy = (lkundbez - 120) * linienhabstand
                e.Graphics.DrawString(anfbez(pcount), newFont9, Brushes.Black, 60, 450 + hguy)
                r2 = New Rectangle(60, 480 + hguy, 680, 40)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Near
                sf.LineAlignment = StringAlignment.Near
                e.Graphics.DrawString(srabatt(pcount), newFont9, Brushes.Black, r2, sf)
                e.Graphics.DrawRectangle(Pens.Transparent, r2)
            End If
        Else
            If lndeuth = True Then
                ' On continuation pages the invoice number is left-aligned from x 633, beside a
                ' right-aligned label that ends at x 632.
                hguy = (CType(lfolgevertret, Double) - 91.5) * linienhabstand
                r2 = New Rectangle(633, 335 + hguy, 633, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Near
                sf.LineAlignment = StringAlignment.Far
                e.Graphics.DrawString(rechnung(pcount), newFont9, Brushes.Black, r2, sf)
                e.Graphics.DrawRectangle(Pens.Transparent, r2)
                r2 = New Rectangle(230, 335 + hguy, 402, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Far
                e.Graphics.DrawString(StringDecoder.Decode(""), newFont9, Brushes.Black, r2, sf)
                e.Graphics.DrawRectangle(Pens.Transparent, r2)
            End If
            If lndeurabatt = True Then
                ' Prints the page number within the current invoice, which restarts at 1 for each
                ' invoice.
                hguy = (CType(lrabatt, Double) - 95.5) * linienhabstand
                r2 = New Rectangle(633, 350 + hguy, 50, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Near
                sf.LineAlignment = StringAlignment.Far
                e.Graphics.DrawString(CStr(pagenumber), newFont9, Brushes.Black, r2, sf)
                e.Graphics.DrawRectangle(Pens.Transparent, r2)
                r2 = New Rectangle(230, 350 + hguy, 402, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Far
                e.Graphics.DrawString(StringDecoder.Decode(""), newFont9, Brushes.Black, r2, sf)
                e.Graphics.DrawRectangle(Pens.Transparent, r2)
            End If
        End If

        ' Top of the column header bar: 550 plus an offset on the first page, or 410 plus an
        ' offset on follow-up pages. ldetailtyp is then reused as the running y cursor for the
        ' rest of the page.
        If pagenumber = 1 Then
            hguy = (CType(artikelhabstand, Double) - 144.5) * linienhabstand
            ldetailtyp = 550 + hguy
        Else
            hguy = (lKopfmenge3abstand - 109) * linienhabstand
            ldetailtyp = 410 + hguy
        End If

        ' The header bar is 680 wide, filled grey and outlined. Its cells split at x 60, 100, 160,
        ' 465, 520, 580, 660 and 740, and each cell is labelled with a decoded constant.
        rec = New RectangleF(60, ldetailtyp, 680, 20)
        e.Graphics.FillRectangle(Brushes.LightGray, rec)
        r2 = New Rectangle(60, ldetailtyp, 680, 20)
        e.Graphics.DrawRectangle(Pens.Black, r2)
        'First Column
        r2 = New Rectangle(60, ldetailtyp, 40, 20)
        sf = New StringFormat
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        e.Graphics.DrawString(StringDecoder.Decode("Sōɒ"), newFont1, Brushes.Black, r2, sf)
        e.Graphics.DrawRectangle(Pens.Black, r2)
        'Second Column
        r2 = New Rectangle(100, ldetailtyp, 60, 20)
        sf = New StringFormat
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        e.Graphics.DrawString(StringDecoder.Decode(""), newFont1, Brushes.Black, r2, sf)
        e.Graphics.DrawRectangle(Pens.Black, r2)
        'Third Column
        r2 = New Rectangle(465, ldetailtyp, 55, 20)
        sf = New StringFormat
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        e.Graphics.DrawString(StringDecoder.Decode("IŴɑ͵"), newFont1, Brushes.Black, r2, sf)
        e.Graphics.DrawRectangle(Pens.Black, r2)
        'Fourth Column
        r2 = New Rectangle(660, ldetailtyp, 80, 20)
        sf = New StringFormat
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        e.Graphics.DrawString(StringDecoder.Decode("VűɮͯѤ"), newFont1, Brushes.Black, r2, sf)
        e.Graphics.DrawRectangle(Pens.Black, r2)
        'Fifth Column
        r2 = New Rectangle(580, ldetailtyp, 80, 20)
        sf = New StringFormat
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        e.Graphics.DrawString(StringDecoder.Decode(""), newFont1, Brushes.Black, r2, sf)
        e.Graphics.DrawRectangle(Pens.Black, r2)
        'Sixth Column
        r2 = New Rectangle(520, ldetailtyp, 60, 20)
        sf = New StringFormat
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        e.Graphics.DrawString(StringDecoder.Decode(""), newFont1, Brushes.Black, r2, sf)
        e.Graphics.DrawRectangle(Pens.Black, r2)
        'Seventh Column
        r2 = New Rectangle(160, ldetailtyp, 305, 20)
        sf = New StringFormat
        sf.Alignment = StringAlignment.Near
        sf.LineAlignment = StringAlignment.Center
        e.Graphics.DrawString(StringDecoder.Decode(""), newFont1, Brushes.Black, r2, sf)
        e.Graphics.DrawRectangle(Pens.Black, r2)
        ' The first line row starts 40 below the bar's top, which is the bar height of 20 plus a
        ' gap of 20.
        ldetailtyp = ldetailtyp + 40

        ' Each pass prints one invoice line or, once none remain, the totals block. Page breaks
        ' and invoice ends both leave the loop through botext.
        Do Until botext
            ' True while lines remain. An invoice with zero lines goes straight to the totals
            ' block.
            If intausgabe <= _lineCounts(pcount) Then
                'First Column
                r2 = New Rectangle(60, ldetailtyp, 40, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Center
                sf.LineAlignment = StringAlignment.Center
                ' Line number, centred in the first column.
                e.Graphics.DrawString(_invoiceLines(pcount, intausgabe, 1), newFont2, Brushes.Black, r2, sf)
                e.Graphics.DrawRectangle(Pens.Transparent, r2)
                'Second Column
                r2 = New Rectangle(100, ldetailtyp, 60, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Center
                sf.LineAlignment = StringAlignment.Center
                e.Graphics.DrawString(_invoiceLines(pcount, intausgabe, 2), newFont2, Brushes.Black, r2, sf)
                e.Graphics.DrawRectangle(Pens.Transparent, r2)
                'Artikelbezeichnung
                r2 = New Rectangle(160, ldetailtyp, 305, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Near
                sf.LineAlignment = StringAlignment.Center
                ' Name in the wide left-aligned column. The price and total rectangles below sit 5
                ' units left of their header cells.
                e.Graphics.DrawString(_invoiceLines(pcount, intausgabe, 3), newFont2, Brushes.Black, r2, sf)
                e.Graphics.DrawRectangle(Pens.Transparent, r2)
                'Menge *********************
                r2 = New Rectangle(520, ldetailtyp, 60, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Center
                sf.LineAlignment = StringAlignment.Center
                e.Graphics.DrawString(_invoiceLines(pcount, intausgabe, 9), newFont2, Brushes.Black, r2, sf)
                e.Graphics.DrawRectangle(Pens.Transparent, r2)
                'Einzelpreis *******************
                r2 = New Rectangle(575, ldetailtyp, 80, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Center
                e.Graphics.DrawString(_invoiceLines(pcount, intausgabe, 10), newFont2, Brushes.Black, r2, sf)
                e.Graphics.DrawRectangle(Pens.Transparent, r2)
                'Gesamtpreis *************
                r2 = New Rectangle(655, ldetailtyp, 80, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Center
                e.Graphics.DrawString(_invoiceLines(pcount, intausgabe, 11), newFont2, Brushes.Black, r2, sf)
                e.Graphics.DrawRectangle(Pens.Transparent, r2)
                r2 = New Rectangle(465, ldetailtyp, 55, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Center
                sf.LineAlignment = StringAlignment.Center
                ' Tax rate, drawn in the column between the name and the quantity.
                e.Graphics.DrawString(_invoiceLines(pcount, intausgabe, 12), newFont2, Brushes.Black, r2, sf)
                e.Graphics.DrawRectangle(Pens.Transparent, r2)


                'Zeilen 4-8
                If _invoiceLines(pcount, intausgabe, 4) <> StringDecoder.Decode("") Then
                    ldetailtyp = ldetailtyp + 15
                    r2 = New Rectangle(160, ldetailtyp, 305, 22)
                    sf = New StringFormat
                    sf.Alignment = StringAlignment.Near
                    sf.LineAlignment = StringAlignment.Center
                    e.Graphics.DrawString(_invoiceLines(pcount, intausgabe, 4), newFont10, Brushes.Black, r2, sf)
                    e.Graphics.DrawRectangle(Pens.Transparent, r2)
                End If
                If _invoiceLines(pcount, intausgabe, 5) <> StringDecoder.Decode("") Then
                    ldetailtyp = ldetailtyp + 15
                    r2 = New Rectangle(160, ldetailtyp, 305, 22)
                    sf = New StringFormat
                    sf.Alignment = StringAlignment.Near
                    sf.LineAlignment = StringAlignment.Center
                    e.Graphics.DrawString(_invoiceLines(pcount, intausgabe, 5), newFont10, Brushes.Black, r2, sf)
                    e.Graphics.DrawRectangle(Pens.Transparent, r2)
                End If
                If _invoiceLines(pcount, intausgabe, 6) <> StringDecoder.Decode("") Then
                    ldetailtyp = ldetailtyp + 15
                    r2 = New Rectangle(160, ldetailtyp, 305, 22)
                    sf = New StringFormat
                    sf.Alignment = StringAlignment.Near
                    sf.LineAlignment = StringAlignment.Center
                    e.Graphics.DrawString(_invoiceLines(pcount, intausgabe, 6), newFont10, Brushes.Black, r2, sf)
                    e.Graphics.DrawRectangle(Pens.Transparent, r2)
                End If

                If _invoiceLines(pcount, intausgabe, 7) <> StringDecoder.Decode("") Then
                    ldetailtyp = ldetailtyp + 15
                    r2 = New Rectangle(160, ldetailtyp, 305, 22)
                    sf = New StringFormat
                    sf.Alignment = StringAlignment.Near
                    sf.LineAlignment = StringAlignment.Center
                    e.Graphics.DrawString(_invoiceLines(pcount, intausgabe, 7), newFont10, Brushes.Black, r2, sf)
                    e.Graphics.DrawRectangle(Pens.Transparent, r2)
                End If

                If _invoiceLines(pcount, intausgabe, 8) <> StringDecoder.Decode("") Then
                    ldetailtyp = ldetailtyp + 15
                    r2 = New Rectangle(160, ldetailtyp, 305, 22)
                    sf = New StringFormat
                    sf.Alignment = StringAlignment.Near
                    sf.LineAlignment = StringAlignment.Center
                    e.Graphics.DrawString(_invoiceLines(pcount, intausgabe, 8), newFont10, Brushes.Black, r2, sf)
                    e.Graphics.DrawRectangle(Pens.Transparent, r2)
                End If

                ' Moves to the next line, 30 units below the last drawn row.
                intausgabe = intausgabe + 1
                ldetailtyp = ldetailtyp + 30
                'Spaltenhöhe
                If pagenumber = 1 Then
                    ' hguy is reused here as the bottom-limit adjustment, so the page limit is
                    ' 1050 plus (26 minus the stored value) times the factor. Example: a stored 16
                    ' raises the limit to 1050 + 39 = 1089.
                    hguy = (26 - lKopfmengeabstand) * linienhabstand
                Else
                    hguy = (26 - lfolgeabstand) * linienhabstand
                End If
                ' When the next line is the last one, the reserve is 145 plus 15 per sub-line,
                ' plus 30 if a remark exists, so the last line and the totals block move to the
                ' next page together. Example: cursor 900, two sub-lines, a remark: 900 + 205 =
                ' 1105 > 1050, so the page breaks.
                If intausgabe = _lineCounts(pcount) Then
                    res = 145
                    hyp = 4
                    Do
                        If _invoiceLines(pcount, intausgabe, hyp) <> StringDecoder.Decode("") Then
                            res = res + 15
                        End If
                        hyp = hyp + 1
                    Loop While hyp <= 8
                    ' This is an ordinal string comparison against the decoded constant, not an
                    ' equality test.
                    If bemerkung(pcount) > StringDecoder.Decode("") Then res = res + 30
                    If res + ldetailtyp > (1050 + hguy) Then
                        botext = True
                        ' Incrementing pagenumber makes the next page use the continuation layout.
                        ' intausgabe is left unchanged so that the next page resumes at this line.
                        pagenumber = pagenumber + 1
                    End If
                ElseIf intausgabe < _lineCounts(pcount) Then
                    res = 45
                    hyp = 4
                    Do
                        If _invoiceLines(pcount, intausgabe, hyp) <> StringDecoder.Decode("") Then
                            res = res + 15
                        End If
                        hyp = hyp + 1
                    Loop While hyp <= 8
                    If res + ldetailtyp > (1050 + hguy) Then
                        botext = True
                        pagenumber = pagenumber + 1
                    End If
                End If
            Else
                ' Totals block: a rule, the net row, the tax row, a rule, the gross row in bold,
                ' then a double rule. Each amount is rounded to 2 decimals, formatted with
                ' FormatFixedLengthCode(value, 5, 2) and given a decoded suffix.
                e.Graphics.DrawLine(Pens.Black, 60, ldetailtyp, 740, ldetailtyp)
                ldetailtyp = ldetailtyp + 2
                r2 = New Rectangle(60, ldetailtyp, 580, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Near
                sf.LineAlignment = StringAlignment.Center
                e.Graphics.DrawString(StringDecoder.Decode(""), newFont2, Brushes.Black, r2, sf)
                e.Graphics.DrawRectangle(Pens.Transparent, r2)
                r2 = New Rectangle(580, ldetailtyp, 155, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Center
                e.Graphics.DrawString(FormDataLoader.FormatFixedLengthCode(Math.Round(summenetto(pcount), 2), 5, 2) & StringDecoder.Decode("""↭"), newFont2, Brushes.Black, r2, sf)
                e.Graphics.DrawRectangle(Pens.Transparent, r2)
                ldetailtyp = ldetailtyp + 15
                r2 = New Rectangle(60, ldetailtyp, 580, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Near
                sf.LineAlignment = StringAlignment.Center
                e.Graphics.DrawString(StringDecoder.Decode(""), newFont2, Brushes.Black, r2, sf)
                e.Graphics.DrawRectangle(Pens.Transparent, r2)
                r2 = New Rectangle(580, ldetailtyp, 155, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Center
                e.Graphics.DrawString(FormDataLoader.FormatFixedLengthCode(Math.Round(sumbrutto(pcount), 2), 5, 2) & StringDecoder.Decode("""↭"), newFont2, Brushes.Black, r2, sf)
                e.Graphics.DrawRectangle(Pens.Transparent, r2)
                ldetailtyp = ldetailtyp + 21
                e.Graphics.DrawLine(Pens.Black, 60, ldetailtyp, 740, ldetailtyp)
                ldetailtyp = ldetailtyp + 2
                r2 = New Rectangle(60, ldetailtyp, 580, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Near
                sf.LineAlignment = StringAlignment.Center
                e.Graphics.DrawString(StringDecoder.Decode(""), newFont1, Brushes.Black, r2, sf)
                e.Graphics.DrawRectangle(Pens.Transparent, r2)
                r2 = New Rectangle(580, ldetailtyp, 155, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Center
                e.Graphics.DrawString(FormDataLoader.FormatFixedLengthCode(Math.Round(sumgesamt(pcount), 2), 5, 2) & StringDecoder.Decode("""↭"), newFont1, Brushes.Black, r2, sf)
                e.Graphics.DrawRectangle(Pens.Transparent, r2)
                ldetailtyp = ldetailtyp + 21
                e.Graphics.DrawLine(Pens.Black, 60, ldetailtyp, 740, ldetailtyp)
                ldetailtyp = ldetailtyp + 2
                e.Graphics.DrawLine(Pens.Black, 60, ldetailtyp, 740, ldetailtyp)
                ldetailtyp = ldetailtyp + 3


                ' The payment-terms text and the remark are each printed only when they differ
                ' from the decoded default. The remark gets an extra 15-unit gap above it.
                If rabatttext(pcount) <> StringDecoder.Decode("") Then
                    r2 = New Rectangle(60, ldetailtyp, 680, 20)
                    sf = New StringFormat
                    sf.Alignment = StringAlignment.Near
                    sf.LineAlignment = StringAlignment.Center
                    e.Graphics.DrawString(rabatttext(pcount), newFont2, Brushes.Black, r2, sf)
                    e.Graphics.DrawRectangle(Pens.Transparent, r2)
                    ldetailtyp = ldetailtyp + 15
                End If
                If bemerkung(pcount) <> StringDecoder.Decode("") Then
                    ldetailtyp = ldetailtyp + 15
                    r2 = New Rectangle(60, ldetailtyp, 680, 25)
                    sf = New StringFormat
                    sf.Alignment = StringAlignment.Near
                    sf.LineAlignment = StringAlignment.Center
                    e.Graphics.DrawString(bemerkung(pcount), newFont2, Brushes.Black, r2, sf)
                    e.Graphics.DrawRectangle(Pens.Transparent, r2)
                End If

                pcount = pcount + 1
                intausgabe = 1
                botext = True
                pagenumber = 1
            End If
        Loop

        newFont.Dispose()
        newFont1.Dispose()
        newFont2.Dispose()

        ' More pages follow either because the current invoice broke onto another page or because
        ' another invoice remains. botext is cleared so that the next call's loop runs. After the
        ' last invoice, pcount is _pageCount + 1 and printing stops.
        If pcount <= _pageCount Then
            e.HasMorePages = True
            botext = False
        End If

    End Sub

    Public Sub ShowPrintDialog()
        Try
            intausgabe = 1
            pagenumber = 1
            pcount = 1
            With PrintDialog1
                .Document = PrintDocument1
                .AllowSomePages = True
                'Invoke the print dialog
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    PrintDocument1.Print()
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Collects the header IDs from grid column 0, then reads the layout settings from firma and
    ''' the texts from tarife. For each invoice it then reads the header with its customer, the
    ''' positions and the customer's fee positions, and it computes the three totals. All work runs
    ''' over one connection, inside one handler that reports any exception.
    ''' </summary>
    Public Sub LoadInvoiceData()

        Dim gesamtrabatt As Decimal
        Dim rowcountarray() As Long
        Dim gdh As Long
        Dim articleCountArray(100) As String
        Dim cont As Long
        Dim ar As Decimal
        Dim ekpos As Decimal
        Dim rabatt1 As Decimal
        Dim rabatt2 As Decimal
        Dim rabatt3 As Decimal
        Dim chb As Object

        ' Print type 1 counts only the selected grid rows; any other type counts all rows.
        If hdtyp = 1 Then
            _pageCount = My.Forms.ContractForm.agkdruckgrid.SelectedRows.Count
        Else
            _pageCount = My.Forms.ContractForm.agkdruckgrid.Rows.Count
        End If

        ' Sized _pageCount + 1 so that the one-based gdh indices fit; index 0 stays unused.
        ReDim rowcountarray(_pageCount + 1)
        gdh = 0

        If hdtyp = 1 Then
            For Each row As DataGridViewRow In My.Forms.ContractForm.agkdruckgrid.SelectedRows
                gdh = gdh + 1
                ' Cell 0 must hold the invoice header ID, which is later matched against RgkID and
                ' AhPostRgkID.
                rowcountarray(gdh) = row.Cells(0).Value
            Next
        Else
            For Each row As DataGridViewRow In My.Forms.ContractForm.agkdruckgrid.Rows
                gdh = gdh + 1
                rowcountarray(gdh) = row.Cells(0).Value
            Next
        End If

        Try

            Dim IpHost As String = My.Forms.ContractForm.ServerName
            Dim datenbank As String = My.Forms.ContractForm.DatabaseName
            Dim benutzer As String = My.Forms.ContractForm.UserName
            Dim passwort As String = My.Forms.ContractForm.Password

            ' Builds a SQL Server login from the server, database, user and password held by
            ' ContractForm, with Windows authentication turned off.
            Dim connectionStringBuilder As New SqlConnectionStringBuilder()
            'SQL Server festlegen:
            connectionStringBuilder.DataSource = IpHost
            'Datenbank festlegen 
            connectionStringBuilder.InitialCatalog = datenbank
            'Keine Windows Authentifizierung 
            connectionStringBuilder.IntegratedSecurity = False
            connectionStringBuilder.UserID = benutzer
            connectionStringBuilder.Password = passwort
            ' Connection-Object erstellen 
            Dim objConnection As New SqlConnection(connectionStringBuilder.ConnectionString)

            ' Connection öffnen
            objConnection.Open()
            ' Query
            Dim objCmd As New SqlCommand("SELECT count(*) FROM firma", objConnection)
            ' The firma row count is kept as text and later prefixed to the third discount
            ' sub-line.
            Dim intCount As String = objCmd.ExecuteScalar()

            objCmd = New SqlCommand("SELECT * FROM firma", objConnection)
            Dim objReader As SqlDataReader = objCmd.ExecuteReader()

            ' Each row overwrites the same fields, so with several firma rows the last row read
            ' wins. With no rows, the positions stay 0 and every offset becomes strongly negative,
            ' for example (0 - 56.5) * 3.941 = -222.7 for the address.
            While objReader.Read()
                lkundnschrift = objReader(StringDecoder.Decode("fİ"))
                lkundnr = objReader(StringDecoder.Decode("fĳ"))
                lkundbez = objReader(StringDecoder.Decode("fĲ"))
                lkundlef = objReader(StringDecoder.Decode("fĵ"))
                lkundvertret = objReader(StringDecoder.Decode("fĴ"))
                lkundkuz = objReader(StringDecoder.Decode("fķ"))
                artikelhabstand = objReader(StringDecoder.Decode("fĶ"))
                lKopfmengeabstand = objReader(StringDecoder.Decode("fĹ"))
                lfolgevertret = objReader(StringDecoder.Decode("fĸ"))
                lrabatt = objReader(StringDecoder.Decode("gĳȱ"))
                lKopfmenge3abstand = objReader(StringDecoder.Decode("gĳȰ"))
                lfolgeabstand = objReader(StringDecoder.Decode("gĳȳ"))
                ' The reader value is an Object, so = compares it to the string at run time
                ' through late binding. Each flag is True only on an exact match with the decoded
                ' constant.
                If objReader(StringDecoder.Decode("`İ")) = StringDecoder.Decode("Pűɷͤ") Then
                    lneued = True
                Else
                    lneued = False
                End If

                If objReader(StringDecoder.Decode("`ĳ")) = StringDecoder.Decode("Pűɷͤ") Then
                    lndeukdnr = True
                Else
                    lndeukdnr = False
                End If

                If objReader(StringDecoder.Decode("`Ĳ")) = StringDecoder.Decode("Pűɷͤ") Then
                    lndeubez = True
                Else
                    lndeubez = False
                End If

                If objReader(StringDecoder.Decode("`ĵ")) = StringDecoder.Decode("Pűɷͤ") Then
                    lndeuleft = True
                Else
                    lndeuleft = False
                End If

                If objReader(StringDecoder.Decode("`Ĵ")) = StringDecoder.Decode("Pűɷͤ") Then
                    lndeuvertret = True
                Else
                    lndeuvertret = False
                End If

                If objReader(StringDecoder.Decode("`ķ")) = StringDecoder.Decode("Pűɷͤ") Then
                    lndeukuz = True
                Else
                    lndeukuz = False
                End If

                If objReader(StringDecoder.Decode("`Ķ")) = StringDecoder.Decode("Pűɷͤ") Then
                    lndeuth = True
                Else
                    lndeuth = False
                End If

                If objReader(StringDecoder.Decode("`Ĺ")) = StringDecoder.Decode("Pűɷͤ") Then
                    lndeurabatt = True
                Else
                    lndeurabatt = False
                End If

            End While
            objReader.Close()

            objCmd = New SqlCommand("SELECT * FROM tarife", objConnection)
            objReader = objCmd.ExecuteReader()
            While objReader.Read()
                ' Stores the tarife texts by their integer key. The array has slots 0 to 100, so a
                ' larger key throws and the error handler takes over. Only slot 10 is read later.
                articleCountArray(CInt(objReader(StringDecoder.Decode("kť")))) = objReader(StringDecoder.Decode("pŦɺ͵"))
            End While
            objReader.Close()

            ' gdh indexes every per-invoice array, and cont is that invoice's header ID.
            For gdh = 1 To _pageCount
                cont = rowcountarray(gdh)
                ' The ISNULL defaults give the customer fields text instead of DBNull before they
                ' are assigned to strings. The vertreter column is the literal '', so the
                ' representative is always an empty string.
                objCmd = New SqlCommand("SELECT h.RgkID AS id, ISNULL(h.RgSkontoProzent, 0) AS skonto, ISNULL(h.RgSkontoTage, 0) AS skontotage, h.RgDatum AS Datum, ISNULL(h.RgBemerkungen, '') AS text, '' AS vertreter, ISNULL(k.zusatz, '') AS zusatz, ISNULL(k.anrede, '') AS anrede, ISNULL(k.name, '') AS name, ISNULL(k.strasse, '') AS strasse, ISNULL(k.plz, '') AS plz, ISNULL(k.ort, '') AS ort, ISNULL(k.lkz, '') AS lkz, k.* FROM AgghRgKopf h INNER JOIN Kunden k ON k.nr = h.RgkKundenID WHERE h.RgkID = " & cont, objConnection) ' the queued quote (A8 queues its number) and its customer
                objReader = objCmd.ExecuteReader()
                While objReader.Read()
                    ' The discount percentage drives both the payment-terms text here and the
                    ' reduced amount appended after the totals.
                    gesamtrabatt = objReader("skonto")
                    desc(gdh, 2) = objReader(StringDecoder.Decode("jŢɯͤ"))
                    desc(gdh, 3) = objReader("zusatz")

                    ' The salutation code sets the title in address slot 1 and the salutation
                    ' line. For two codes the salutation also depends on how the extra-text line
                    ' starts, compared in lower case. Unknown codes set both to the decoded
                    ' default.
                    Select Case objReader("anrede")

                        Case StringDecoder.Decode("@")
                            desc(gdh, 1) = StringDecoder.Decode("")
                            anfbez(gdh) = StringDecoder.Decode("") + objReader(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-")

                        Case StringDecoder.Decode("V")
                            desc(gdh, 1) = StringDecoder.Decode("Bűɣʹ")
                            If desc(gdh, 3).ToLower.StartsWith(StringDecoder.Decode("gŰȯ")) Then
                                anfbez(gdh) = StringDecoder.Decode("") + objReader(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-")
                            ElseIf desc(gdh, 3).ToLower.StartsWith(StringDecoder.Decode("uŶɬͤЯ")) Then
                                anfbez(gdh) = StringDecoder.Decode("") + objReader(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-")
                            Else
                                anfbez(gdh) = StringDecoder.Decode("") + objReader(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-")
                            End If

                        Case StringDecoder.Decode("L")
                            desc(gdh, 1) = StringDecoder.Decode("LŦɰͳ")
                            If desc(gdh, 3).ToLower.StartsWith(StringDecoder.Decode("gŰȯ")) Then
                                anfbez(gdh) = StringDecoder.Decode("") + objReader(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-")
                            ElseIf desc(gdh, 3).ToLower.StartsWith(StringDecoder.Decode("uŶɬͤЯ")) Then
                                anfbez(gdh) = StringDecoder.Decode("") + objReader(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-")
                            Else
                                anfbez(gdh) = StringDecoder.Decode("") + objReader(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-")
                            End If

                        Case Else
                            desc(gdh, 1) = StringDecoder.Decode("")
                            anfbez(gdh) = StringDecoder.Decode("")

                    End Select

                    ' For the two titles that get special handling, the name is appended to slot 3
                    ' after a separator and slots 1 and 2 are cleared.
                    If desc(gdh, 1) = StringDecoder.Decode("Bűɣʹ") Or desc(gdh, 1) = StringDecoder.Decode("LŦɰͳ") Then
                        desc(gdh, 3) = desc(gdh, 3) & StringDecoder.Decode("!") & desc(gdh, 2)
                        desc(gdh, 1) = StringDecoder.Decode("")
                        desc(gdh, 2) = StringDecoder.Decode("")
                    Else
                        If desc(gdh, 1) = StringDecoder.Decode("") Then
                            desc(gdh, 1) = StringDecoder.Decode("")
                            desc(gdh, 2) = StringDecoder.Decode("") & desc(gdh, 2)
                        End If
                    End If

                    ' Slot 4 is the street. Slot 5 joins two decoded columns with a decoded
                    ' separator.
                    desc(gdh, 4) = objReader("strasse")

                    desc(gdh, 5) = objReader(StringDecoder.Decode("sŮɻ")) + StringDecoder.Decode("!") + objReader(StringDecoder.Decode("lŰɵ"))

                    ' When slot 3 holds the decoded default, slots 1 and 2 move down one place.
                    ' The check on slot 2 does the same for slot 1. Text therefore closes up
                    ' towards the street line while slots 4 and 5 stay fixed.
                    If desc(gdh, 3) = StringDecoder.Decode("") Then
                        desc(gdh, 3) = desc(gdh, 2)
                        desc(gdh, 2) = desc(gdh, 1)
                        desc(gdh, 1) = StringDecoder.Decode("")
                    End If

                    If desc(gdh, 2) = StringDecoder.Decode("") Then
                        desc(gdh, 2) = desc(gdh, 1)
                        desc(gdh, 1) = StringDecoder.Decode("")
                    End If

                    ' Slot 6 comes from a decoded column. Known codes map to decoded constants;
                    ' any other value is printed as read.
                    chb = objReader(StringDecoder.Decode("oũɻ"))
                    If chb = StringDecoder.Decode("") OrElse chb = StringDecoder.Decode("E") Then
                        desc(gdh, 6) = StringDecoder.Decode("")
                    ElseIf chb = StringDecoder.Decode("EŃ") Then
                        desc(gdh, 6) = StringDecoder.Decode("")
                    ElseIf chb = StringDecoder.Decode("@") Then
                        desc(gdh, 6) = StringDecoder.Decode("")
                    ElseIf chb = StringDecoder.Decode("Vőɀ") Then
                        desc(gdh, 6) = StringDecoder.Decode("Vőɀ")
                    ElseIf chb = StringDecoder.Decode("Lō") Then
                        desc(gdh, 6) = StringDecoder.Decode("")
                    ElseIf chb = StringDecoder.Decode("G") Then
                        desc(gdh, 6) = StringDecoder.Decode("")
                    ElseIf chb = StringDecoder.Decode("Aś") Then
                        desc(gdh, 6) = StringDecoder.Decode("")
                    ElseIf chb = StringDecoder.Decode("M") Then
                        desc(gdh, 6) = StringDecoder.Decode("")
                    ElseIf chb = StringDecoder.Decode("FŊ") Then
                        desc(gdh, 6) = StringDecoder.Decode("")
                    ElseIf chb = StringDecoder.Decode("Aŉ") Then
                        desc(gdh, 6) = StringDecoder.Decode("")
                    ElseIf chb = StringDecoder.Decode("Rō") Then
                        desc(gdh, 6) = StringDecoder.Decode("Uŋɏ͇я")
                    ElseIf chb = StringDecoder.Decode("C") Then
                        desc(gdh, 6) = StringDecoder.Decode("")
                    Else
                        desc(gdh, 6) = objReader(StringDecoder.Decode("oũɻ"))
                    End If

                    vertreter(gdh) = objReader("vertreter")
                    rechnung(gdh) = objReader(StringDecoder.Decode("kť")).ToString()
                    ' Left-pads the number with a decoded fill character to 11 characters.
                    ' Example: header ID 42 gets 9 fill characters and is then given a
                    ' two-character prefix.
                    Do While rechnung(gdh).Length < 11
                        rechnung(gdh) = StringDecoder.Decode("1") & rechnung(gdh)
                    Loop
                    rechnung(gdh) = StringDecoder.Decode("Cņ") & rechnung(gdh)
                    ' Takes the first ten characters of the date's culture-specific text. A
                    ' shorter string throws ArgumentOutOfRangeException, which the handler below
                    ' reports.
                    kuz(gdh) = objReader("Datum").ToString().Substring(0, 10)
                    bemerkung(gdh) = objReader(StringDecoder.Decode("pŦɺ͵"))

                    If gesamtrabatt > 0 Then
                        ' The payment-terms text combines the days and the percentage with decoded
                        ' joining text. The reduced amount is appended once the gross total is
                        ' known.
                        rabatttext(gdh) = StringDecoder.Decode("") & objReader("skontotage").ToString() & StringDecoder.Decode("") & gesamtrabatt.ToString() & StringDecoder.Decode("'ġ")
                    Else
                        rabatttext(gdh) = StringDecoder.Decode("")
                    End If

                    srabatt(gdh) = articleCountArray(10)

                End While
                objReader.Close()

                ' Resets the line count and the totals before this invoice's position rows and fee
                ' rows add to them.
                _lineCounts(gdh) = 0
                sumgesamt(gdh) = 0
                sumbrutto(gdh) = 0
                summenetto(gdh) = 0
                nettosumme = 0

                ' Reads the invoice's positions in id order. Each row becomes one printed line
                ' with up to three discount sub-lines.
                objCmd = New SqlCommand("SELECT AhPostFaktor AS Preis, AhPostSteuerSatz AS MwSt, AhPostRabatt1Prozent AS Rabatt1, AhPostRabatt2Prozent AS Rabatt2, AhPostRabatt3Prozent AS Rabatt3, ISNULL(AhPostRabattPosProzent, '') AS Artikel, ISNULL(KunNachname, '') AS name, ISNULL(Gebäudenummer, '') AS Zusatztext, AhPostPreisProZaehler AS menge FROM AgghRgPos WHERE AhPostRgkID = " & cont & " ORDER BY id", objConnection) ' its positions (A6)
                objReader = objCmd.ExecuteReader()

                While objReader.Read()
                    ar = objReader("Preis")
                    ekpos = objReader("MwSt")

                    _lineCounts(gdh) += 1
                    rabatt1 = objReader("Rabatt1")
                    rabatt2 = objReader("Rabatt2")
                    rabatt3 = objReader("Rabatt3")

                    'Daten definieren
                    _invoiceLines(gdh, _lineCounts(gdh), 1) = _lineCounts(gdh)
                    _invoiceLines(gdh, _lineCounts(gdh), 2) = objReader("Artikel")
                    _invoiceLines(gdh, _lineCounts(gdh), 3) = objReader(StringDecoder.Decode("jŢɯͤ"))

                    If objReader("Zusatztext") <> StringDecoder.Decode("") Then
                        _invoiceLines(gdh, _lineCounts(gdh), 4) = objReader("Zusatztext")
                    Else
                        _invoiceLines(gdh, _lineCounts(gdh), 4) = StringDecoder.Decode("")
                    End If

                    ' The discounts apply in the order 1, 3, 2, each to the price already reduced.
                    ' Example: price 100 with discount 1 at 10% and discount 3 at 5% gives a first
                    ' sub-line of 10.00 leaving 90, a second of 4.50 leaving 85.50, and slot 8
                    ' shows 85.50.
                    If rabatt1 = 0 Then
                        _invoiceLines(gdh, _lineCounts(gdh), 5) = StringDecoder.Decode("")
                    Else
                        _invoiceLines(gdh, _lineCounts(gdh), 5) = StringDecoder.Decode("") & FormDataLoader.FormatFixedLengthCode(rabatt1, 2, 2) & StringDecoder.Decode("#ĥɲͬѬԡ") & FormDataLoader.FormatFixedLengthCode(Math.Round(ar, 2), 6, 2) & StringDecoder.Decode("%↨ȣ̿С")
                        _invoiceLines(gdh, _lineCounts(gdh), 5) &= FormDataLoader.FormatFixedLengthCode(Math.Round((ar * rabatt1 / 100), 2), 6, 2) & StringDecoder.Decode("""↭")
                        ar = (ar - ((ar * rabatt1) / 100))
                    End If

                    If rabatt3 = 0 Then
                        _invoiceLines(gdh, _lineCounts(gdh), 6) = StringDecoder.Decode("")
                    Else
                        _invoiceLines(gdh, _lineCounts(gdh), 6) = StringDecoder.Decode("") & FormDataLoader.FormatFixedLengthCode(rabatt3, 2, 2) & StringDecoder.Decode("#ĥɲͬѬԡ") & FormDataLoader.FormatFixedLengthCode(Math.Round(ar, 2), 6, 2) & StringDecoder.Decode("%↨ȣ̿С")
                        _invoiceLines(gdh, _lineCounts(gdh), 6) &= FormDataLoader.FormatFixedLengthCode(Math.Round((ar * rabatt3 / 100), 2), 6, 2) & StringDecoder.Decode("""↭")
                        ar = (ar - ((ar * rabatt3) / 100))
                    End If

                    If rabatt2 = 0 Then
                        _invoiceLines(gdh, _lineCounts(gdh), 7) = StringDecoder.Decode("")
                    Else
                        ' Unlike the other two discount sub-lines, this one starts with the firma
                        ' row count and a separator.
                        _invoiceLines(gdh, _lineCounts(gdh), 7) = intCount & StringDecoder.Decode("!") & FormDataLoader.FormatFixedLengthCode(rabatt2, 2, 2) & StringDecoder.Decode("#ĥɲͬѬԡ") & FormDataLoader.FormatFixedLengthCode(Math.Round(ar, 2), 6, 2) & StringDecoder.Decode("%↨ȣ̿С")
                        _invoiceLines(gdh, _lineCounts(gdh), 7) &= FormDataLoader.FormatFixedLengthCode(Math.Round((ar * rabatt2 / 100), 2), 6, 2) & StringDecoder.Decode("""↭")
                        ar = (ar - ((ar * rabatt2) / 100))
                    End If

                    ' The net-price sub-line appears only when the three discount percentages do
                    ' not sum to zero.
                    If rabatt2 + rabatt1 + rabatt3 = 0 Then
                        _invoiceLines(gdh, _lineCounts(gdh), 8) = StringDecoder.Decode("")
                    Else
                        _invoiceLines(gdh, _lineCounts(gdh), 8) = StringDecoder.Decode("") & FormDataLoader.FormatFixedLengthCode(Math.Round(ar, 2), 6, 2) & StringDecoder.Decode("""↭")
                    End If

                    'Menge
                    Dim b30 As Decimal
                    b30 = objReader(StringDecoder.Decode("hšɭͥѤ"))
                    ' Quantity is formatted with FormatDecimalTrimmed(value, 5, 3).
                    _invoiceLines(gdh, _lineCounts(gdh), 9) = FormDataLoader.FormatDecimalTrimmed(b30, 5, 3)

                    'Preis
                    _invoiceLines(gdh, _lineCounts(gdh), 10) = FormDataLoader.FormatFixedLengthCode(Math.Round(ar, 2), 7, 2) & StringDecoder.Decode("""↭")

                    'Gesamtpreis
                    Dim b35 As Decimal
                    ' The line total uses the unrounded discounted price. Example: quantity 2 at
                    ' 85.50 gives 171.00.
                    b35 = (b30 * ar)
                    _invoiceLines(gdh, _lineCounts(gdh), 11) = FormDataLoader.FormatFixedLengthCode(Math.Round(b35, 2), 7, 2) & StringDecoder.Decode("""↭")

                    _invoiceLines(gdh, _lineCounts(gdh), 12) = FormDataLoader.FormatDecimalTrimmed(ekpos, 3, 2) & StringDecoder.Decode("""Ĥ")

                    ' summenetto adds the unrounded total and nettosumme the rounded one.
                    ' sumbrutto collects the unrounded tax amount, total times rate / 100.
                    summenetto(gdh) += b35
                    nettosumme += Math.Round(b35, 2)
                    sumbrutto(gdh) += ((b35 * ekpos) / 100)
                End While
                objReader.Close()

                ' Appends the customer's fee positions after the invoice positions, continuing the
                ' line numbering. They carry no discount sub-lines but add to the totals in the
                ' same way.
                objCmd = New SqlCommand("SELECT * FROM Positionen WHERE Gruppe = 'Gebühr' AND Kunde = (SELECT RgkKundenID FROM AgghRgKopf WHERE RgkID = " & cont & ") ORDER BY PosNr", objConnection)
                objReader = objCmd.ExecuteReader()

                While objReader.Read()
                    ar = objReader("Preis")
                    ekpos = objReader("MwSt")

                    _lineCounts(gdh) += 1
                    rabatt1 = objReader("Rabatt1")
                    rabatt2 = objReader("Rabatt2")
                    rabatt3 = objReader("Rabatt3")

                    'Daten definieren
                    _invoiceLines(gdh, _lineCounts(gdh), 1) = _lineCounts(gdh)
                    _invoiceLines(gdh, _lineCounts(gdh), 2) = objReader("Artikel")
                    _invoiceLines(gdh, _lineCounts(gdh), 3) = objReader(StringDecoder.Decode("jŢɯͤ"))

                    If objReader("Zusatztext") <> StringDecoder.Decode("") Then
                        _invoiceLines(gdh, _lineCounts(gdh), 4) = objReader("Zusatztext")
                    Else
                        _invoiceLines(gdh, _lineCounts(gdh), 4) = StringDecoder.Decode("")
                    End If

                    _invoiceLines(gdh, _lineCounts(gdh), 5) = StringDecoder.Decode("")
                    _invoiceLines(gdh, _lineCounts(gdh), 6) = StringDecoder.Decode("")
                    _invoiceLines(gdh, _lineCounts(gdh), 7) = StringDecoder.Decode("")
                    _invoiceLines(gdh, _lineCounts(gdh), 8) = StringDecoder.Decode("")

                    'Menge
                    Dim b30 As Decimal
                    b30 = objReader(StringDecoder.Decode("hšɭͥѤ"))
                    _invoiceLines(gdh, _lineCounts(gdh), 9) = FormDataLoader.FormatDecimalTrimmed(b30, 5, 3)

                    'Preis
                    _invoiceLines(gdh, _lineCounts(gdh), 10) = FormDataLoader.FormatFixedLengthCode(Math.Round(ar, 2), 7, 2) & StringDecoder.Decode("""↭")

                    'Gesamtpreis
                    Dim b35 As Decimal
                    b35 = (b30 * ar)
                    _invoiceLines(gdh, _lineCounts(gdh), 11) = FormDataLoader.FormatFixedLengthCode(Math.Round(b35, 2), 7, 2) & StringDecoder.Decode("""↭")

                    _invoiceLines(gdh, _lineCounts(gdh), 12) = FormDataLoader.FormatDecimalTrimmed(ekpos, 3, 2) & StringDecoder.Decode("""Ĥ")

                    summenetto(gdh) += b35
                    nettosumme += Math.Round(b35, 2)
                    sumbrutto(gdh) += ((b35 * ekpos) / 100)
                End While
                objReader.Close()

                ' Gross is the unrounded net plus tax, rounded once. Net is then replaced by the
                ' sum of the rounded line totals, and tax becomes gross minus net, so the three
                ' printed figures always add up. Example: two lines of 10.004 at 19% give gross
                ' 23.81, net 20.00 and tax 3.81.
                sumgesamt(gdh) = Math.Round((summenetto(gdh) + sumbrutto(gdh)), 2)
                summenetto(gdh) = nettosumme
                sumbrutto(gdh) = (sumgesamt(gdh) - nettosumme)

                If gesamtrabatt > 0 Then
                    ' Appends the gross total reduced by the discount percentage. Example: gross
                    ' 119.00 at 2% gives 116.62.
                    rabatttext(gdh) &= StringDecoder.Decode("") & FormDataLoader.FormatFixedLengthCode(sumgesamt(gdh) - ((sumgesamt(gdh) * gesamtrabatt) / 100), 5, 2) & StringDecoder.Decode("$↯ȫ̯")
                End If
            Next

            objConnection.Close()

        Catch ex As Exception
            ' Any failure is reported through FormDataLoader.ReportError. Arrays filled before the
            ' failure keep their values, and PrintInvoice still goes on to the print dialog.
            FormDataLoader.ReportError(ex)
        End Try

    End Sub

End Class
