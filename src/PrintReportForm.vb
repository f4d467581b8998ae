' Prints one or more delivery-note style documents chosen in a grid on ContractForm, then closes
' the form. PrintAndClose calls LoadReportData, which reads the layout offsets and visibility
' flags from the firma table and the address and item rows for each chosen document into the
' form's arrays, and then ShowPrintDialog, which resets the page counters and starts printing. For
' each printed page the PrintDocument raises PrintPage, handled by DrawPage, which reads those
' arrays and advances shared counters (document, item, page within document, vertical position) so
' the next call resumes where the last page stopped. The data must therefore be loaded and the
' counters reset before printing begins.
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Public Class PrintReportForm

    Private druckmodus As Long
    ''' <summary>
    ''' Vertical space that must still fit below the current row before the next item may be drawn;
    ''' DrawPage recomputes it for each item.
    ''' </summary>
    Private artikelposition As Integer = 1
    Private hilfscounter As Integer
    Private feldindex As Integer
    Private hilfscounter4 As Integer
    Private preis As Decimal
    Private species, hilfsstring As String
    ''' <summary>
    ''' Current vertical drawing position on the page; it is reset at the table header of every page
    ''' and grows as rows are drawn.
    ''' </summary>
    Private y As Long
    ''' <summary>
    ''' 1-based number of the next item of the current document to draw; it carries over from one
    ''' page to the next until the document's footer is drawn.
    ''' </summary>
    Private positionsnummer As Integer
    ''' <summary>
    ''' Item table indexed as (document, item, field), all 1-based: field 1 is the running item
    ''' number, 2 the article number, 3 a decoded column, 4 the Bereich text or Chr(0), 5 to 8 are
    ''' set to Chr(0), and 9 is the formatted quantity. More than 1000 documents or 200 items raise
    ''' IndexOutOfRangeException inside LoadReportData's Try.
    ''' </summary>
    Public _itemData(1000, 200, 12) As String
    ''' <summary>
    ''' Number of items loaded for each document, indexed by the same 1-based document number as
    ''' _itemData.
    ''' </summary>
    Public _itemCounts(1000) As Long
    ''' <summary>
    ''' Number of documents to print, counted from grid rows rather than printed pages; DrawPage
    ''' keeps requesting pages while the document index is at most this value.
    ''' </summary>
    Public _pageCount As Integer
    ''' <summary>
    ''' Page number within the current document; 1 selects the first-page header layout, and any
    ''' higher value selects the continuation header and is printed as the page number.
    ''' </summary>
    Private seitennummer As Long
    Private hilfsy As Long
    Private MwstA, MwstK As String
    ''' <summary>
    ''' Six address lines per document; LoadReportData fills and then shifts them so empty slots end
    ''' up at the top of the block.
    ''' </summary>
    Private adressfeld(1000, 6) As String
    Private kundennummer(1000) As String
    Private kundenname(1000) As String
    Private lieferdatum(1000) As String
    Private anschriftzusatz(1000) As String
    Private bemerkung(1000) As String
    ''' <summary>
    ''' 1-based index of the document currently being printed; DrawPage moves it on after drawing a
    ''' document's footer.
    ''' </summary>
    Private lieferscheinindex As Integer
    ''' <summary>
    ''' Ends DrawPage's row loop for the current page; it is set when the next item would not fit or
    ''' when a document is finished, and cleared again when another page follows.
    ''' </summary>
    Private newpage As Boolean
    ''' <summary>
    ''' The zeige flags are set from the firma row and decide which header blocks DrawPage draws.
    ''' </summary>
    Private zeigeAdresse As Boolean
    Private zeigeInfoblock As Boolean
    Private zeigeLieferantenadresse As Boolean
    Private zeigeKundennummer As Boolean
    Private zeigeKundenname As Boolean
    Private zeigeDatum As Boolean
    Private zeigeKundennummer2 As Boolean
    Private zeigeSeitenzahl As Boolean
    ''' <summary>
    ''' Configured vertical positions from the firma row; DrawPage subtracts a fixed base value from
    ''' each and scales the difference by myruling to shift a block from its default place.
    ''' </summary>
    Private adresse_y As Decimal
    Private infoblock_y As Decimal
    Private lieferantenadresse_y As Decimal
    Private kundennummer_y As Decimal
    Private kundenname_y As Decimal
    Private datum_y As Decimal
    Private tabelle_y As Decimal
    Private fuss_y As Decimal
    Private kundennummer2_y As Decimal
    Private seitenzahl_y As Decimal
    Private tabelle2_y As Decimal
    Private fuss2_y As Decimal

    ''' <summary>
    ''' Runs the whole print for one mode: a modus of 1 prints only the selected grid rows, any
    ''' other value prints all rows.
    ''' </summary>
    Public Sub PrintAndClose(ByVal modus As Long)
        Me.Visible = False
        ' Lets pending window messages be handled so the form is hidden before the synchronous
        ' database load and the modal print dialog.
        Application.DoEvents()
        druckmodus = modus
        ' Must come before ShowPrintDialog, because printing reads only the arrays and counters
        ' this call fills.
        LoadReportData()
        ShowPrintDialog()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the form's client area with a vertical gradient that runs dark gray, gainsboro, dark
    ''' gray, starting at y = 24 and ending at the bottom edge.
    ''' </summary>
    Private Sub Lieferschein_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        Dim Rectang As New Rectangle(0, 0, Me.Width - 1, Me.Height - 1)
        Dim pb2 As System.Drawing.Drawing2D.ColorBlend
        Dim linearGradient1 As System.Drawing.Drawing2D.LinearGradientBrush
        linearGradient1 = New System.Drawing.Drawing2D.LinearGradientBrush(New Point(0, 24), New Point(0, Me.Height - 1), Color.Red, Color.Blue)
        linearGradient1.WrapMode = System.Drawing.Drawing2D.WrapMode.TileFlipX
        pb2 = New System.Drawing.Drawing2D.ColorBlend()
        pb2.Colors = New Color() {Color.DarkGray, Color.Gainsboro, Color.DarkGray}
        ' The three positions place the light middle colour exactly halfway between the two dark
        ' ends.
        pb2.Positions = New Single() {0.0F, 0.5F, 1.0F}
        linearGradient1.InterpolationColors = pb2
        e.Graphics.FillRectangle(linearGradient1, Rectang)
    End Sub

    ''' <summary>
    ''' Draws one printed page and decides whether another follows. The first page of a document
    ''' gets the address and info header; later pages get the customer number and page number. Then
    ''' a table header and as many item rows as fit are drawn; once the items are exhausted, the
    ''' remark and signature lines close the document and printing moves on to the next document,
    ''' which always starts on a fresh page.
    ''' </summary>
    Public Sub DrawPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Dim myalignment As Integer
        Dim seite As PageSettings = e.PageSettings
        Dim startfont As New Font(Chr(0), 15, FontStyle.Bold)
        Dim startfont2 As New Font(Chr(0), 8, FontStyle.Bold)
        Dim startfont3 As New Font(Chr(0), 8, FontStyle.Regular)
        Dim startfont4 As New Font(Chr(0), 9, FontStyle.Bold)
        Dim startfont5 As New Font(Chr(0), 9, FontStyle.Regular)
        Dim startfont7 As New Font(Chr(0), 6, FontStyle.Regular)
        ' Scale factor that turns a configured offset difference into drawing units; every
        ' myalignment value below is computed with it.
        Dim myruling As Decimal = 3.94097222222222D
        Dim aCol As SolidBrush = New SolidBrush(Color.LightGray)
        Dim Rect As Rectangle

        ' Header blocks are chosen per page: only a document's first page gets the address, info
        ' and date fields.
        If seitennummer = 1 Then
            If zeigeAdresse Then
                ' Worked example: with adresse_y = 66.5 the offset is (66.5 - 56.5) * 3.94097 =
                ' 39.41, which is stored as 39 in the Integer, so the six address lines land at y
                ' = 219, 239 through 319. A value equal to the base, 56.5, keeps the default
                ' positions 180 to 280.
                myalignment = (adresse_y - 56.5) * myruling
                e.Graphics.DrawString(adressfeld(lieferscheinindex, 1), startfont4, Brushes.Black, 80, 180 + myalignment)
                e.Graphics.DrawString(adressfeld(lieferscheinindex, 2), startfont4, Brushes.Black, 80, 200 + myalignment)
                e.Graphics.DrawString(adressfeld(lieferscheinindex, 3), startfont4, Brushes.Black, 80, 220 + myalignment)
                e.Graphics.DrawString(adressfeld(lieferscheinindex, 4), startfont4, Brushes.Black, 80, 240 + myalignment)
                e.Graphics.DrawString(adressfeld(lieferscheinindex, 5), startfont4, Brushes.Black, 80, 260 + myalignment)
                e.Graphics.DrawString(adressfeld(lieferscheinindex, 6), startfont4, Brushes.Black, 80, 280 + myalignment)
            End If

            If zeigeInfoblock Then
                myalignment = (infoblock_y - 92.5) * myruling
                e.Graphics.DrawString(Chr(0), startfont, Brushes.Black, 80, 340 + myalignment)
            End If

            If zeigeKundennummer Then
                myalignment = (kundennummer_y - 91.5) * myruling
                ' The value is aligned to the right and bottom of a box ending at x = 744; the
                ' transparent rectangle leaves nothing visible.
                Rect = New Rectangle(250, 335 + myalignment, 494, 20)
                Dim sf = New StringFormat
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Far
                e.Graphics.DrawString(kundennummer(lieferscheinindex), startfont5, Brushes.Black, Rect, sf)
                e.Graphics.DrawRectangle(Pens.Transparent, Rect)

                ' This second box ends at x = 632, just left of the value box, and is used for the
                ' label text.
                Dim Rect2 = New Rectangle(230, 335 + myalignment, 402, 20)
                Dim sf2 = New StringFormat
                sf2.Alignment = StringAlignment.Far
                sf2.LineAlignment = StringAlignment.Far
                e.Graphics.DrawString(Chr(0), startfont5, Brushes.Black, Rect2, sf2)
                e.Graphics.DrawRectangle(Pens.Transparent, Rect2)
            End If

            If zeigeKundenname Then
                myalignment = (kundenname_y - 95.5) * myruling
                Rect = New Rectangle(250, 350 + myalignment, 494, 20)
                Dim sf = New StringFormat
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Far
                e.Graphics.DrawString(kundenname(lieferscheinindex), startfont5, Brushes.Black, Rect, sf)
                e.Graphics.DrawRectangle(Pens.Transparent, Rect)

                Dim Rect2 = New Rectangle(230, 350 + myalignment, 402, 20)
                Dim sf2 = New StringFormat
                sf2.Alignment = StringAlignment.Far
                sf2.LineAlignment = StringAlignment.Far
                e.Graphics.DrawString(Chr(0), startfont5, Brushes.Black, Rect2, sf2)
                e.Graphics.DrawRectangle(Pens.Transparent, Rect2)
            End If

            If zeigeDatum Then
                myalignment = (datum_y - 99.5) * myruling
                Rect = New Rectangle(250, 365 + myalignment, 494, 20)
                Dim sf = New StringFormat
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Far
                e.Graphics.DrawString(lieferdatum(lieferscheinindex), startfont5, Brushes.Black, Rect, sf)
                e.Graphics.DrawRectangle(Pens.Transparent, Rect)

                Dim Rect2 = New Rectangle(230, 365 + myalignment, 402, 20)
                Dim sf2 = New StringFormat
                sf2.Alignment = StringAlignment.Far
                sf2.LineAlignment = StringAlignment.Far
                e.Graphics.DrawString(Chr(0), startfont5, Brushes.Black, Rect2, sf2)
                e.Graphics.DrawRectangle(Pens.Transparent, Rect2)
            End If

        Else

            ' Continuation pages show the customer number left-aligned at x = 633, with its label
            ' right-aligned to end at x = 632.
            If zeigeKundennummer2 Then
                myalignment = (kundennummer2_y - 91.5) * myruling

                Rect = New Rectangle(633, 335 + myalignment, 633, 20)
                Dim sf = New StringFormat
                sf.Alignment = StringAlignment.Near
                sf.LineAlignment = StringAlignment.Far
                e.Graphics.DrawString(kundennummer(lieferscheinindex), startfont5, Brushes.Black, Rect, sf)
                e.Graphics.DrawRectangle(Pens.Transparent, Rect)

                Dim Rect2 = New Rectangle(230, 335 + myalignment, 402, 20)
                Dim sf2 = New StringFormat
                sf2.Alignment = StringAlignment.Far
                sf2.LineAlignment = StringAlignment.Far
                e.Graphics.DrawString(Chr(0), startfont5, Brushes.Black, Rect2, sf2)
                e.Graphics.DrawRectangle(Pens.Transparent, Rect2)
            End If

            If zeigeSeitenzahl Then
                myalignment = (seitenzahl_y - 95.5) * myruling
                Rect = New Rectangle(633, 350 + myalignment, 50, 20)
                Dim sf = New StringFormat
                sf.Alignment = StringAlignment.Near
                sf.LineAlignment = StringAlignment.Far
                ' seitennummer is already greater than 1 here, because the page break that led to
                ' this page incremented it.
                e.Graphics.DrawString(CStr(seitennummer), startfont5, Brushes.Black, Rect, sf)
                e.Graphics.DrawRectangle(Pens.Transparent, Rect)

                Dim Rect2 = New Rectangle(230, 350 + myalignment, 402, 20)
                Dim sf2 = New StringFormat
                sf2.Alignment = StringAlignment.Far
                sf2.LineAlignment = StringAlignment.Far
                e.Graphics.DrawString(Chr(0), startfont5, Brushes.Black, Rect2, sf2)
                e.Graphics.DrawRectangle(Pens.Transparent, Rect2)
            End If

        End If

        ' The table starts lower on a first page (550) than on a continuation page (410); each
        ' start is shifted by its own configured offset.
        If seitennummer = 1 Then
            myalignment = (tabelle_y - 144.5) * myruling
            y = 550 + myalignment
        Else
            myalignment = (tabelle2_y - 109) * myruling
            y = 410 + myalignment
        End If

        ' Table header: a light gray bar 680 wide with bordered cells at x = 60, 100, 180, 540 and
        ' 640. The item rows below reuse the same column edges.
        Dim rect3 = New RectangleF(60, y, 680, 20)
        e.Graphics.FillRectangle(Brushes.LightGray, rect3)
        Rect = New Rectangle(60, y, 680, 20)
        e.Graphics.DrawRectangle(Pens.Black, Rect)

        Rect = New Rectangle(60, y, 40, 20)
        Dim sf3 = New StringFormat
        sf3.Alignment = StringAlignment.Center
        sf3.LineAlignment = StringAlignment.Center
        e.Graphics.DrawString(StringDecoder.Decode("Sōɒ"), startfont2, Brushes.Black, Rect, sf3)
        e.Graphics.DrawRectangle(Pens.Black, Rect)

        Rect = New Rectangle(100, y, 80, 20)
        Dim sf4 = New StringFormat
        sf4.Alignment = StringAlignment.Center
        sf4.LineAlignment = StringAlignment.Center
        e.Graphics.DrawString(Chr(0), startfont2, Brushes.Black, Rect, sf4)
        e.Graphics.DrawRectangle(Pens.Black, Rect)

        Rect = New Rectangle(540, y, 100, 20)
        Dim sf5 = New StringFormat
        sf5.Alignment = StringAlignment.Center
        sf5.LineAlignment = StringAlignment.Center
        e.Graphics.DrawString(Chr(0), startfont2, Brushes.Black, Rect, sf5)
        e.Graphics.DrawRectangle(Pens.Black, Rect)

        Rect = New Rectangle(640, y, 100, 20)
        Dim sf6 = New StringFormat
        sf6.Alignment = StringAlignment.Center
        sf6.LineAlignment = StringAlignment.Center
        e.Graphics.DrawString(Chr(0), startfont2, Brushes.Black, Rect, sf6)
        e.Graphics.DrawRectangle(Pens.Black, Rect)

        Rect = New Rectangle(180, y, 360, 20)
        Dim sf7 = New StringFormat
        sf7.Alignment = StringAlignment.Near
        sf7.LineAlignment = StringAlignment.Center
        e.Graphics.DrawString(Chr(0), startfont2, Brushes.Black, Rect, sf7)
        e.Graphics.DrawRectangle(Pens.Black, Rect)
        ' The first item row starts 40 units below the top of the header bar.
        y = y + 40

        ' Draws rows until a page break or the end of the document sets newpage.
        Do While newpage = False

            ' True while items of the current document remain; otherwise control passes to the
            ' footer branch.
            If positionsnummer <= _itemCounts(lieferscheinindex) Then

                Rect = New Rectangle(60, y, 40, 20)
                Dim sf11 = New StringFormat
                sf11.Alignment = StringAlignment.Center
                sf11.LineAlignment = StringAlignment.Center
                e.Graphics.DrawString(_itemData(lieferscheinindex, positionsnummer, 1), startfont3, Brushes.Black, Rect, sf11)
                e.Graphics.DrawRectangle(Pens.Transparent, Rect)

                Rect = New Rectangle(100, y, 80, 20)
                Dim sf12 = New StringFormat
                sf12.Alignment = StringAlignment.Center
                sf12.LineAlignment = StringAlignment.Center
                e.Graphics.DrawString(_itemData(lieferscheinindex, positionsnummer, 2), startfont3, Brushes.Black, Rect, sf12)
                e.Graphics.DrawRectangle(Pens.Transparent, Rect)

                Rect = New Rectangle(180, y, 285, 20)
                Dim sf13 = New StringFormat
                sf13.Alignment = StringAlignment.Near
                sf13.LineAlignment = StringAlignment.Center
                e.Graphics.DrawString(_itemData(lieferscheinindex, positionsnummer, 3), startfont3, Brushes.Black, Rect, sf13)
                e.Graphics.DrawRectangle(Pens.Transparent, Rect)

                Rect = New Rectangle(540, y, 100, 20)
                Dim sf16 = New StringFormat
                sf16.Alignment = StringAlignment.Center
                sf16.LineAlignment = StringAlignment.Center
                e.Graphics.DrawString(_itemData(lieferscheinindex, positionsnummer, 9), startfont3, Brushes.Black, Rect, sf16)
                e.Graphics.DrawRectangle(Pens.Transparent, Rect)

                If _itemData(lieferscheinindex, positionsnummer, 4) <> Chr(0) Then
                    y = y + 15
                    Rect = New Rectangle(180, y, 285, 22)
                    Dim sf8 = New StringFormat
                    sf8.Alignment = StringAlignment.Near
                    sf8.LineAlignment = StringAlignment.Center
                    e.Graphics.DrawString(_itemData(lieferscheinindex, positionsnummer, 4), startfont7, Brushes.Black, Rect, sf8)
                    e.Graphics.DrawRectangle(Pens.Transparent, Rect)
                End If

                ' After the increment positionsnummer names the next item, so the fit test below
                ' is made for the item about to be drawn.
                positionsnummer = positionsnummer + 1
                y = y + 30

                If seitennummer = 1 Then
                    ' The footer offset has its sign reversed compared with the header offsets: a
                    ' fuss_y above 26 lowers the page limit of 1050 and so leaves more room at the
                    ' bottom.
                    myalignment = (26 - fuss_y) * myruling
                Else
                    myalignment = (26 - fuss2_y) * myruling
                End If

                ' The next item is the last one, so its space must include the footer. Example
                ' with 3 items: after item 1 the test uses 45 units, after item 2 it uses 145
                ' units, and item 3 is then followed by the footer on the same page.
                If positionsnummer = _itemCounts(lieferscheinindex) Then

                    artikelposition = 145
                    feldindex = 4
                    Do While feldindex <= 8

                        ' Each of fields 4 to 8 that is not Chr(0) adds 15 units to the space
                        ' needed.
                        If _itemData(lieferscheinindex, positionsnummer, feldindex) <> Chr(0) Then : artikelposition = artikelposition + 15
                        End If

                        feldindex = feldindex + 1
                    Loop

                    ' A remark reserves 30 more units for the line drawn in the footer.
                    If bemerkung(lieferscheinindex) > Chr(0) Then : artikelposition = artikelposition + 30
                    End If

                    ' Example: with y = 920, no extra fields, no remark and fuss_y = 26, the need
                    ' is 145 + 920 = 1065 > 1050, so the last item moves to a new page together
                    ' with the footer.
                    If (artikelposition + y) > 1050 + myalignment Then : newpage = True : seitennummer = seitennummer + 1
                    End If

                Else
                    ' For an ordinary next item only 45 units plus extra fields are needed; at y =
                    ' 1010 that gives 1055 > 1050 and starts a new page.
                    If positionsnummer < _itemCounts(lieferscheinindex) Then

                        artikelposition = 45
                        feldindex = 4
                        Do While feldindex <= 8

                            If _itemData(lieferscheinindex, positionsnummer, feldindex) <> Chr(0) Then : artikelposition = artikelposition + 15
                            End If
                            feldindex = feldindex + 1
                        Loop

                        If (artikelposition + y) > 1050 + myalignment Then : newpage = True : seitennummer = seitennummer + 1
                        End If

                    End If

                End If

            Else
                y = y + 15
                e.Graphics.DrawLine(Pens.Black, 60, y, 60 + 680, y)
                If bemerkung(lieferscheinindex) <> Chr(0) Then

                    y = y + 15
                    Rect = New Rectangle(60, y, 680, 25)
                    Dim sf9 = New StringFormat
                    sf9.Alignment = StringAlignment.Near
                    sf9.LineAlignment = StringAlignment.Center
                    e.Graphics.DrawString(bemerkung(lieferscheinindex), startfont3, Brushes.Black, Rect, sf9)
                    e.Graphics.DrawRectangle(Pens.Transparent, Rect)
                End If
                y = y + 130
                e.Graphics.DrawLine(Pens.Black, 60 + 90, y, 410 - 60, y)
                e.Graphics.DrawLine(Pens.Black, 60 + 390, y, 740 - 90, y)
                e.Graphics.DrawString(Chr(0), startfont4, Brushes.Black, 215, y)
                e.Graphics.DrawString(Chr(0), startfont4, Brushes.Black, 60 + 440, y)
                ' Moves to the next document and resets the item and page counters so its first
                ' page gets the first-page header; setting newpage ends this page, so two
                ' documents never share one page.
                lieferscheinindex = lieferscheinindex + 1
                positionsnummer = 1
                newpage = True
                seitennummer = 1

            End If

        Loop
        ' Only the first three fonts are disposed here.
        startfont.Dispose()
        startfont2.Dispose()
        startfont3.Dispose()

        ' When documents remain, another PrintPage call is requested and newpage is cleared so
        ' that call's row loop runs; when none remain, HasMorePages keeps its default of False and
        ' printing ends.
        If lieferscheinindex <= _pageCount Then
            e.HasMorePages = True
            newpage = False
        End If
    End Sub

    ''' <summary>
    ''' Resets the print counters, then shows the print dialog for PrintDocument1 and prints only if
    ''' the user confirms with OK.
    ''' </summary>
    Public Sub ShowPrintDialog()
        Dim myex As Exception

        Try

            ' These counters must be reset before Print, because DrawPage resumes from their
            ' values on every page.
            positionsnummer = 1
            seitennummer = 1
            lieferscheinindex = 1

            With Me.PrintDialog1
                .Document = Me.PrintDocument1
                .AllowSomePages = True

                ' Cancelling the dialog prints nothing; PrintAndClose still closes the form
                ' afterwards.
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    Me.PrintDocument1.Print()
                End If
            End With

        Catch ex As Exception
            ' The exception is assigned to myex and nothing else is done with it, so control
            ' returns normally to PrintAndClose.
            myex = ex
        End Try
    End Sub

    ''' <summary>
    ''' Fills the layout settings, address lines, customer fields and item arrays for every chosen
    ''' document in one connection, storing document k at index k from 1 to _pageCount in grid
    ''' order. Any exception, from the connection or from a bad value, ends the load at that point
    ''' and is passed to FormDataLoader.ReportError.
    ''' </summary>
    Public Sub LoadReportData()

        Dim i As Long

        ' Mode 1 counts only the selected rows; any other mode counts every grid row.
        If druckmodus = 1 Then
            _pageCount = My.Forms.ContractForm.lieferscheindruckgrid.SelectedRows.Count
        Else
            _pageCount = My.Forms.ContractForm.lieferscheindruckgrid.Rows.Count
        End If

        ' Holds the column-0 value of each chosen row as a Long at indices 1 to _pageCount; index
        ' 0 is unused. A value that CLng cannot convert throws before the Try below is reached.
        Dim gridstring(_pageCount + 1) As Long
        i = 0
        If druckmodus = 1 Then
            For Each row As DataGridViewRow In My.Forms.ContractForm.lieferscheindruckgrid.SelectedRows
                i = i + 1
                gridstring(i) = CLng(row.Cells(0).Value)
            Next
        Else
            For Each row As DataGridViewRow In My.Forms.ContractForm.lieferscheindruckgrid.Rows
                i = i + 1
                gridstring(i) = CLng(row.Cells(0).Value)
            Next
        End If

        Dim lieferscheinsql As Long
        Dim menge As Decimal
        Dim cmd As SqlCommand
        Dim objx As SqlDataReader

        Try
            Dim server As String
            Dim database As String
            Dim user As String
            Dim pass As String
            server = My.Forms.ContractForm.ServerName
            database = My.Forms.ContractForm.DatabaseName
            user = My.Forms.ContractForm.UserName
            pass = My.Forms.ContractForm.Password

            ' Builds a SQL Server login that uses a user name and password instead of integrated
            ' Windows security, with all four values taken from ContractForm.
            Dim zearaswas As New SqlConnectionStringBuilder
            With zearaswas
                .DataSource = server
                .InitialCatalog = database
                .IntegratedSecurity = False
                .UserID = user
                .Password = pass
            End With

            Dim conx As New SqlConnection(zearaswas.ConnectionString)
            conx.Open()
            cmd = New SqlCommand("SELECT * FROM firma", conx)
            objx = cmd.ExecuteReader

            ' Every firma row read overwrites the same fields, so the last row wins; with no row
            ' the offsets stay 0 and every flag keeps its previous value, which is False on first
            ' use.
            While objx.Read

                adresse_y = CType(objx(StringDecoder.Decode("fİ")), Decimal)
                infoblock_y = CType(objx(StringDecoder.Decode("fĳ")), Decimal)
                lieferantenadresse_y = CType(objx(StringDecoder.Decode("fĲ")), Decimal)
                kundennummer_y = CType(objx(StringDecoder.Decode("fĵ")), Decimal)
                kundenname_y = CType(objx(StringDecoder.Decode("fĴ")), Decimal)
                datum_y = CType(objx(StringDecoder.Decode("fķ")), Decimal)
                tabelle_y = CType(objx(StringDecoder.Decode("fĶ")), Decimal)
                fuss_y = CType(objx(StringDecoder.Decode("fĹ")), Decimal)
                kundennummer2_y = CType(objx(StringDecoder.Decode("fĸ")), Decimal)
                seitenzahl_y = CType(objx(StringDecoder.Decode("gĳȱ")), Decimal)
                tabelle2_y = CType(objx(StringDecoder.Decode("gĳȰ")), Decimal)
                fuss2_y = CType(objx(StringDecoder.Decode("gĳȳ")), Decimal)

                ' Each flag is True only when its column equals the same decoded constant; any
                ' other value gives False.
                If objx(StringDecoder.Decode("`İ")) = StringDecoder.Decode("Pűɷͤ") Then : zeigeAdresse = True
                Else : zeigeAdresse = False
                End If
                If objx(StringDecoder.Decode("`ĳ")) = StringDecoder.Decode("Pűɷͤ") Then : zeigeInfoblock = True
                Else : zeigeInfoblock = False
                End If
                If objx(StringDecoder.Decode("`Ĳ")) = StringDecoder.Decode("Pűɷͤ") Then : zeigeLieferantenadresse = True
                Else : zeigeLieferantenadresse = False
                End If
                If objx(StringDecoder.Decode("`ĵ")) = StringDecoder.Decode("Pűɷͤ") Then : zeigeKundennummer = True
                Else : zeigeKundennummer = False
                End If
                If objx(StringDecoder.Decode("`Ĵ")) = StringDecoder.Decode("Pűɷͤ") Then : zeigeKundenname = True
                Else : zeigeKundenname = False
                End If
                If objx(StringDecoder.Decode("`ķ")) = StringDecoder.Decode("Pűɷͤ") Then : zeigeDatum = True
                Else : zeigeDatum = False
                End If
                If objx(StringDecoder.Decode("`Ķ")) = StringDecoder.Decode("Pűɷͤ") Then : zeigeKundennummer2 = True
                Else : zeigeKundennummer2 = False
                End If
                If objx(StringDecoder.Decode("`Ĺ")) = StringDecoder.Decode("Pűɷͤ") Then : zeigeSeitenzahl = True
                Else : zeigeSeitenzahl = False
                End If

            End While

            objx.Close()

            ' Per chosen document, two parameterised queries run on the shared connection: its
            ' address row, then its item rows.
            For i = 1 To _pageCount
                lieferscheinsql = gridstring(i)
                cmd = New SqlCommand("SELECT * FROM eaddresse WHERE Allecouchtableid_E=@nr", conx)
                cmd.Parameters.AddWithValue("@nr", lieferscheinsql)
                objx = cmd.ExecuteReader

                While objx.Read

                    adressfeld(i, 2) = CType(objx(StringDecoder.Decode("jŢɯͤ")), String)
                    adressfeld(i, 3) = CType(objx("Anrede"), String)

                    Select Case objx("Anrede")
                        Case StringDecoder.Decode("@")
                            adressfeld(i, 1) = Chr(0)
                            anschriftzusatz(i) = CStr(Chr(0) + objx(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-"))
                        Case StringDecoder.Decode("V")
                            adressfeld(i, 1) = StringDecoder.Decode("Bűɣʹ")

                            If adressfeld(i, 3).ToLower.StartsWith(StringDecoder.Decode("gŰȯ")) = True Then
                                anschriftzusatz(i) = CStr(Chr(0) + objx(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-"))
                            ElseIf adressfeld(i, 3).ToLower.StartsWith(StringDecoder.Decode("uŶɬͤЯ")) = True Then
                                anschriftzusatz(i) = CStr(Chr(0) + objx(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-"))
                            Else : anschriftzusatz(i) = CStr(Chr(0) + objx(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-"))
                            End If

                        Case StringDecoder.Decode("L")
                            adressfeld(i, 1) = StringDecoder.Decode("LŦɰͳ")

                            If adressfeld(i, 3).ToLower.StartsWith(StringDecoder.Decode("gŰȯ")) = True Then
                                anschriftzusatz(i) = CStr(Chr(0) + objx(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-"))
                            ElseIf adressfeld(i, 3).ToLower.StartsWith(StringDecoder.Decode("uŶɬͤЯ")) = True Then
                                anschriftzusatz(i) = CStr(Chr(0) + objx(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-"))
                            Else : anschriftzusatz(i) = CStr(Chr(0) + objx(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-"))
                            End If

                        Case Else
                            adressfeld(i, 1) = CType(Chr(0), String)
                            anschriftzusatz(i) = CType(Chr(0), String)

                    End Select

                    If adressfeld(i, 1) = StringDecoder.Decode("Bűɣʹ") Or adressfeld(i, 1) = StringDecoder.Decode("LŦɰͳ") Then
                        adressfeld(i, 3) = adressfeld(i, 3) + StringDecoder.Decode("!") + adressfeld(i, 2)
                        adressfeld(i, 1) = CStr(Chr(0))
                        adressfeld(i, 2) = CStr(Chr(0))
                    Else
                        If adressfeld(i, 1) = Chr(0) Then
                            adressfeld(i, 1) = CStr(Chr(0))
                            adressfeld(i, 2) = CStr(Chr(0)) + adressfeld(i, 2)
                        End If
                    End If

                    adressfeld(i, 4) = CType(objx("Straße"), String)

                    adressfeld(i, 5) = CType(objx(StringDecoder.Decode("sŮɻ")) + StringDecoder.Decode("!") + objx(StringDecoder.Decode("lŰɵ")), String)

                    If adressfeld(i, 3) = Chr(0) Then
                        adressfeld(i, 3) = adressfeld(i, 2)
                        adressfeld(i, 2) = adressfeld(i, 1)
                        adressfeld(i, 1) = Chr(0)
                    End If
                    If adressfeld(i, 2) = Chr(0) Then
                        adressfeld(i, 2) = adressfeld(i, 1)
                        adressfeld(i, 1) = Chr(0)
                    End If

                    Select Case objx(StringDecoder.Decode("oũɻ"))
                        Case Is = "", StringDecoder.Decode("E")
                            adressfeld(i, 6) = Chr(0)
                        Case StringDecoder.Decode("EŃ")
                            adressfeld(i, 6) = Chr(0)

                        Case StringDecoder.Decode("@")
                            adressfeld(i, 6) = Chr(0)
                        Case StringDecoder.Decode("Vőɀ")
                            adressfeld(i, 6) = StringDecoder.Decode("Vőɀ")

                        Case StringDecoder.Decode("Lō")

                            adressfeld(i, 6) = Chr(0)
                        Case StringDecoder.Decode("G")
                            adressfeld(i, 6) = Chr(0)
                        Case StringDecoder.Decode("Aś")
                            adressfeld(i, 6) = Chr(0)

                        Case StringDecoder.Decode("M")
                            adressfeld(i, 6) = Chr(0)
                        Case StringDecoder.Decode("FŊ")
                            adressfeld(i, 6) = Chr(0)
                        Case StringDecoder.Decode("Aŉ")
                            adressfeld(i, 6) = Chr(0)

                        Case StringDecoder.Decode("Rō")

                            adressfeld(i, 6) = StringDecoder.Decode("Uŋɏ͇я")
                        Case StringDecoder.Decode("C")
                            adressfeld(i, 6) = Chr(0)

                        Case Else

                            adressfeld(i, 6) = CType(objx(StringDecoder.Decode("oũɻ")), String)

                    End Select

                    kundenname(i) = CStr(objx("Anschrift"))
                    kundennummer(i) = objx(StringDecoder.Decode("kť")).ToString

                    ' The customer number is left-padded with a decoded string until it is at
                    ' least 11 characters long, then a decoded prefix is added in front.
                    While kundennummer(i).Length < 11
                        kundennummer(i) = StringDecoder.Decode("1") + kundennummer(i)
                    End While
                    kundennummer(i) = StringDecoder.Decode("NŒ") + kundennummer(i)

                    ' Keeps the first 10 characters of the Datum text; a shorter value throws,
                    ' which the Catch reports.
                    lieferdatum(i) = objx("Datum").ToString.Substring(0, 10)
                    bemerkung(i) = CType(objx(StringDecoder.Decode("pŦɺ͵")), String)

                End While

                objx.Close()
                ' The item count is reset for every document before its Lieferscheinarchiv rows
                ' are counted.
                _itemCounts(i) = 0

                preis = 0
                cmd = New SqlCommand("SELECT * FROM Lieferscheinarchiv WHERE lieferscheinnummer=@nr", conx)
                cmd.Parameters.AddWithValue("@nr", lieferscheinsql)
                objx = cmd.ExecuteReader

                While objx.Read
                    _itemCounts(i) = _itemCounts(i) + 1
                    ' Field 1 is the running item number, so the printed items are numbered from 1
                    ' in the order the reader returns them.
                    _itemData(i, _itemCounts(i), 1) = CType(_itemCounts(i), String)

                    _itemData(i, _itemCounts(i), 2) = CType(objx("artikelnummer"), String)

                    _itemData(i, _itemCounts(i), 3) = CType(objx(StringDecoder.Decode("jŢɯͤ")), String)

                    ' Stores Bereich when it differs from Chr(0), otherwise Chr(0); DrawPage uses
                    ' the same comparison to decide whether the second line is printed.
                    If objx("Bereich") <> Chr(0) Then
                        _itemData(i, _itemCounts(i), 4) = CType(objx("Bereich"), String)
                    Else : _itemData(i, _itemCounts(i), 4) = Chr(0)
                    End If

                    ' Fields 5 to 8 are always Chr(0), so in DrawPage's fit test only field 4 can
                    ' add extra height.
                    _itemData(i, _itemCounts(i), 5) = Chr(0)
                    _itemData(i, _itemCounts(i), 6) = Chr(0)
                    _itemData(i, _itemCounts(i), 7) = Chr(0)
                    _itemData(i, _itemCounts(i), 8) = Chr(0)
                    menge = CType(objx(StringDecoder.Decode("hšɭͥѤ")), Decimal)
                    ' The quantity is read as Decimal and handed to
                    ' FormDataLoader.FormatDecimalTrimmed as text with the arguments 5 and 3; the
                    ' result is what DrawPage prints in the column at x = 540.
                    _itemData(i, _itemCounts(i), 9) = FormDataLoader.FormatDecimalTrimmed(CStr(menge), 5, 3)

                End While

                objx.Close()
            Next

            conx.Close()

        Catch ex As Exception
            ' The error is reported and loading stops; documents not yet read keep whatever the
            ' arrays already held, and printing still follows in PrintAndClose.
            FormDataLoader.ReportError(ex)
        End Try

    End Sub

End Class
