''' <summary>
''' Loads one or more orders from the SQL database into fixed-size arrays indexed by order (from 1),
''' then prints them through PrintDocument1 so that each order starts on a new page. PrintAndClose
''' drives the run: LoadOrderData fills the arrays and the layout settings, and ShowPrintDialog
''' resets the print cursors and starts printing. PrintDocument1 then calls PrintPageContent once
''' per page. The cursors _currentOrder, _currentLine, _pageNumber and _pageBreak live in fields, so
''' each page call continues exactly where the previous one stopped. Printing goes on while
''' _currentOrder has not passed _pageCount.
''' </summary>
Public Class OrderPrintForm
    ''' <summary>
    ''' A value of 1 loads only the rows selected in ContractForm's grid; any other value loads
    ''' every grid row.
    ''' </summary>
    Dim _printMode As Long
    ''' <summary>
    ''' Space that must stay free below the current row before the next item (or the last item plus
    ''' the totals) still fits on the page. It is recomputed before every check, so the initial 1 is
    ''' never used in a comparison.
    ''' </summary>
    Dim _requiredHeight As Integer = 1
    Dim _spareInt1 As Integer
    ''' <summary>
    ''' Loop counter that walks text slots 4 through 8 of an item while its height is estimated.
    ''' </summary>
    Dim _lineIndex As Integer
    Dim _spareInt2 As Integer
    ''' <summary>
    ''' Sum of one order's line totals, each rounded to 2 places before adding. It is reset for
    ''' every order and finally replaces that order's _netSums entry, so the printed net is the sum
    ''' of the printed line totals.
    ''' </summary>
    Dim _netTotal As Decimal
    Dim _spareText1 As String
    Dim _spareText2 As String
    ''' <summary>
    ''' Vertical drawing cursor. It is reset at the top of each page and only grows while the page
    ''' is drawn.
    ''' </summary>
    Dim _yPos As Long
    ''' <summary>
    ''' 1-based index of the next item of _currentOrder to draw. It survives between page calls, so
    ''' an order that breaks continues with the item that did not fit.
    ''' </summary>
    Dim _currentLine As Integer
    ''' <summary>
    ''' Item text per order (first index), per item (second index, from 1) and slot (third index).
    ''' Slot 1 is the running position, 2 the aufstpbordernummer value, 3 the name text, 4 an extra
    ''' text, 5 to 7 the discount lines, 8 the price after discounts, 9 the quantity, 10 the unit
    ''' price, 11 the line total and 12 the tax rate.
    ''' </summary>
    Public _orderLines(1000, 200, 12) As String
    ''' <summary>
    ''' Number of items loaded per order. It is the upper bound for _currentLine during printing.
    ''' </summary>
    Public _lineCounts(1000) As Long
    ''' <summary>
    ''' First accumulates unrounded line totals. At the end of loading it is overwritten with
    ''' _netTotal.
    ''' </summary>
    Dim _netSums(1000) As Decimal
    ''' <summary>
    ''' First accumulates unrounded per-line tax. It is then replaced by gross minus rounded net, so
    ''' net plus tax always equals the printed gross.
    ''' </summary>
    Dim _taxSums(1000) As Decimal

    ''' <summary>
    ''' Per-order gross: net plus tax, rounded to 2 places.
    ''' </summary>
    Dim _grossSums(1000) As Decimal

    ''' <summary>
    ''' Discount terms line per order. It stays empty when the order's discount percentage is not
    ''' above zero.
    ''' </summary>
    Dim _discountTexts(1000) As String
    ''' <summary>
    ''' Counts loaded orders, not printed pages. PrintPageContent keeps requesting pages while
    ''' _currentOrder is at most this value.
    ''' </summary>
    Public _pageCount As Integer
    ''' <summary>
    ''' Page number within the current order. Page 1 uses the first-page header and table position;
    ''' any higher number uses the follow-up layout.
    ''' </summary>
    Dim _pageNumber As Long
    Dim _spareLong As Long
    Dim _spareText3 As String
    Dim _spareText4 As String

    ''' <summary>
    ''' Six address lines per order (indices 1 to 6), drawn 20 units apart in PrintPageContent.
    ''' </summary>
    Dim _addressLines(1000, 6) As String
    ''' <summary>
    ''' Order number text, left-padded to 11 characters and then given a fixed prefix.
    ''' </summary>
    Dim _orderNumbers(1000) As String
    Dim _customerOrderNumbers(1000) As String
    ''' <summary>
    ''' Holds the first ten characters of the order's datum column. It is printed beside the "Ihr
    ''' Sachbearbeiter:" label.
    ''' </summary>
    Dim _clerkTexts(1000) As String
    Dim _spareTexts(1000) As String
    Dim _salutations(1000) As String
    ''' <summary>
    ''' Intro text per order. Every order receives the same entry 11 from the tarife lookup.
    ''' </summary>
    Dim _introTexts(1000) As String
    Dim _footerTexts(1000) As String
    ''' <summary>
    ''' 1-based index of the order being printed. It moves to the next order only after that order's
    ''' totals are drawn.
    ''' </summary>
    Dim _currentOrder As Integer
    ''' <summary>
    ''' Stops the item loop of the current page. It is set when the next item would overflow or when
    ''' an order is finished, and cleared whenever another page is requested.
    ''' </summary>
    Dim _pageBreak As Boolean
    ''' <summary>
    ''' The first six flags switch blocks on the first page of an order. The two follow flags switch
    ''' blocks on its later pages. All of them are set from the settings table.
    ''' </summary>
    Dim _showAddress As Boolean
    Dim _showReference As Boolean
    Dim _showIntro As Boolean
    Dim _showOrderNumber As Boolean
    Dim _showCustomerOrderNumber As Boolean
    Dim _showClerk As Boolean
    Dim _showFollowOrderNumber As Boolean
    Dim _showFollowPageNumber As Boolean

    ''' <summary>
    ''' Layout offsets from the settings table. PrintPageContent subtracts a fixed base value from
    ''' each one and scales the difference, so an offset equal to its base leaves that block at its
    ''' default position.
    ''' </summary>
    Dim _addressOffset As Decimal
    Dim _referenceOffset As Decimal
    Dim _introOffset As Decimal
    Dim _orderNumberOffset As Decimal
    Dim _customerOrderNumberOffset As Decimal
    Dim _clerkOffset As Decimal
    Dim _tableOffset As Decimal
    Dim _pageBottomOffset As Decimal
    Dim _followOrderNumberOffset As Decimal
    Dim _followPageNumberOffset As Decimal
    Dim _followTableOffset As Decimal
    Dim _followPageBottomOffset As Decimal


    ''' <summary>
    ''' Entry point. The form is hidden and never shown while it works, the orders are loaded before
    ''' printing because PrintPageContent only reads the arrays, and the form closes once the dialog
    ''' and any printing have returned.
    ''' </summary>
    Public Sub PrintAndClose(ByVal auftrag As Long)

        Me.Visible = False

        ' Processes pending window messages so the hide takes effect before the blocking database
        ' load and the print dialog.
        Application.DoEvents()

        _printMode = auftrag

        ' Must run before ShowPrintDialog, because PrintPageContent reads _pageCount and the order
        ' arrays it fills.
        LoadOrderData()
        ShowPrintDialog()

        ' PrintDocument.Print runs synchronously, so every page has been produced by the time the
        ' form closes.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the whole form with a vertical gradient: dark gray at the top, light gray in the
    ''' middle and dark gray at the bottom. The gradient runs from y = 24 down to the bottom edge.
    ''' </summary>
    Private Sub AuftragsPrint_Paint(ByVal Sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim r1 As Rectangle = New Rectangle(0, 0, Width - 1, Height - 1)
        Dim p1 As Point = New Point(0, 24)
        Dim p2 As Point = New Point(0, Height - 1)
        Dim lnr1 As System.Drawing.Drawing2D.LinearGradientBrush = New System.Drawing.Drawing2D.LinearGradientBrush(p1, p2, Color.Red, Color.Blue)
        lnr1.WrapMode = System.Drawing.Drawing2D.WrapMode.TileFlipX
        Dim blnd0 As System.Drawing.Drawing2D.ColorBlend = New System.Drawing.Drawing2D.ColorBlend()
        blnd0.Colors = New Color() {Color.DarkGray, Color.Gainsboro, Color.DarkGray}
        blnd0.Positions = New Single() {0.0F, 0.5F, 1.0F}

        lnr1.InterpolationColors = blnd0

        e.Graphics.FillRectangle(lnr1, r1)


    End Sub

    ''' <summary>
    ''' Draws one page. It first draws the header blocks, which differ between the first and later
    ''' pages of an order. Then come the table header and the items, until one would not fit or the
    ''' order ends. When the order ends, the totals, discount and footer text are drawn and the
    ''' cursors move to the next order. Page-to-page state is kept only in the fields.
    ''' </summary>
    Public Sub PrintPageContent(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim g1 As Graphics
        g1 = e.Graphics
        Dim pageSetup As System.Drawing.Printing.PageSettings = e.PageSettings
        Dim font15 As Font = New Font("Helvetica", 15, FontStyle.Bold)
        Dim font8 As Font = New Font("Helvetica", 8, FontStyle.Bold)
        Dim font8r As Font = New Font("Helvetica", 8)
        Dim font9 As Font = New Font("Helvetica", 9, FontStyle.Bold)
        Dim font9r As Font = New Font("Helvetica", 9)
        Dim font6 As Font = New Font("Helvetica", 6)
        ' Multiplier applied to each (offset − base) difference. Example: _addressOffset 60.5
        ' gives (60.5 − 56.5) × 3.94097 = 15.76, which is stored as 16 in the Integer pos, so the
        ' first address line lands at y = 196.
        Dim scale As Decimal = 3.94097222222222D
        ' Created here but never drawn with. The header row below is filled with Brushes.LightGray
        ' instead.
        Dim blkBrush As SolidBrush = New SolidBrush(Color.LightGray)

        Dim r1 As Rectangle
        Dim rf As RectangleF
        Dim pos As Integer

        Dim sf As StringFormat
        ' Only page 1 of an order gets the address, reference, number, clerk and intro blocks.
        ' Later pages get the follow-up order number and page number instead.
        If _pageNumber = 1 Then
            If _showAddress = True Then

                ' Each of the six address lines sits 20 units below the previous one, starting at
                ' y = 180 + pos and at x = 80.
                pos = (_addressOffset - 56.5) * scale
                g1.DrawString(_addressLines(_currentOrder, 1), font9, Brushes.Black, 80, 180 + pos)
                g1.DrawString(_addressLines(_currentOrder, 2), font9, Brushes.Black, 80, 200 + pos)
                g1.DrawString(_addressLines(_currentOrder, 3), font9, Brushes.Black, 80, 220 + pos)
                g1.DrawString(_addressLines(_currentOrder, 4), font9, Brushes.Black, 80, 240 + pos)
                g1.DrawString(_addressLines(_currentOrder, 5), font9, Brushes.Black, 80, 260 + pos)
                g1.DrawString(_addressLines(_currentOrder, 6), font9, Brushes.Black, 80, 280 + pos)

            End If
            If _showReference = True Then
                pos = (_referenceOffset - 92.5) * scale
                ' Draws the fixed text "Richtzeile" in 15 pt bold when the reference flag is on.
                g1.DrawString("Richtzeile", font15, Brushes.Black, 80, 340 + pos)
            End If

            If _showOrderNumber = True Then
                pos = (_orderNumberOffset - 91.5) * scale
                ' The value box ends at x = 744 and the label box ends at x = 632. Both are
                ' right-aligned, so the label sits to the left of a value column that ends at the
                ' right margin.
                r1 = New Rectangle(250, 335 + pos, 494, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Far
                g1.DrawString(_orderNumbers(_currentOrder), font9r, Brushes.Black, r1, sf)
                ' Drawing with Pens.Transparent leaves no visible mark. Only the table header
                ' boxes are outlined in black.
                g1.DrawRectangle(Pens.Transparent, r1)
                r1 = New Rectangle(230, 335 + pos, 402, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Far
                g1.DrawString("Ihr Auftrag:", font9r, Brushes.Black, r1, sf)
                g1.DrawRectangle(Pens.Transparent, r1)
            End If

            If _showCustomerOrderNumber = True Then
                ' Same two-box layout as the order number, 15 units lower, with its own base value
                ' of 95.5.
                pos = (_customerOrderNumberOffset - 95.5) * scale
                r1 = New Rectangle(250, 350 + pos, 494, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Far
                g1.DrawString(_customerOrderNumbers(_currentOrder), font9r, Brushes.Black, r1, sf)
                g1.DrawRectangle(Pens.Transparent, r1)
                r1 = New Rectangle(230, 350 + pos, 402, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Far
                g1.DrawString("Ihre Bestellnummer:", font9r, Brushes.Black, r1, sf)
                g1.DrawRectangle(Pens.Transparent, r1)
            End If


            If _showClerk = True Then
                ' Same layout again, 15 units below the customer order number, with base 99.5.
                pos = (_clerkOffset - 99.5) * scale
                r1 = New Rectangle(250, 365 + pos, 494, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Far
                g1.DrawString(_clerkTexts(_currentOrder), font9r, Brushes.Black, r1, sf)
                g1.DrawRectangle(Pens.Transparent, r1)
                r1 = New Rectangle(230, 365 + pos, 402, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Far
                g1.DrawString("Ihr Sachbearbeiter:", font9r, Brushes.Black, r1, sf)
                g1.DrawRectangle(Pens.Transparent, r1)
            End If

            If _showIntro = True Then
                ' The salutation goes at y = 450 + pos. The intro text is laid out in a box 680
                ' wide and 40 high, 30 units below the salutation, and wraps within that box.
                pos = ((_introOffset - 120) * scale)
                g1.DrawString(_salutations(_currentOrder), font9r, Brushes.Black, 60, 450 + pos)

                r1 = New Rectangle(60, 480 + pos, 17 * 40, 40)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Near
                sf.LineAlignment = StringAlignment.Near
                g1.DrawString(_introTexts(_currentOrder), font9r, Brushes.Black, r1, sf)
                g1.DrawRectangle(Pens.Transparent, r1)
            End If


        Else
            If _showFollowOrderNumber = True Then
                pos = (_followOrderNumberOffset - 91.5) * scale
                ' On follow pages the value is left-aligned starting at x = 633, right after the
                ' label box that ends at x = 632.
                r1 = New Rectangle(633, 335 + pos, 633, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Near
                sf.LineAlignment = StringAlignment.Far
                g1.DrawString(_orderNumbers(_currentOrder), font9r, Brushes.Black, r1, sf)
                g1.DrawRectangle(Pens.Transparent, r1)
                r1 = New Rectangle(230, 335 + pos, 402, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Far
                g1.DrawString("Ihr Auftrag:", font9r, Brushes.Black, r1, sf)
                g1.DrawRectangle(Pens.Transparent, r1)
            End If

            If _showFollowPageNumber = True Then
                pos = (_followPageNumberOffset - 95.5) * scale
                r1 = New Rectangle(633, 350 + pos, 50, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Near
                sf.LineAlignment = StringAlignment.Far
                ' The Long page number is converted to text implicitly for DrawString.
                g1.DrawString(_pageNumber, font9r, Brushes.Black, r1, sf)
                g1.DrawRectangle(Pens.Transparent, r1)
                r1 = New Rectangle(230, 350 + pos, 402, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Far
                g1.DrawString("Seite:", font9r, Brushes.Black, r1, sf)
                g1.DrawRectangle(Pens.Transparent, r1)
            End If

        End If
        ' Table start: 550 + pos on the first page and 410 + pos on later pages. Example:
        ' _tableOffset 144.5 gives pos 0, so the header row sits at y = 550.
        If _pageNumber = 1 Then
            pos = ((_tableOffset - 144.5) * scale)
            _yPos = 550 + pos
        Else
            pos = (_followTableOffset - 109) * scale
            _yPos = 410 + pos
        End If

        ' The header row is filled light gray across x = 60 to 740, outlined, and then split into
        ' black-outlined cells. Item cells below reuse these x positions, with the price and total
        ' boxes shifted 5 units left.
        rf = New RectangleF(60, _yPos, 680, 20)
        g1.FillRectangle(Brushes.LightGray, rf)

        r1 = New Rectangle(60, _yPos, 680, 20)
        g1.DrawRectangle(Pens.Black, r1)

        r1 = New Rectangle(60, _yPos, 40, 20)
        sf = New StringFormat
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        g1.DrawString(StringDecoder.Decode("Sōɒ"), font8, Brushes.Black, r1, sf)
        g1.DrawRectangle(Pens.Black, r1)

        r1 = New Rectangle(100, _yPos, 60, 20)
        sf = New StringFormat
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        g1.DrawString("Menge", font8, Brushes.Black, r1, sf)
        g1.DrawRectangle(Pens.Black, r1)

        r1 = New Rectangle(465, _yPos, 55, 20)
        sf = New StringFormat
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        g1.DrawString(StringDecoder.Decode("IŴɑ͵"), font8, Brushes.Black, r1, sf)
        g1.DrawRectangle(Pens.Black, r1)

        r1 = New Rectangle(660, _yPos, 80, 20)
        sf = New StringFormat
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        g1.DrawString(StringDecoder.Decode("VűɮͯѤ"), font8, Brushes.Black, r1, sf)
        g1.DrawRectangle(Pens.Black, r1)

        r1 = New Rectangle(580, _yPos, 80, 20)
        sf = New StringFormat
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        g1.DrawString("Preis", font8, Brushes.Black, r1, sf)
        g1.DrawRectangle(Pens.Black, r1)

        r1 = New Rectangle(520, _yPos, 60, 20)
        sf = New StringFormat
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        g1.DrawString("ME", font8, Brushes.Black, r1, sf)
        g1.DrawRectangle(Pens.Black, r1)

        r1 = New Rectangle(160, _yPos, 305, 20)
        sf = New StringFormat
        sf.Alignment = StringAlignment.Near
        sf.LineAlignment = StringAlignment.Center
        g1.DrawString("Bezeichnung", font8, Brushes.Black, r1, sf)
        g1.DrawRectangle(Pens.Black, r1)
        ' Leaves a 20-unit gap between the 20-high header row and the first item row.
        _yPos = _yPos + 40

        ' Each pass draws one item. Once the items are exhausted, it draws the totals block, which
        ' always ends the loop.
        Do While Not _pageBreak
            'hole Artikelposition
            If _currentLine <= _lineCounts(_currentOrder) Then
                r1 = New Rectangle(60, _yPos, 40, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Center
                sf.LineAlignment = StringAlignment.Center
                g1.DrawString(_orderLines(_currentOrder, _currentLine, 1), font8r, Brushes.Black, r1, sf)
                g1.DrawRectangle(Pens.Transparent, r1)

                r1 = New Rectangle(100, _yPos, 60, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Center
                sf.LineAlignment = StringAlignment.Center
                g1.DrawString(_orderLines(_currentOrder, _currentLine, 2), font8r, Brushes.Black, r1, sf)
                g1.DrawRectangle(Pens.Transparent, r1)

                r1 = New Rectangle(160, _yPos, 305, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Near
                sf.LineAlignment = StringAlignment.Center
                g1.DrawString(_orderLines(_currentOrder, _currentLine, 3), font8r, Brushes.Black, r1, sf)
                g1.DrawRectangle(Pens.Transparent, r1)

                r1 = New Rectangle(520, _yPos, 60, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Center
                sf.LineAlignment = StringAlignment.Center
                g1.DrawString(_orderLines(_currentOrder, _currentLine, 9), font8r, Brushes.Black, r1, sf)
                g1.DrawRectangle(Pens.Transparent, r1)

                r1 = New Rectangle(575, _yPos, 80, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Center
                g1.DrawString(_orderLines(_currentOrder, _currentLine, 10), font8r, Brushes.Black, r1, sf)
                g1.DrawRectangle(Pens.Transparent, r1)

                r1 = New Rectangle(655, _yPos, 80, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Center
                g1.DrawString(_orderLines(_currentOrder, _currentLine, 11), font8r, Brushes.Black, r1, sf)
                g1.DrawRectangle(Pens.Transparent, r1)

                r1 = New Rectangle(465, _yPos, 55, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Center
                sf.LineAlignment = StringAlignment.Center
                g1.DrawString(_orderLines(_currentOrder, _currentLine, 12), font8r, Brushes.Black, r1, sf)
                g1.DrawRectangle(Pens.Transparent, r1)

                ' Slots 4 to 8 are optional sub-lines under the description, in 6 pt. Each
                ' non-empty slot first moves the cursor down 15, and empty slots take no space.
                If _orderLines(_currentOrder, _currentLine, 4) <> "" Then
                    _yPos = _yPos + 15
                    r1 = New Rectangle(160, _yPos, 305, 22)
                    sf = New StringFormat
                    sf.Alignment = StringAlignment.Near
                    sf.LineAlignment = StringAlignment.Center
                    g1.DrawString(_orderLines(_currentOrder, _currentLine, 4), font6, Brushes.Black, r1, sf)
                    g1.DrawRectangle(Pens.Transparent, r1)
                End If

                If _orderLines(_currentOrder, _currentLine, 5) <> "" Then
                    _yPos = _yPos + 15
                    r1 = New Rectangle(160, _yPos, 305, 22)
                    sf = New StringFormat
                    sf.Alignment = StringAlignment.Near
                    sf.LineAlignment = StringAlignment.Center
                    g1.DrawString(_orderLines(_currentOrder, _currentLine, 5), font6, Brushes.Black, r1, sf)
                    g1.DrawRectangle(Pens.Transparent, r1)
                End If
                If _orderLines(_currentOrder, _currentLine, 6) <> "" Then
                    _yPos = _yPos + 15
                    r1 = New Rectangle(160, _yPos, 305, 22)
                    sf = New StringFormat
                    sf.Alignment = StringAlignment.Near
                    sf.LineAlignment = StringAlignment.Center
                    g1.DrawString(_orderLines(_currentOrder, _currentLine, 6), font6, Brushes.Black, r1, sf)
                    g1.DrawRectangle(Pens.Transparent, r1)
                End If
                If _orderLines(_currentOrder, _currentLine, 7) <> "" Then
                    _yPos = _yPos + 15
                    r1 = New Rectangle(160, _yPos, 305, 22)
                    sf = New StringFormat
                    sf.Alignment = StringAlignment.Near
                    sf.LineAlignment = StringAlignment.Center
                    g1.DrawString(_orderLines(_currentOrder, _currentLine, 7), font6, Brushes.Black, r1, sf)
                    g1.DrawRectangle(Pens.Transparent, r1)
                End If
                If _orderLines(_currentOrder, _currentLine, 8) <> "" Then
                    _yPos = _yPos + 15
                    r1 = New Rectangle(160, _yPos, 305, 22)
                    sf = New StringFormat
                    sf.Alignment = StringAlignment.Near
                    sf.LineAlignment = StringAlignment.Center
                    g1.DrawString(_orderLines(_currentOrder, _currentLine, 8), font6, Brushes.Black, r1, sf)
                    g1.DrawRectangle(Pens.Transparent, r1)
                End If
                ' Moves to the next item and leaves 30 units below the current one.
                _currentLine = _currentLine + 1
                _yPos = _yPos + 30
                ' The page limit is 1050 + (26 − bottom offset) × scale. With offset 26 the limit
                ' is 1050. With offset 30, (−4) × 3.94 = −15.76 gives pos −16 and a limit of 1034.
                If _pageNumber = 1 Then
                    pos = (26 - _pageBottomOffset) * scale
                Else
                    pos = (26 - _followPageBottomOffset) * scale
                End If
                ' If the next item is the last one, the check reserves room for that item and the
                ' totals together: 145, plus 15 per non-empty slot 4 to 8, plus 30 if a footer
                ' text exists. Example: two sub-lines and a footer need 205, so at _yPos 900 with
                ' limit 1050 the page breaks. After the last item itself, neither branch runs and
                ' the totals follow on the same page.
                If _currentLine = _lineCounts(_currentOrder) Then
                    _requiredHeight = 145
                    _lineIndex = 4
                    Do
                        If _orderLines(_currentOrder, _currentLine, _lineIndex) <> "" Then
                            _requiredHeight = _requiredHeight + 15
                        End If
                        _lineIndex = _lineIndex + 1
                    Loop While _lineIndex <= 8

                    ' A string comparison that is true for any non-empty footer text.
                    If _footerTexts(_currentOrder) > "" Then
                        _requiredHeight = _requiredHeight + 30
                    End If
                    If _requiredHeight + _yPos > (1050 + pos) Then

                        ' Ends this page. _currentLine already points at the item that did not
                        ' fit, and the higher page number selects the follow-up layout for it.
                        _pageBreak = True

                        _pageNumber = _pageNumber + 1
                    End If
                Else
                    If _currentLine < _lineCounts(_currentOrder) Then

                        ' A regular item needs 45 plus 15 for each non-empty sub-line slot.
                        _requiredHeight = 45
                        _lineIndex = 4
                        Do
                            If _orderLines(_currentOrder, _currentLine, _lineIndex) <> "" Then
                                _requiredHeight = _requiredHeight + 15
                            End If
                            _lineIndex = _lineIndex + 1
                        Loop While _lineIndex <= 8
                        If _requiredHeight + _yPos > (1050 + pos) Then
                            _pageBreak = True

                            _pageNumber = _pageNumber + 1
                        End If


                    End If


                End If
            Else
                ' Totals block: a rule, then net and tax 15 apart, a rule, then gross in bold,
                ' then a double rule. The left-hand boxes draw empty text.
                g1.DrawLine(Pens.Black, 60, _yPos, 740, _yPos)
                _yPos = _yPos + 2

                r1 = New Rectangle(60, _yPos, 580, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Near
                sf.LineAlignment = StringAlignment.Center
                g1.DrawString("", font8r, Brushes.Black, r1, sf)
                g1.DrawRectangle(Pens.Transparent, r1)

                r1 = New Rectangle(580, _yPos, 155, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Center
                ' Each amount is rounded to 2 places, formatted by
                ' FormDataLoader.FormatFixedLengthCode and followed by a decoded suffix.
                g1.DrawString(FormDataLoader.FormatFixedLengthCode(Math.Round(_netSums(_currentOrder), 2), 5, 2) & StringDecoder.Decode("""↭"), font8r, Brushes.Black, r1, sf)
                g1.DrawRectangle(Pens.Transparent, r1)
                _yPos = _yPos + 15
                r1 = New Rectangle(60, _yPos, 580, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Near
                sf.LineAlignment = StringAlignment.Center
                g1.DrawString("", font8r, Brushes.Black, r1, sf)
                g1.DrawRectangle(Pens.Transparent, r1)

                r1 = New Rectangle(580, _yPos, 155, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Center
                g1.DrawString(FormDataLoader.FormatFixedLengthCode(Math.Round(_taxSums(_currentOrder), 2), 5, 2) & StringDecoder.Decode("""↭"), font8r, Brushes.Black, r1, sf)
                g1.DrawRectangle(Pens.Transparent, r1)
                _yPos = _yPos + 21
                g1.DrawLine(Pens.Black, 60, _yPos, 740, _yPos)
                _yPos = _yPos + 2
                r1 = New Rectangle(60, _yPos, 580, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Near
                sf.LineAlignment = StringAlignment.Center
                g1.DrawString("", font8, Brushes.Black, r1, sf)
                g1.DrawRectangle(Pens.Transparent, r1)

                r1 = New Rectangle(580, _yPos, 155, 20)
                sf = New StringFormat
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Center
                g1.DrawString(FormDataLoader.FormatFixedLengthCode(Math.Round(_grossSums(_currentOrder), 2), 5, 2) & StringDecoder.Decode("""↭"), font8, Brushes.Black, r1, sf)
                g1.DrawRectangle(Pens.Transparent, r1)
                _yPos = _yPos + 21
                g1.DrawLine(Pens.Black, 60, _yPos, 740, _yPos)
                _yPos = _yPos + 2


                g1.DrawLine(Pens.Black, 60, _yPos, 740, _yPos)
                _yPos = _yPos + 3

                ' The discount terms line takes 15 units when present. The footer text is placed
                ' 15 units lower in a 25-high box.
                If _discountTexts(_currentOrder) <> "" Then
                    r1 = New Rectangle(60, _yPos, 680, 20)
                    sf = New StringFormat
                    sf.Alignment = StringAlignment.Near
                    sf.LineAlignment = StringAlignment.Center
                    g1.DrawString(_discountTexts(_currentOrder), font8r, Brushes.Black, r1, sf)
                    g1.DrawRectangle(Pens.Transparent, r1)
                    _yPos = _yPos + 15
                End If
                If _footerTexts(_currentOrder) <> "" Then
                    _yPos = _yPos + 15
                    r1 = New Rectangle(60, _yPos, 680, 25)
                    sf = New StringFormat
                    sf.Alignment = StringAlignment.Near
                    sf.LineAlignment = StringAlignment.Center
                    g1.DrawString(_footerTexts(_currentOrder), font8r, Brushes.Black, r1, sf)
                    g1.DrawRectangle(Pens.Transparent, r1)
                End If


                ' Finishing an order always ends the page, so the next order starts on a fresh
                ' page with item 1 and the first-page layout.
                _currentOrder = _currentOrder + 1
                _currentLine = 1
                _pageBreak = True
                _pageNumber = 1
            End If
        Loop

        ' Only these three fonts are disposed here.
        font15.Dispose()
        font8.Dispose()
        font8r.Dispose()
        ' Another page is requested while orders remain. HasMorePages defaults to False on each
        ' call, so after the last order the document ends. Clearing _pageBreak lets the next
        ' call's item loop run.
        If _currentOrder <= _pageCount Then
            e.HasMorePages = True
            _pageBreak = False

        End If
    End Sub


    ''' <summary>
    ''' Resets the cursors to order 1, item 1, page 1 before printing, so every print run starts
    ''' from the first loaded order. Any exception from the dialog or from printing ends the method
    ''' without a message.
    ''' </summary>
    Public Sub ShowPrintDialog()

        Try

            _currentLine = 1
            _pageNumber = 1
            _currentOrder = 1


            With PrintDialog1
                .Document = PrintDocument1
                .AllowSomePages = True

                ' Printing starts only when the user confirms. On cancel the method returns, and
                ' PrintAndClose then closes the form.
                If .ShowDialog() = DialogResult.OK Then
                    PrintDocument1.Print()


                End If
            End With

        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Gathers the order numbers from ContractForm's grid and opens a SQL connection with
    ''' ContractForm's server and login. It reads one label value, the layout settings and a table
    ''' of texts. For each order it then reads the header row and the item rows, building the
    ''' address, the formatted item lines and the totals. Everything is stored at the order's
    ''' 1-based index.
    ''' </summary>
    Public Sub LoadOrderData()
        Dim konn As SqlClient.SqlConnection
        ' Texts from tarife, indexed by that table's numeric key column, so keys must lie between
        ' 0 and 100. Only entry 11 is used, as the intro text.
        Dim zsqltab(100) As String
        Dim discountPercent As Decimal
        Dim titleCode As Object
        Dim price As Decimal
        Dim taxRate As Decimal
        Dim discount1 As Decimal
        Dim discount2 As Decimal
        Dim discount3 As Decimal
        Dim quantity As Decimal
        Dim lineTotal As Decimal

        If _printMode = 1 Then
            ' _pageCount is the number of orders to load, from either the selected rows or all
            ' rows.
            _pageCount = My.Forms.ContractForm.auftragsdruckgrid.SelectedRows.Count
        Else
            _pageCount = My.Forms.ContractForm.auftragsdruckgrid.Rows.Count
        End If
        ' Sized one larger than needed and filled from index 1, matching the other arrays.
        Dim orderNumbers(_pageCount + 1) As Long

        Dim orderIndex As Long = 0

        If _printMode = 1 Then 'mehrfachdruck

            For Each zeile As DataGridViewRow In My.Forms.ContractForm.auftragsdruckgrid.SelectedRows
                orderIndex = orderIndex + 1
                ' Cell 0 of each row supplies the value passed as @nr to both order queries.
                orderNumbers(orderIndex) = zeile.Cells(0).Value
            Next

        Else 'einzeldruck

            For Each zeile As DataGridViewRow In My.Forms.ContractForm.auftragsdruckgrid.Rows
                orderIndex = orderIndex + 1

                orderNumbers(orderIndex) = zeile.Cells(0).Value
            Next
        End If

        Try

            Dim servv As String = My.Forms.ContractForm.ServerName
            Dim adatt As String = My.Forms.ContractForm.DatabaseName
            Dim usser As String = My.Forms.ContractForm.UserName
            Dim ppswd As String = My.Forms.ContractForm.Password

            ' Uses SQL Server authentication with the user name and password exposed by
            ' ContractForm.
            Dim oconn_sb As New SqlClient.SqlConnectionStringBuilder
            oconn_sb.DataSource = servv
            oconn_sb.InitialCatalog = adatt
            oconn_sb.IntegratedSecurity = False
            oconn_sb.UserID = usser
            oconn_sb.Password = ppswd
            konn = New SqlClient.SqlConnection(oconn_sb.ConnectionString)

            konn.Open()


            ' Read once. It becomes the label at the start of every third-discount line.
            Dim sqlbef As New SqlClient.SqlCommand("select variblwert3 from Variable where variblname1='unternehmeneinheiten'", konn)
            Dim finance As String = sqlbef.ExecuteScalar

            ' Every row of kuerzel overwrites all offsets and flags, so the last row wins. With no
            ' rows they keep their current values, which are zero and False on a fresh form.
            sqlbef = New SqlClient.SqlCommand("select * from kuerzel", konn)
            Dim datrea As SqlClient.SqlDataReader = sqlbef.ExecuteReader

            Do While datrea.Read
                _addressOffset = datrea.Item(StringDecoder.Decode("fİ"))
                _referenceOffset = datrea.Item(StringDecoder.Decode("fĳ"))
                _introOffset = datrea.Item(StringDecoder.Decode("fĲ"))
                _orderNumberOffset = datrea.Item(StringDecoder.Decode("fĵ"))
                _customerOrderNumberOffset = datrea.Item(StringDecoder.Decode("fĴ"))
                _clerkOffset = datrea.Item(StringDecoder.Decode("fķ"))
                _tableOffset = datrea.Item(StringDecoder.Decode("fĶ"))
                _pageBottomOffset = datrea.Item(StringDecoder.Decode("fĹ"))
                _followOrderNumberOffset = datrea.Item(StringDecoder.Decode("fĸ"))
                _followPageNumberOffset = datrea.Item(StringDecoder.Decode("gĳȱ"))
                _followTableOffset = datrea.Item(StringDecoder.Decode("gĳȰ"))
                _followPageBottomOffset = datrea.Item(StringDecoder.Decode("gĳȳ"))

                ' A flag is True only when its column equals one fixed decoded value; any other
                ' content turns the block off.
                If datrea.Item(StringDecoder.Decode("`İ")) = StringDecoder.Decode("Pűɷͤ") Then
                    _showAddress = True
                Else
                    _showAddress = False
                End If
                If datrea.Item(StringDecoder.Decode("`ĳ")) = StringDecoder.Decode("Pűɷͤ") Then
                    _showReference = True
                Else
                    _showReference = False
                End If
                If datrea.Item(StringDecoder.Decode("`Ĳ")) = StringDecoder.Decode("Pűɷͤ") Then
                    _showIntro = True
                Else
                    _showIntro = False
                End If
                If datrea.Item(StringDecoder.Decode("`ĵ")) = StringDecoder.Decode("Pűɷͤ") Then
                    _showOrderNumber = True
                Else
                    _showOrderNumber = False
                End If
                If datrea.Item(StringDecoder.Decode("`Ĵ")) = StringDecoder.Decode("Pűɷͤ") Then
                    _showCustomerOrderNumber = True
                Else
                    _showCustomerOrderNumber = False
                End If
                If datrea.Item(StringDecoder.Decode("`ķ")) = StringDecoder.Decode("Pűɷͤ") Then
                    _showClerk = True
                Else
                    _showClerk = False
                End If
                If datrea.Item(StringDecoder.Decode("`Ķ")) = StringDecoder.Decode("Pűɷͤ") Then
                    _showFollowOrderNumber = True
                Else
                    _showFollowOrderNumber = False
                End If
                If datrea.Item(StringDecoder.Decode("`Ĺ")) = StringDecoder.Decode("Pűɷͤ") Then
                    _showFollowPageNumber = True
                Else
                    _showFollowPageNumber = False
                End If
            Loop
            datrea.Close()

            sqlbef = New SqlClient.SqlCommand("select * from tarife", konn)
            datrea = sqlbef.ExecuteReader

            Do While datrea.Read
                ' Stores each text at the index given by its key column; a later row with the same
                ' key replaces the earlier one.
                zsqltab(datrea.Item(StringDecoder.Decode("kť"))) = datrea.Item(StringDecoder.Decode("pŦɺ͵"))
            Loop
            datrea.Close()

            ' For each order, every value is written at the same index that PrintPageContent later
            ' reads as _currentOrder.
            For orderIndex = 1 To _pageCount
                Dim nrrf = orderNumbers(orderIndex)
                sqlbef = New SqlClient.SqlCommand("select * from auftrag where auftragnummer = @nr", konn)
                sqlbef.Parameters.AddWithValue("@nr", nrrf)
                datrea = sqlbef.ExecuteReader

                ' If several auftrag rows match, the last row's values stand. If none match, the
                ' header arrays for this index keep whatever they held before.
                Do While datrea.Read
                    ' Read first because it controls both the discount text here and the cash
                    ' amount appended after the totals.
                    discountPercent = datrea.Item("skonto")

                    _addressLines(orderIndex, 2) = datrea.Item(StringDecoder.Decode("jŢɯͤ"))
                    _addressLines(orderIndex, 3) = datrea.Item("zusatz")

                    Select Case datrea.Item("anrede")
                        Case StringDecoder.Decode("@")
                            _addressLines(orderIndex, 1) = ""
                            _salutations(orderIndex) = "" + datrea.Item(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-")
                        Case StringDecoder.Decode("V")
                            _addressLines(orderIndex, 1) = StringDecoder.Decode("Bűɣʹ")
                            If _addressLines(orderIndex, 3).ToLower.StartsWith(StringDecoder.Decode("gŰȯ")) Then
                                _salutations(orderIndex) = "" + datrea.Item(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-")
                            ElseIf _addressLines(orderIndex, 3).ToLower.StartsWith(StringDecoder.Decode("uŶɬͤЯ")) Then
                                _salutations(orderIndex) = "" + datrea.Item(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-")
                            Else
                                _salutations(orderIndex) = "" + datrea.Item(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-")
                            End If
                        Case StringDecoder.Decode("L")
                            _addressLines(orderIndex, 1) = StringDecoder.Decode("LŦɰͳ")
                            If _addressLines(orderIndex, 3).ToLower.StartsWith(StringDecoder.Decode("gŰȯ")) Then
                                _salutations(orderIndex) = "" + datrea.Item(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-")
                            ElseIf _addressLines(orderIndex, 3).ToLower.StartsWith(StringDecoder.Decode("uŶɬͤЯ")) Then
                                _salutations(orderIndex) = "" + datrea.Item(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-")
                            Else
                                _salutations(orderIndex) = "" + datrea.Item(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-")
                            End If
                        Case Else
                            _addressLines(orderIndex, 1) = ""
                            _salutations(orderIndex) = ""
                    End Select
                    If _addressLines(orderIndex, 1) = StringDecoder.Decode("Bűɣʹ") Or _addressLines(orderIndex, 1) = StringDecoder.Decode("LŦɰͳ") Then
                        _addressLines(orderIndex, 3) &= StringDecoder.Decode("!") & _addressLines(orderIndex, 2)
                        _addressLines(orderIndex, 1) = ""
                        _addressLines(orderIndex, 2) = ""
                    ElseIf _addressLines(orderIndex, 1) = "" Then
                        _addressLines(orderIndex, 1) = ""
                        _addressLines(orderIndex, 2) = "" & _addressLines(orderIndex, 2)
                    End If

                    _addressLines(orderIndex, 4) = datrea.Item("strasse")
                    _addressLines(orderIndex, 5) = datrea.Item(StringDecoder.Decode("sŮɻ")) + StringDecoder.Decode("!") + datrea.Item(StringDecoder.Decode("lŰɵ"))
                    If _addressLines(orderIndex, 3) = "" Then
                        _addressLines(orderIndex, 3) = _addressLines(orderIndex, 2)
                        _addressLines(orderIndex, 2) = _addressLines(orderIndex, 1)

                        _addressLines(orderIndex, 1) = ""
                    End If

                    If _addressLines(orderIndex, 2) = "" Then
                        _addressLines(orderIndex, 2) = _addressLines(orderIndex, 1)
                        _addressLines(orderIndex, 1) = ""
                    End If

                    titleCode = datrea.Item(StringDecoder.Decode("oũɻ"))

                    Select Case titleCode

                        Case "", StringDecoder.Decode("E")
                            _addressLines(orderIndex, 6) = ""
                        Case StringDecoder.Decode("EŃ")
                            _addressLines(orderIndex, 6) = ""
                        Case StringDecoder.Decode("@")
                            _addressLines(orderIndex, 6) = ""
                        Case StringDecoder.Decode("Vőɀ")
                            _addressLines(orderIndex, 6) = StringDecoder.Decode("Vőɀ")
                        Case StringDecoder.Decode("Lō")
                            _addressLines(orderIndex, 6) = ""
                        Case StringDecoder.Decode("G")
                            _addressLines(orderIndex, 6) = ""
                        Case StringDecoder.Decode("Aś")
                            _addressLines(orderIndex, 6) = ""
                        Case StringDecoder.Decode("M")
                            _addressLines(orderIndex, 6) = ""
                        Case StringDecoder.Decode("FŊ")
                            _addressLines(orderIndex, 6) = ""
                        Case StringDecoder.Decode("Aŉ")
                            _addressLines(orderIndex, 6) = ""
                        Case StringDecoder.Decode("Rō")
                            _addressLines(orderIndex, 6) = StringDecoder.Decode("Uŋɏ͇я")
                        Case StringDecoder.Decode("C")
                            _addressLines(orderIndex, 6) = ""
                        Case Else
                            _addressLines(orderIndex, 6) = datrea.Item(StringDecoder.Decode("oũɻ"))
                    End Select

                    _customerOrderNumbers(orderIndex) = datrea.Item("bestellnummer")

                    ' The number is padded on the left with a fixed character until it is 11 long;
                    ' a 4-character number gets 7 of them. A fixed prefix is then added in front.
                    _orderNumbers(orderIndex) = datrea.Item(StringDecoder.Decode("kť")).ToString

                    Do While _orderNumbers(orderIndex).Length < 11
                        _orderNumbers(orderIndex) = StringDecoder.Decode("1") & _orderNumbers(orderIndex)
                    Loop
                    _orderNumbers(orderIndex) = StringDecoder.Decode("CŃ") & _orderNumbers(orderIndex)

                    ' Keeps the first 10 characters of the datum value's text. A shorter text
                    ' throws, and the handler at the end catches it.
                    _clerkTexts(orderIndex) = datrea.Item("datum").ToString.Substring(0, 10)

                    _footerTexts(orderIndex) = datrea.Item(StringDecoder.Decode("pŦɺ͵"))

                    ' The terms text joins skontotage and the percentage. The amount due after the
                    ' cash discount is appended once the gross is known.
                    If discountPercent > 0 Then
                        _discountTexts(orderIndex) = "" & datrea.Item("skontotage").ToString & "" & discountPercent.ToString & StringDecoder.Decode("'ġ")
                    Else
                        _discountTexts(orderIndex) = ""
                    End If

                    _introTexts(orderIndex) = zsqltab(11)

                Loop

                datrea.Close()

                ' Resets this order's count and sums before the item queries add to them.
                _lineCounts(orderIndex) = 0
                _grossSums(orderIndex) = 0
                _taxSums(orderIndex) = 0
                _netSums(orderIndex) = 0
                _netTotal = 0

                'Artikel eintragen
                'auftragsposten suchen

                sqlbef = New SqlClient.SqlCommand("select aufstpborder,aufstpbordernummer,aufstpbordernummerextra,aufstpbordernummerextra2,aufstpbmenge,aufstpbeinheit,attmmenueinh2,attmmenueinh3,aufstpbpreis,aufstpbprzrabatt1,aufstpbsummerabatt1,aufstpbprzrabatt2,aufstpbsummerabatt2,aufstpbprzrabatt3,aufstpbsummerabatt3,aufstpbprzvertreter,aufstpbsummevertreter,aufstpbpreisrab2,aufstpbpreisrabatt,aufstpbpreisrab,aufstpbgewinn,aufstpbmwst,aufstparchiv,aufstpbvkeinzeln from auftragstaticsteile left join artikeltabmengeneinheit on auftragstaticsteile.aufstpbbestellnummer = artikeltabmengeneinheit.ID where auftragstaticsteile.aufstpbauftragsnummer=@nr", konn)
                ' Parameterized with the same order value as the header query.
                sqlbef.Parameters.AddWithValue("@nr", nrrf)

                datrea = sqlbef.ExecuteReader

                ' Each row raises the item count first, so items are stored from slot 1 and slot 1
                ' holds that running position number.
                Do While datrea.Read

                    price = datrea.Item("aufstpbpreis")
                    taxRate = datrea.Item("aufstpbmwst")
                    _lineCounts(orderIndex) += 1
                    discount1 = datrea.Item("aufstpbprzrabatt1")
                    discount3 = datrea.Item("aufstpbprzrabatt3")
                    discount2 = datrea.Item("aufstpbprzrabatt2")

                    _orderLines(orderIndex, _lineCounts(orderIndex), 1) = _lineCounts(orderIndex)
                    _orderLines(orderIndex, _lineCounts(orderIndex), 2) = datrea.Item("aufstpbordernummer")
                    _orderLines(orderIndex, _lineCounts(orderIndex), 3) = datrea.Item(StringDecoder.Decode("jŢɯͤ"))
                    If datrea.Item("aufstpbordernummerextra") <> "" Then
                        _orderLines(orderIndex, _lineCounts(orderIndex), 4) = datrea.Item("aufstpbordernummerextra")
                    Else
                        _orderLines(orderIndex, _lineCounts(orderIndex), 4) = ""
                    End If

                    ' The three discounts are applied in turn to the already reduced price.
                    ' Example: price 100 with discount1 10 gives 90, then discount2 5 gives 85.50,
                    ' and discount3 0 leaves slot 7 empty. Each text shows the percentage, the
                    ' base price and the amount taken off.
                    If discount1 = 0 Then
                        _orderLines(orderIndex, _lineCounts(orderIndex), 5) = ""
                    Else
                        _orderLines(orderIndex, _lineCounts(orderIndex), 5) = "Artikel:" & Chr(9) & "" & FormDataLoader.FormatFixedLengthCode(discount1, 2, 2) & StringDecoder.Decode("#ĥɲͬѬԡ") & FormDataLoader.FormatFixedLengthCode(Math.Round(price, 2), 6, 2) & StringDecoder.Decode("%↨ȣ̿С")
                        _orderLines(orderIndex, _lineCounts(orderIndex), 5) &= FormDataLoader.FormatFixedLengthCode(Math.Round(price * discount1 / 100, 2), 6, 2) & StringDecoder.Decode("""↭")
                        price = price - (price * discount1 / 100)
                    End If

                    If discount2 = 0 Then
                        _orderLines(orderIndex, _lineCounts(orderIndex), 6) = ""
                    Else
                        _orderLines(orderIndex, _lineCounts(orderIndex), 6) = "Umsatz:" & Chr(9) & "" & FormDataLoader.FormatFixedLengthCode(discount2, 2, 2) & StringDecoder.Decode("#ĥɲͬѬԡ") & FormDataLoader.FormatFixedLengthCode(Math.Round(price, 2), 6, 2) & StringDecoder.Decode("%↨ȣ̿С")
                        _orderLines(orderIndex, _lineCounts(orderIndex), 6) &= FormDataLoader.FormatFixedLengthCode(Math.Round(price * discount2 / 100, 2), 6, 2) & StringDecoder.Decode("""↭")
                        price = price - (price * discount2 / 100)
                    End If
                    If discount3 = 0 Then
                        _orderLines(orderIndex, _lineCounts(orderIndex), 7) = ""
                    Else
                        _orderLines(orderIndex, _lineCounts(orderIndex), 7) = finance & StringDecoder.Decode("!") & FormDataLoader.FormatFixedLengthCode(discount3, 2, 2) & StringDecoder.Decode("#ĥɲͬѬԡ") & FormDataLoader.FormatFixedLengthCode(Math.Round(price, 2), 6, 2) & StringDecoder.Decode("%↨ȣ̿С")
                        _orderLines(orderIndex, _lineCounts(orderIndex), 7) &= FormDataLoader.FormatFixedLengthCode(Math.Round(price * discount3 / 100, 2), 6, 2) & StringDecoder.Decode("""↭")
                        price = price - (price * discount3 / 100)
                    End If
                    ' Slot 8 shows the final discounted price whenever the three percentages do
                    ' not sum to zero.
                    If discount3 + discount1 + discount2 = 0 Then
                        _orderLines(orderIndex, _lineCounts(orderIndex), 8) = ""
                    Else
                        _orderLines(orderIndex, _lineCounts(orderIndex), 8) = "" & FormDataLoader.FormatFixedLengthCode(Math.Round(price, 2), 6, 2) & StringDecoder.Decode("""↭")
                    End If

                    quantity = datrea.Item(StringDecoder.Decode("hšɭͥѤ"))
                    _orderLines(orderIndex, _lineCounts(orderIndex), 9) = FormDataLoader.FormatDecimalTrimmed(quantity, 5, 3)

                    _orderLines(orderIndex, _lineCounts(orderIndex), 10) = FormDataLoader.FormatFixedLengthCode(Math.Round(price, 2), 7, 2) & StringDecoder.Decode("""↭")
                    ' Line total = quantity × discounted price. Example: 2 × 85.50 = 171.00.
                    lineTotal = quantity * price

                    _orderLines(orderIndex, _lineCounts(orderIndex), 11) = FormDataLoader.FormatFixedLengthCode(Math.Round(lineTotal, 2), 7, 2) & StringDecoder.Decode("""↭")
                    _orderLines(orderIndex, _lineCounts(orderIndex), 12) = FormDataLoader.FormatDecimalTrimmed(taxRate, 3, 2) & StringDecoder.Decode("""Ĥ")

                    ' The net sum takes the unrounded total, _netTotal adds the total rounded to 2
                    ' places, and the tax adds total × rate / 100. For example, 171.00 at 19 adds
                    ' 32.49.
                    _netSums(orderIndex) += lineTotal
                    _netTotal = _netTotal + Math.Round(lineTotal, 2)
                    _taxSums(orderIndex) += ((lineTotal * taxRate) / 100)

                Loop
                datrea.Close()


                ' artikel der kinder eintragen

                sqlbef =
                    New SqlClient.SqlCommand(
                        "select aufstpborder,aufstpbordernummer,aufstpbordernummerextra,aufstpbordernummerextra2,aufstpbmenge,aufstpbeinheit,attmmenueinh2,attmmenueinh3,aufstpbpreis,aufstpbprzrabatt1,aufstpbsummerabatt1,aufstpbprzrabatt2,aufstpbsummerabatt2,aufstpbprzrabatt3,aufstpbsummerabatt3,aufstpbprzvertreter,aufstpbsummevertreter,aufstpbpreisrab2,aufstpbpreisrabatt,aufstpbpreisrab,aufstpbgewinn,aufstpbmwst,aufstparchiv,aufstpbvkeinzeln from auftragstaticsteile left join artikeltabmengeneinheit on auftragstaticsteile.aufstpbbestellnummer = artikeltabmengeneinheit.ID where auftragstaticsteile.aufstpbauftragsnummer=@nr ", konn)
                sqlbef.Parameters.AddWithValue("@nr", nrrf)

                datrea = sqlbef.ExecuteReader

                ' These rows are appended after the first block with continuing position numbers.
                ' Their discount slots 5 to 8 are blank and their price is used as read, with no
                ' discounts applied.
                Do While datrea.Read

                    price = datrea.Item("aufstpbpreis")
                    taxRate = datrea.Item("aufstpbmwst")
                    _lineCounts(orderIndex) += 1
                    discount1 = datrea.Item("aufstpbprzrabatt1")
                    discount3 = datrea.Item("aufstpbprzrabatt3")
                    discount2 = datrea.Item("aufstpbprzrabatt2")

                    _orderLines(orderIndex, _lineCounts(orderIndex), 1) = _lineCounts(orderIndex)
                    _orderLines(orderIndex, _lineCounts(orderIndex), 2) = datrea.Item("aufstpbordernummer")
                    _orderLines(orderIndex, _lineCounts(orderIndex), 3) = datrea.Item(StringDecoder.Decode("jŢɯͤ"))
                    If datrea.Item("aufstpbordernummerextra") <> "" Then
                        _orderLines(orderIndex, _lineCounts(orderIndex), 4) = datrea.Item("aufstpbordernummerextra")
                    Else
                        _orderLines(orderIndex, _lineCounts(orderIndex), 4) = ""
                    End If
                    _orderLines(orderIndex, _lineCounts(orderIndex), 5) = ""
                    _orderLines(orderIndex, _lineCounts(orderIndex), 6) = ""
                    _orderLines(orderIndex, _lineCounts(orderIndex), 7) = ""
                    _orderLines(orderIndex, _lineCounts(orderIndex), 8) = ""

                    quantity = datrea.Item(StringDecoder.Decode("hšɭͥѤ"))

                    _orderLines(orderIndex, _lineCounts(orderIndex), 9) = FormDataLoader.FormatDecimalTrimmed(quantity, 5, 3)
                    _orderLines(orderIndex, _lineCounts(orderIndex), 10) = FormDataLoader.FormatFixedLengthCode(Math.Round(price, 2), 7, 2) & StringDecoder.Decode("""↭")
                    lineTotal = quantity * price

                    _orderLines(orderIndex, _lineCounts(orderIndex), 11) = FormDataLoader.FormatFixedLengthCode(Math.Round(lineTotal, 2), 7, 2) & StringDecoder.Decode("""↭")
                    _orderLines(orderIndex, _lineCounts(orderIndex), 12) = FormDataLoader.FormatDecimalTrimmed(taxRate, 3, 2) & StringDecoder.Decode("""Ĥ")

                    _netSums(orderIndex) += lineTotal
                    _netTotal = _netTotal + Math.Round(lineTotal, 2)
                    _taxSums(orderIndex) += ((lineTotal * taxRate) / 100)

                Loop

                datrea.Close()

                ' Gross rounds the unrounded net plus tax. Net then becomes the sum of rounded
                ' line totals, and tax is the difference. Example: two lines of 10.004 at 19 give
                ' a gross of round(23.80952) = 23.81, a net of 20.00 and a tax of 3.81.
                _grossSums(orderIndex) = Math.Round(_netSums(orderIndex) + _taxSums(orderIndex), 2)
                _netSums(orderIndex) = _netTotal
                _taxSums(orderIndex) = _grossSums(orderIndex) - _netTotal
                If discountPercent > 0 Then
                    ' Appends the gross less the discount percentage. Example: gross 119.00 at 2
                    ' gives 116.62.
                    _discountTexts(orderIndex) &= " " & FormDataLoader.FormatFixedLengthCode(_grossSums(orderIndex) - ((_grossSums(orderIndex) * discountPercent) / 100), 5, 2) & StringDecoder.Decode("$↯ȫ̯")
                End If
            Next

            konn.Close()

        Catch ex As Exception
            ' Any connection, query or conversion failure is passed to FormDataLoader.ReportError.
            ' Orders loaded so far keep their data, and PrintAndClose still goes on to the print
            ' dialog.
            FormDataLoader.ReportError(ex)
        End Try

    End Sub
End Class
