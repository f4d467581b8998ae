' Prints one reminder letter per qualifying row of the ContractForm reminder grid. PrintReminders
' sets the order: LoadReminderData fills the per-reminder arrays from the grid and the database,
' ShowPrintDialog starts the print job, and PrintReminderPage draws one page per call from the
' array slots at _currentPage. The arrays, _pageCount and _currentPage are the state shared
' between loading and printing, indexed from 1 so that slot n holds the n-th kept reminder. Layout
' positions and print flags read from the firma table shift fixed page coordinates and switch
' optional blocks on or off.
Imports System.Data.SqlClient

Public Class ReminderPrintForm
    ''' <summary>
    ''' A value of 1 limits loading to the grid's selected rows; any other value uses all rows.
    ''' </summary>
    Private _printMode As Long
    Private _firstPage As Integer = 1
    ''' <summary>
    ''' Start index of the last marker match found in a reminder text; both marker searches reuse
    ''' it, each guarded by its own found flag.
    ''' </summary>
    Private _markerPosition As Integer
    Dim _lineCounter As Integer
    Dim _recordCount As Integer
    Private _totalAmount As Decimal
    Private _headerText As String
    Private _footerText As String
    ''' <summary>
    ''' Running vertical position on the page, advanced as each block of the reminder is drawn.
    ''' </summary>
    Private _currentY As Long
    ''' <summary>
    ''' The per-reminder arrays are filled at indexes 1 to _pageCount and slot 0 is never written,
    ''' so at most 1000 reminders fit.
    ''' </summary>
    Private _reminderTitles(1000) As String
    Private _printStep As Integer
    Private _reminderFees(1000) As Decimal
    Private _invoiceTotals(1000) As Decimal
    Private _openAmounts(1000) As Decimal
    Private _paidAmounts(1000) As Decimal
    ''' <summary>
    ''' Number of reminders to print; set from the grid row count and lowered once for each skipped
    ''' row, so after loading it equals the number of ids kept.
    ''' </summary>
    Public _pageCount As Integer
    Private _printCounter As Long
    Private _lastPrinted As Long
    Private _senderLine As String
    Private _bankLine As String
    ''' <summary>
    ''' Six address lines per reminder, columns 1 to 6, drawn top to bottom on the page.
    ''' </summary>
    Private _addressLines(1000, 6) As String
    Private _paymentReferences(1000) As String
    Private _documentNumbers(1000) As String
    Private _invoiceDates(1000) As String
    Private _dueDates(1000) As String
    Private _reminderTexts(1000) As String
    Private _subjectLines(1000) As String
    ''' <summary>
    ''' 1-based index of the reminder that the next PrintPage call draws.
    ''' </summary>
    Private _currentPage As Integer
    Private _showLogo As Boolean
    Private _printAddress As Boolean
    Private _printTitle As Boolean
    Private _printFooter As Boolean
    Private _printBank As Boolean
    Private _printPageNumber As Boolean
    Private _printDate As Boolean
    Private _printHeader As Boolean
    Private _printSignature As Boolean
    ''' <summary>
    ''' Layout positions read from firma; the print routine turns each into a page offset measured
    ''' from a fixed base value.
    ''' </summary>
    Private _addressTop As Decimal
    Private _titleTop As Decimal
    Private _logoTop As Decimal
    Private _logoLeft As Decimal
    Private _footerTop As Decimal
    Private _dateTop As Decimal
    Private _subjectTop As Decimal
    Private _marginLeft As Decimal
    Private _marginRight As Decimal
    Private _bankTop As Decimal
    Private _headerTop As Decimal
    Private _signatureTop As Decimal

    ''' <summary>
    ''' Hides the form and lets DoEvents process pending messages so it disappears before the
    ''' blocking load and print steps. Loading has to come before the dialog because printing reads
    ''' the filled arrays.
    ''' </summary>
    Public Sub PrintReminders(ByVal mode As Long)
        Me.Visible = False
        Application.DoEvents()
        _printMode = mode
        LoadReminderData()
        ShowPrintDialog()
        ' The form closes once printing has returned or the dialog was cancelled.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the whole form with a vertical gradient from y=24 to the bottom, dark gray at both
    ''' ends and Gainsboro in the middle; the ColorBlend replaces the red and blue colours given to
    ''' the brush constructor.
    ''' </summary>
    Private Sub ReminderPrintForm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim formRect As New Rectangle(0, 0, Me.Width - 1, Me.Height - 1)
        Dim gradientBrush As New System.Drawing.Drawing2D.LinearGradientBrush(New Point(0, 24), New Point(0, Me.Height - 1), Color.Red, Color.Blue)
        gradientBrush.WrapMode = Drawing2D.WrapMode.TileFlipX
        Dim blend As New Drawing2D.ColorBlend()
        blend.Colors = New Color() {Color.DarkGray, Color.Gainsboro, Color.DarkGray}
        blend.Positions = New Single() {0.0F, 0.5F, 1.0F}
        gradientBrush.InterpolationColors = blend
        e.Graphics.FillRectangle(gradientBrush, formRect)
    End Sub

    ''' <summary>
    ''' Draws the reminder at _currentPage, then advances _currentPage and asks for another page
    ''' while it does not exceed _pageCount, so a job of three reminders yields pages for indexes 1,
    ''' 2 and 3 and then stops.
    ''' </summary>
    Public Sub PrintReminderPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim canvas As Graphics = e.Graphics
        Dim settings As System.Drawing.Printing.PageSettings = e.PageSettings
        Dim titleFont As New Font(StringDecoder.Decode(""), 15, FontStyle.Bold)
        Dim smallBoldFont As New Font(StringDecoder.Decode(""), 8, FontStyle.Bold)
        Dim smallFont As New Font(StringDecoder.Decode(""), 8, FontStyle.Regular)
        Dim boldFont As New Font(StringDecoder.Decode(""), 9, FontStyle.Bold)
        Dim regularFont As New Font(StringDecoder.Decode(""), 9, FontStyle.Regular)
        Dim tinyFont As New Font(StringDecoder.Decode(""), 6, FontStyle.Regular)
        ' Multiplier applied to every layout difference below; each product is rounded to an
        ' Integer when it is assigned to offset.
        Dim factor As Decimal = 3.94097222222222D
        Dim offset As Integer
        Dim grayBrush As New SolidBrush(Color.LightGray)

        ' Each optional block is drawn only when its flag was set from firma during loading.
        If _printAddress Then
            ' With _addressTop at 60.5 the offset is (60.5 − 56.5) × 3.94097… ≈ 15.76, stored as
            ' 16, so the first address line lands at y=196 instead of 180.
            offset = (_addressTop - 56.5) * factor
            ' Lines start at x=80 and are 20 units apart, so changing _addressTop moves all six
            ' lines together.
            canvas.DrawString(_addressLines(_currentPage, 1), boldFont, Brushes.Black, 80, 180 + offset)
            canvas.DrawString(_addressLines(_currentPage, 2), boldFont, Brushes.Black, 80, 200 + offset)
            canvas.DrawString(_addressLines(_currentPage, 3), boldFont, Brushes.Black, 80, 220 + offset)
            canvas.DrawString(_addressLines(_currentPage, 4), boldFont, Brushes.Black, 80, 240 + offset)
            canvas.DrawString(_addressLines(_currentPage, 5), boldFont, Brushes.Black, 80, 260 + offset)
            canvas.DrawString(_addressLines(_currentPage, 6), boldFont, Brushes.Black, 80, 280 + offset)
        End If

        If _printTitle Then
            ' At its base value of 120 the title sits at y=558; each unit above or below moves it
            ' by about 3.94.
            offset = (_titleTop - 120) * factor
            canvas.DrawString(_reminderTitles(_currentPage), titleFont, Brushes.Black, 80, 558 + offset)
        End If

        If _printDate Then
            ' Two right-aligned boxes share the same top: the date box ends at x=744 and the
            ' second box ends at x=652, so its text sits left of the date.
            offset = (_dateTop - 99.5) * factor
            Dim dateRect As New Rectangle(250, 335 + offset, 494, 20)
            Dim dateFormat As New System.Drawing.StringFormat
            dateFormat.Alignment = System.Drawing.StringAlignment.Far
            dateFormat.LineAlignment = System.Drawing.StringAlignment.Far
            ' Uses the first ten characters of the current date-time string, whose layout depends
            ' on the current culture.
            canvas.DrawString(Date.Now.ToString.Substring(0, 10), regularFont, Brushes.Black, dateRect, dateFormat)
            canvas.DrawRectangle(Pens.Transparent, dateRect)

            dateRect = New Rectangle(250, 335 + offset, 402, 20)
            dateFormat = New System.Drawing.StringFormat
            dateFormat.Alignment = System.Drawing.StringAlignment.Far
            dateFormat.LineAlignment = System.Drawing.StringAlignment.Far
            canvas.DrawString(StringDecoder.Decode(""), regularFont, Brushes.Black, dateRect, dateFormat)
            canvas.DrawRectangle(Pens.Transparent, dateRect)
        End If

        ' Unlike the optional blocks above, the subject is always drawn, and its position sets the
        ' starting _currentY for everything below.
        offset = (_subjectTop - 134) * factor
        _currentY = 475 + offset
        canvas.DrawString(_subjectLines(_currentPage), regularFont, Brushes.Black, 80, _currentY)
        _currentY += 30

        ' The reminder text wraps inside a 660×200 box, so text beyond the box is clipped instead
        ' of pushing later lines down.
        Dim textRect As New Rectangle(80, _currentY, 660, 200)
        Dim textFormat As New System.Drawing.StringFormat
        textFormat.Alignment = System.Drawing.StringAlignment.Near
        textFormat.LineAlignment = System.Drawing.StringAlignment.Near
        canvas.DrawString(_reminderTexts(_currentPage), regularFont, Brushes.Black, textRect, textFormat)
        canvas.DrawRectangle(Pens.Transparent, textRect)

        ' The gap after the text depends on the title: 200 units when the title equals the decoded
        ' literal, 100 otherwise.
        If _reminderTitles(_currentPage) = StringDecoder.Decode("") Then
            _currentY += 200
        Else
            _currentY += 100
        End If


        ' Each following row pairs a right-aligned label box ending at x=350 with a right-aligned
        ' value box ending at x=480, and rows are 15 units apart.
        textRect = New Rectangle(150, _currentY, 200, 15)
        textFormat = New System.Drawing.StringFormat
        textFormat.Alignment = System.Drawing.StringAlignment.Far
        textFormat.LineAlignment = System.Drawing.StringAlignment.Far
        canvas.DrawString(StringDecoder.Decode(""), regularFont, Brushes.Black, textRect, textFormat)
        canvas.DrawRectangle(Pens.Transparent, textRect)

        ' Shows the payment reference assembled in LoadReminderData.
        textRect = New Rectangle(350, _currentY, 130, 15)
        textFormat = New System.Drawing.StringFormat
        textFormat.Alignment = System.Drawing.StringAlignment.Far
        textFormat.LineAlignment = System.Drawing.StringAlignment.Far
        canvas.DrawString(_paymentReferences(_currentPage), regularFont, Brushes.Black, textRect, textFormat)
        canvas.DrawRectangle(Pens.Transparent, textRect)

        _currentY += 15
        textRect = New Rectangle(150, _currentY, 200, 15)
        textFormat = New System.Drawing.StringFormat
        textFormat.Alignment = System.Drawing.StringAlignment.Far
        textFormat.LineAlignment = System.Drawing.StringAlignment.Far
        canvas.DrawString(StringDecoder.Decode(""), regularFont, Brushes.Black, textRect, textFormat)
        canvas.DrawRectangle(Pens.Transparent, textRect)

        textRect = New Rectangle(350, _currentY, 130, 15)
        textFormat = New System.Drawing.StringFormat
        textFormat.Alignment = System.Drawing.StringAlignment.Far
        textFormat.LineAlignment = System.Drawing.StringAlignment.Far
        canvas.DrawString(_invoiceDates(_currentPage), regularFont, Brushes.Black, textRect, textFormat)
        canvas.DrawRectangle(Pens.Transparent, textRect)

        _currentY += 15
        textRect = New Rectangle(150, _currentY, 200, 15)
        textFormat = New System.Drawing.StringFormat
        textFormat.Alignment = System.Drawing.StringAlignment.Far
        textFormat.LineAlignment = System.Drawing.StringAlignment.Far
        canvas.DrawString(StringDecoder.Decode(""), regularFont, Brushes.Black, textRect, textFormat)
        canvas.DrawRectangle(Pens.Transparent, textRect)

        textRect = New Rectangle(350, _currentY, 130, 15)
        textFormat = New System.Drawing.StringFormat
        textFormat.Alignment = System.Drawing.StringAlignment.Far
        textFormat.LineAlignment = System.Drawing.StringAlignment.Far
        canvas.DrawString(_dueDates(_currentPage), regularFont, Brushes.Black, textRect, textFormat)
        canvas.DrawRectangle(Pens.Transparent, textRect)

        _currentY += 15
        textRect = New Rectangle(150, _currentY, 200, 15)
        textFormat = New System.Drawing.StringFormat
        textFormat.Alignment = System.Drawing.StringAlignment.Far
        textFormat.LineAlignment = System.Drawing.StringAlignment.Far
        canvas.DrawString(StringDecoder.Decode(""), regularFont, Brushes.Black, textRect, textFormat)
        canvas.DrawRectangle(Pens.Transparent, textRect)

        textRect = New Rectangle(350, _currentY, 130, 15)
        textFormat = New System.Drawing.StringFormat
        textFormat.Alignment = System.Drawing.StringAlignment.Far
        textFormat.LineAlignment = System.Drawing.StringAlignment.Far
        ' Each amount is rounded to two decimals, passed to FormDataLoader.FormatFixedLengthCode
        ' with 6 and 2, and followed by a decoded suffix; fee, paid and open amounts use the same
        ' pattern.
        canvas.DrawString(FormDataLoader.FormatFixedLengthCode(CStr(Math.Round(_invoiceTotals(_currentPage), 2)), 6, 2) + StringDecoder.Decode("""↭"), regularFont, Brushes.Black, textRect, textFormat)
        canvas.DrawRectangle(Pens.Transparent, textRect)

        _currentY += 15
        textRect = New Rectangle(150, _currentY, 200, 15)
        textFormat = New System.Drawing.StringFormat
        textFormat.Alignment = System.Drawing.StringAlignment.Far
        textFormat.LineAlignment = System.Drawing.StringAlignment.Far
        canvas.DrawString(StringDecoder.Decode(""), regularFont, Brushes.Black, textRect, textFormat)
        canvas.DrawRectangle(Pens.Transparent, textRect)

        textRect = New Rectangle(350, _currentY, 130, 15)
        textFormat = New System.Drawing.StringFormat
        textFormat.Alignment = System.Drawing.StringAlignment.Far
        textFormat.LineAlignment = System.Drawing.StringAlignment.Far
        canvas.DrawString(FormDataLoader.FormatFixedLengthCode(CStr(Math.Round(_reminderFees(_currentPage), 2)), 6, 2) + StringDecoder.Decode("""↭"), regularFont, Brushes.Black, textRect, textFormat)
        canvas.DrawRectangle(Pens.Transparent, textRect)

        _currentY += 15
        textRect = New Rectangle(150, _currentY, 200, 15)
        textFormat = New System.Drawing.StringFormat
        textFormat.Alignment = System.Drawing.StringAlignment.Far
        textFormat.LineAlignment = System.Drawing.StringAlignment.Far
        canvas.DrawString(StringDecoder.Decode(""), regularFont, Brushes.Black, textRect, textFormat)
        canvas.DrawRectangle(Pens.Transparent, textRect)

        textRect = New Rectangle(350, _currentY, 130, 15)
        textFormat = New System.Drawing.StringFormat
        textFormat.Alignment = System.Drawing.StringAlignment.Far
        textFormat.LineAlignment = System.Drawing.StringAlignment.Far
        canvas.DrawString(FormDataLoader.FormatFixedLengthCode(CStr(Math.Round(_paidAmounts(_currentPage), 2)), 6, 2) + StringDecoder.Decode("""↭"), regularFont, Brushes.Black, textRect, textFormat)
        canvas.DrawRectangle(Pens.Transparent, textRect)

        _currentY += 15
        textRect = New Rectangle(150, _currentY, 200, 15)
        textFormat = New System.Drawing.StringFormat
        textFormat.Alignment = System.Drawing.StringAlignment.Far
        textFormat.LineAlignment = System.Drawing.StringAlignment.Far
        canvas.DrawString(StringDecoder.Decode(""), boldFont, Brushes.Black, textRect, textFormat)
        canvas.DrawRectangle(Pens.Transparent, textRect)

        ' The open amount is drawn bold in a box two units wider, ending at x=482.
        textRect = New Rectangle(350, _currentY, 132, 15)
        textFormat = New System.Drawing.StringFormat
        textFormat.Alignment = System.Drawing.StringAlignment.Far
        textFormat.LineAlignment = System.Drawing.StringAlignment.Far
        canvas.DrawString(FormDataLoader.FormatFixedLengthCode(CStr(Math.Round(_openAmounts(_currentPage), 2)), 6, 2) + StringDecoder.Decode("""↭"), boldFont, Brushes.Black, textRect, textFormat)
        canvas.DrawRectangle(Pens.Transparent, textRect)

        ' A closing line is written 45 units below the last amount row.
        _currentY += 45
        canvas.DrawString(StringDecoder.Decode(""), regularFont, Brushes.Black, 80, _currentY)

        ' Advanced before the HasMorePages test so the comparison uses the next reminder's index.
        _currentPage = _currentPage + 1

        titleFont.Dispose()
        smallBoldFont.Dispose()
        smallFont.Dispose()

        If _currentPage <= _pageCount Then
            e.HasMorePages = True
        End If

    End Sub

    ''' <summary>
    ''' Resets _currentPage to 1 before printing so every job starts with the first reminder;
    ''' PrintDocument1.Print raises PrintPage repeatedly until HasMorePages stays False. An
    ''' exception raised here is caught and no message is shown.
    ''' </summary>
    Public Sub ShowPrintDialog()
        Try
            _printStep = 1
            _printCounter = 1
            _currentPage = 1
            With PrintDialog1
                .Document = PrintDocument1
                ' Lets the user pick a page range in the dialog.
                .AllowSomePages = True
                If .ShowDialog = Windows.Forms.DialogResult.OK Then PrintDocument1.Print()
            End With

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Collects reminder ids from the grid, then queries the database once for layout settings,
    ''' once for the two reminder texts, and twice per reminder for address and invoice data and for
    ''' the positions. Every result is stored at the reminder's 1-based index.
    ''' </summary>
    Public Sub LoadReminderData()
        Dim found As Boolean = False
        Dim reminderIds() As Long
        If _printMode = 1 Then
            _pageCount = My.Forms.ContractForm.mahnungsdruckgrid.SelectedRows.Count
        Else
            _pageCount = My.Forms.ContractForm.mahnungsdruckgrid.Rows.Count
        End If
        ' Sized from the starting count plus spare slots, before skipped rows lower _pageCount.
        ReDim reminderIds(_pageCount + 1)
        Dim index As Long = 0
        If _printMode = 1 Then
            For Each row As DataGridViewRow In My.Forms.ContractForm.mahnungsdruckgrid.SelectedRows
                ' Only rows whose sixth cell holds 1 or 2 are kept, and the first cell's id goes
                ' into the next slot. Three rows with values 1, 3 and 2 put their ids at 1 and 2
                ' and leave _pageCount at 2.
                If CInt(row.Cells(5).Value) = 1 Or CInt(row.Cells(5).Value) = 2 Then
                    index += 1
                    reminderIds(index) = row.Cells(0).Value
                Else
                    _pageCount -= 1
                End If
            Next
        Else
            For Each row As DataGridViewRow In My.Forms.ContractForm.mahnungsdruckgrid.Rows
                If CInt(row.Cells(5).Value) = 1 Or CInt(row.Cells(5).Value) = 2 Then
                    index += 1
                    reminderIds(index) = row.Cells(0).Value
                Else
                    _pageCount -= 1
                End If
            Next
        End If

        Try
            Dim server As String
            Dim databaseName As String
            Dim userName As String
            Dim userPassword As String
            ' Connection details come from ContractForm fields and use SQL Server authentication,
            ' since integrated security is switched off.
            server = My.Forms.ContractForm.ServerName
            databaseName = My.Forms.ContractForm.DatabaseName
            userName = My.Forms.ContractForm.UserName
            userPassword = My.Forms.ContractForm.Password
            Dim builder As New SqlClient.SqlConnectionStringBuilder
            builder.DataSource = server
            builder.InitialCatalog = databaseName
            builder.IntegratedSecurity = False
            builder.UserID = userName
            builder.Password = userPassword
            Dim connection As New SqlClient.SqlConnection(builder.ConnectionString)
            connection.Open()

            Dim cmd As New SqlCommand("SELECT * FROM firma" _
                                      , connection)
            Dim reader As SqlDataReader = cmd.ExecuteReader()
            ' If firma holds several rows, the values from the last row read are the ones kept.
            Do While reader.Read()
                _addressTop = reader(StringDecoder.Decode("fİ"))
                _titleTop = reader(StringDecoder.Decode("fĳ"))
                _dateTop = reader(StringDecoder.Decode("fķ"))
                _subjectTop = reader(StringDecoder.Decode("fĶ"))
                ' Each print flag becomes True only when its column equals the decoded comparison
                ' value.
                If reader(StringDecoder.Decode("`İ")) = StringDecoder.Decode("Pűɷͤ") Then
                    _printAddress = True
                Else
                    _printAddress = False
                End If
                If reader(StringDecoder.Decode("`ĳ")) = StringDecoder.Decode("Pűɷͤ") Then
                    _printTitle = True
                Else
                    _printTitle = False
                End If
                If reader(StringDecoder.Decode("`ķ")) = StringDecoder.Decode("Pűɷͤ") Then
                    _printDate = True
                Else
                    _printDate = False
                End If
            Loop
            reader.Close()

            Dim firstReminderText As String = StringDecoder.Decode("")
            Dim furtherReminderText As String = StringDecoder.Decode("")
            ' mahn1 serves reminder level 1 and mahn2 every other level.
            cmd = New SqlCommand("SELECT mahn1, mahn2 FROM firma", connection)
            reader = cmd.ExecuteReader()
            Do While reader.Read()
                firstReminderText = reader("mahn1")
                furtherReminderText = reader("mahn2")
            Loop
            reader.Close()

            Dim reminderId As Long
            ' reminderIds was filled in the same order, so slot index of every array belongs to
            ' the same reminder.
            For index = 1 To _pageCount
                reminderId = reminderIds(index)
                ' The ISNULL pairs take the address fields from the invoice row when they are set
                ' and fall back to the customer record; the id is matched against r.Kunde. Every
                ' returned row overwrites the same slot, so the last row determines the data.
                cmd = New SqlCommand("SELECT ISNULL(k.zusatz, '') AS zusatz, ISNULL(k.anrede, '') AS anrede, k.name AS name, ISNULL(r.vorname, k.VORNAME) AS vorname, ISNULL(r.strasse, k.strasse) AS strasse, ISNULL(r.plz, k.plz) AS plz, ISNULL(r.ort, k.ort) AS ort, * FROM rechnung r INNER JOIN Kunden k ON k.nr = r.Kunde WHERE r.geschaeft = 'GS-Register' AND r.Kunde = " & reminderId, connection)
                reader = cmd.ExecuteReader()
                Do While reader.Read()
                    _addressLines(index, 2) = reader(StringDecoder.Decode("jŢɯͤ"))
                    _addressLines(index, 3) = reader("zusatz")
                    ' The salutation column chooses the first address line and the subject line;
                    ' the nested tests look at how the lowercased third line begins.
                    Select Case reader("anrede")
                        Case StringDecoder.Decode("@")
                            _addressLines(index, 1) = StringDecoder.Decode("")
                            _subjectLines(index) = StringDecoder.Decode("") + reader(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-")
                        Case StringDecoder.Decode("V")
                            _addressLines(index, 1) = StringDecoder.Decode("Bűɣʹ")
                            If _addressLines(index, 3).ToLower.StartsWith(StringDecoder.Decode("gŰȯ")) Then
                                _subjectLines(index) = StringDecoder.Decode("") + reader(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-")
                            ElseIf _addressLines(index, 3).ToLower.StartsWith(StringDecoder.Decode("uŶɬͤЯ")) Then
                                _subjectLines(index) = StringDecoder.Decode("") + reader(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-")
                            Else
                                _subjectLines(index) = StringDecoder.Decode("") + reader(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-")
                            End If
                        Case StringDecoder.Decode("L")
                            _addressLines(index, 1) = StringDecoder.Decode("LŦɰͳ")
                            If _addressLines(index, 3).ToLower.StartsWith(StringDecoder.Decode("gŰȯ")) Then
                                _subjectLines(index) = StringDecoder.Decode("") + reader(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-")
                            ElseIf _addressLines(index, 3).ToLower.StartsWith(StringDecoder.Decode("uŶɬͤЯ")) Then
                                _subjectLines(index) = StringDecoder.Decode("") + reader(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-")
                            Else
                                _subjectLines(index) = StringDecoder.Decode("") + reader(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-")
                            End If
                        Case Else
                            _addressLines(index, 1) = StringDecoder.Decode("")
                            _subjectLines(index) = StringDecoder.Decode("")
                    End Select
                    If _addressLines(index, 1) = StringDecoder.Decode("Bűɣʹ") Or _addressLines(index, 1) = StringDecoder.Decode("LŦɰͳ") Then
                        _addressLines(index, 3) += StringDecoder.Decode("!") + _addressLines(index, 2)
                        _addressLines(index, 1) = StringDecoder.Decode("")
                        _addressLines(index, 2) = StringDecoder.Decode("")
                    Else
                        If _addressLines(index, 1) = StringDecoder.Decode("") Then
                            _addressLines(index, 1) = StringDecoder.Decode("")
                            _addressLines(index, 2) = StringDecoder.Decode("") + _addressLines(index, 2)
                        End If
                    End If
                    _addressLines(index, 4) = reader("strasse")
                    _addressLines(index, 5) = reader(StringDecoder.Decode("sŮɻ")) + StringDecoder.Decode("!") + reader(StringDecoder.Decode("lŰɵ"))

                    If _addressLines(index, 3) = StringDecoder.Decode("") Then
                        _addressLines(index, 3) = _addressLines(index, 2)
                        _addressLines(index, 2) = _addressLines(index, 1)
                        _addressLines(index, 1) = StringDecoder.Decode("")
                    End If
                    If _addressLines(index, 2) = StringDecoder.Decode("") Then
                        _addressLines(index, 2) = _addressLines(index, 1)
                        _addressLines(index, 1) = StringDecoder.Decode("")
                    End If

                    Dim countryCode = reader(StringDecoder.Decode("oũɻ"))
                    If countryCode = StringDecoder.Decode("") OrElse countryCode = StringDecoder.Decode("E") Then
                        _addressLines(index, 6) = StringDecoder.Decode("")
                    ElseIf countryCode = StringDecoder.Decode("EŃ") Then
                        _addressLines(index, 6) = StringDecoder.Decode("")
                    ElseIf countryCode = StringDecoder.Decode("@") Then
                        _addressLines(index, 6) = StringDecoder.Decode("")
                    ElseIf countryCode = StringDecoder.Decode("Vőɀ") Then
                        _addressLines(index, 6) = StringDecoder.Decode("Vőɀ")
                    ElseIf countryCode = StringDecoder.Decode("Lō") Then
                        _addressLines(index, 6) = StringDecoder.Decode("")
                    ElseIf countryCode = StringDecoder.Decode("G") Then
                        _addressLines(index, 6) = StringDecoder.Decode("")
                    ElseIf countryCode = StringDecoder.Decode("Aś") Then
                        _addressLines(index, 6) = StringDecoder.Decode("")
                    ElseIf countryCode = StringDecoder.Decode("M") Then
                        _addressLines(index, 6) = StringDecoder.Decode("")
                    ElseIf countryCode = StringDecoder.Decode("FŊ") Then
                        _addressLines(index, 6) = StringDecoder.Decode("")
                    ElseIf countryCode = StringDecoder.Decode("Aŉ") Then
                        _addressLines(index, 6) = StringDecoder.Decode("")
                    ElseIf countryCode = StringDecoder.Decode("Rō") Then
                        _addressLines(index, 6) = StringDecoder.Decode("Uŋɏ͇я")
                    ElseIf countryCode = StringDecoder.Decode("C") Then
                        _addressLines(index, 6) = StringDecoder.Decode("")
                    Else
                        _addressLines(index, 6) = reader(StringDecoder.Decode("oũɻ"))
                    End If

                    _reminderFees(index) = reader("mahngebuehr")
                    _paidAmounts(index) = reader("bezahltbetrag")
                    _documentNumbers(index) = reader("Kunde")
                    ' Built in steps whose order matters. The invoice number is left-padded by
                    ' prepending a decoded literal until it has at least five characters, and then
                    ' one column is prepended. A result of exactly 6 characters gets one more pad
                    ' in front, and finally a second column and a decoded prefix are prepended.
                    _paymentReferences(index) = reader("rechnungsnummer").ToString
                    Do While _paymentReferences(index).Length < 5
                        _paymentReferences(index) = StringDecoder.Decode("1") + _paymentReferences(index)
                    Loop
                    _paymentReferences(index) = reader(StringDecoder.Decode("hūɭͣѵ")).ToString + _paymentReferences(index)
                    If _paymentReferences(index).Length = 6 Then
                        _paymentReferences(index) = StringDecoder.Decode("1") + _paymentReferences(index)
                    End If
                    _paymentReferences(index) = reader(StringDecoder.Decode("nŢɪͳ")).ToString + _paymentReferences(index)
                    _paymentReferences(index) = StringDecoder.Decode("Pņ") + _paymentReferences(index)

                    ' Both dates keep the first ten characters of the value's ToString output.
                    _invoiceDates(index) = reader("Datum").ToString.Substring(0, 10)
                    _dueDates(index) = reader("faellig").ToString.Substring(0, 10)
                    ' Level 1 uses the first text unchanged; every other level uses the second
                    ' text with two markers replaced.
                    If reader("mahnstufe") = 1 Then
                        _reminderTitles(index) = StringDecoder.Decode("")
                        _reminderTexts(index) = firstReminderText
                    Else
                        _reminderTitles(index) = StringDecoder.Decode("")
                        _reminderTexts(index) = furtherReminderText
                        found = False
                        ' Slides a 7-character window over the text, and the last matching
                        ' position wins. Texts shorter than eight characters skip the loop and
                        ' keep their wording.
                        For position As Long = 0 To _reminderTexts(index).Length - 8
                            If _reminderTexts(index).Substring(position, 7) = StringDecoder.Decode("") Then
                                found = True
                                _markerPosition = position
                            End If
                        Next
                        If found Then
                            ' Replaces the 7-character marker with the first ten characters of the
                            ' current date-time string and keeps the text before and after it.
                            _reminderTexts(index) = _reminderTexts(index).Substring(0, _markerPosition) + System.DateTime.Now.ToString.Substring(0, 10) + _reminderTexts(index).Substring(_markerPosition + 7, _reminderTexts(index).Length - _markerPosition - 7)
                        End If

                        found = False
                        For position As Long = 0 To _reminderTexts(index).Length - 8
                            If _reminderTexts(index).Substring(position, 7) = StringDecoder.Decode("") Then
                                found = True
                                _markerPosition = position
                            End If
                        Next
                        If found Then
                            ' The second marker gets the due date in the same way. The search runs
                            ' on the text already changed by the first replacement, so positions
                            ' are measured in that text.
                            _reminderTexts(index) = _reminderTexts(index).Substring(0, _markerPosition) + reader("faellig").ToString.Substring(0, 10) + _reminderTexts(index).Substring(_markerPosition + 7, _reminderTexts(index).Length - _markerPosition - 7)
                        End If

                    End If
                Loop
                reader.Close()

                ' Reset before summing so each reminder's total starts from zero; positions are
                ' read for the same customer number as the invoice query.
                _invoiceTotals(index) = 0
                cmd = New SqlCommand("SELECT * FROM Positionen WHERE Kunde = " & reminderId, connection)
                reader = cmd.ExecuteReader()
                Do While reader.Read()
                    Dim price As Decimal = reader("Preis")
                    Dim taxRate As Decimal = reader("MwSt")
                    Dim discount1 As Decimal = reader("Rabatt1")
                    Dim discount3 As Decimal = reader("Rabatt3")
                    Dim discount2 As Decimal = reader("Rabatt2")
                    Dim quantity As Decimal = reader(StringDecoder.Decode("hšɭͥѤ"))
                    ' The three discounts are applied one after another to the already reduced
                    ' price, in the order 1, 2, 3. For price 100 with discount1 10 and discount2
                    ' 5, the price becomes 90 and then 85.5; with quantity 2 and tax 19 this adds
                    ' 171 × 1.19 = 203.49 to the total.
                    If Not discount1 = 0 Then
                        price -= price * discount1 / 100
                    End If
                    If Not discount2 = 0 Then
                        price -= price * discount2 / 100
                    End If
                    If Not discount3 = 0 Then
                        price -= price * discount3 / 100
                    End If
                    Dim netAmount As Decimal = quantity * price
                    _invoiceTotals(index) += netAmount * (1 + taxRate / 100)
                    ' Recomputed after every position, so after the last row it holds the total
                    ' plus the reminder fee minus the paid amount, for example 203.49 + 5 − 50 =
                    ' 158.49. When no position rows come back, this slot is not assigned here.
                    _openAmounts(index) = _invoiceTotals(index) + _reminderFees(index) - _paidAmounts(index)
                Loop
                reader.Close()
            Next

            connection.Close()

        Catch ex As Exception
            ' Any failure while loading goes to FormDataLoader.ReportError; slots filled up to
            ' that point stay as they are, and PrintReminders still goes on to the print dialog.
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

End Class
