' Prints a landscape table of invoice rows taken from a Krypton data grid. PrintFromGrid drives
' the sequence: LoadRows copies chosen grid cells into the shared _reportRows array, fetches two
' date columns per row from the database and sets the page count; PrintReport resets the row and
' page cursors and starts printing after the print dialog; the PrintDocument then calls DrawPage
' once per page. DrawPage reads and advances _currentRow, _lineOffset and _pageNumber between
' calls, so those fields carry the pagination state from one page to the next. LoadRows must run
' before PrintReport, since DrawPage only reads the array filled there.
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D

Public Class InvoicePrintForm5

    Dim _dataGridView As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    ''' <summary>
    ''' Counts 24-pixel steps from a base y; DrawPage resets it to -9 at the start of each page and
    ''' adds one per printed row.
    ''' </summary>
    Dim _lineOffset As Integer = 1
    ''' <summary>
    ''' Inclusive index of the last row to print on the current page, set at the top of DrawPage.
    ''' </summary>
    Dim _lastRow As Integer
    Dim _yPos As Integer
    Dim _xPos As Integer
    ''' <summary>
    ''' One-based index of the next row of _reportRows to print; it persists across DrawPage calls
    ''' so each page resumes where the previous one stopped.
    ''' </summary>
    Dim _currentRow As Integer
    ''' <summary>
    ''' Rows start at index 1 and row 0 is never filled; columns 1 to 9 hold, in print order, the
    ''' running number, grid cells 6, 8, 9 and 10, the first ten characters of cell 7, the mahnen1
    ''' value, the cell 11 value and the bezahlt value.
    ''' </summary>
    Public _reportRows(99999, 13) As String
    Public _companyName As String
    ''' <summary>
    ''' Number of rows loaded, which is also the highest filled row index because filling starts at
    ''' 1.
    ''' </summary>
    Public _totalRows As Integer
    Dim _pageNumber As Long
    ''' <summary>
    ''' Computed in LoadRows as pages of 27 rows and printed in the page header next to _pageNumber.
    ''' </summary>
    Dim _pageCount As Long
    Dim _printedPages As Long
    Public _title As String = ""
    Public _reportSubtitle As String
    Public _reportHeader As String
    Public _reportFooter As String
    Public _reportDate As String
    Public _reportPeriod As String
    Public _reportOwner As String
    Public _reportNote As String
    Public _reportSource As String
    Dim _filterText, _dateFromText, _dateToText As String

    Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub

    ''' <summary>
    ''' The form is hidden, and DoEvents lets the hide be processed before the blocking load and
    ''' print dialog; the form closes itself once printing returns, so one instance serves one print
    ''' run.
    ''' </summary>
    Sub PrintFromGrid(ByVal dataGridView As ComponentFactory.Krypton.Toolkit.KryptonDataGridView)

        Me.Visible = False
        Windows.Forms.Application.DoEvents()
        _dataGridView = dataGridView
        LoadRows()
        PrintReport()
        Me.Close()

    End Sub

    ''' <summary>
    ''' The color blend replaces the red and blue end colors, so the background is DarkGray at y 24
    ''' and at the bottom edge with Gainsboro halfway between.
    ''' </summary>
    Private Sub PaintBackground(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        Dim rc As Rectangle = New Rectangle(0, 0, Width - 1, Height - 1)
        Dim cb As ColorBlend
        Dim lgb As LinearGradientBrush

        ' create a new linear gradient brush
        lgb = New LinearGradientBrush( _
        New Point(0, 24), New Point(0, Height - 1), _
        Color.Red, Color.Blue)
        lgb.WrapMode = WrapMode.TileFlipX

        ' create a new color blend object and set its colors and positions
        ' e.g. creating a divider between colors
        cb = New ColorBlend()
        cb.Colors = New Color() {Color.DarkGray, Color.Gainsboro, Color.DarkGray}
        cb.Positions = New Single() {0.0F, 0.5F, 1.0F}

        ' assign the color blend object to the brush object
        lgb.InterpolationColors = cb
        ' render the rect object
        e.Graphics.FillRectangle(lgb, rc)

    End Sub

    ''' <summary>
    ''' Draws the title, the filter and date texts set by LoadRows and the page number, then a
    ''' header row and up to 27 data rows, and sets HasMorePages while rows remain.
    ''' </summary>
    Public Sub DrawPage(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Dim g As Graphics = e.Graphics

        Dim pageSetup As Printing.PageSettings = e.PageSettings

        Dim fontHeading As New Font("Arial", 12, FontStyle.Bold)
        Dim fontHeadingTabelle As New Font("Arial", 8, FontStyle.Bold)
        Dim fontTablePositions As New Font("Arial", 8, FontStyle.Regular)
        Dim fontLieferadressen As New Font("Arial", 9, FontStyle.Regular)
        Dim fontSeitenzahl As New Font("Arial", 6, FontStyle.Regular)
        Dim fontUnderline As New Font("Arial", 8, FontStyle.Bold Or FontStyle.Underline)

        Dim brushGrey As New System.Drawing.SolidBrush(System.Drawing.Color.LightGray)

        'Kopfmitteilungen
        Dim rec0 As New Rectangle(13, 30, 1100, 30)
        g.DrawString("Rechnungsliste", fontHeading, Brushes.Black, rec0, New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center})
        g.DrawRectangle(Pens.Transparent, rec0)

        'Links die Filtermeldungen vom Formular
        rec0 = New Rectangle(50, 80, 600, 15)
        g.DrawString(_filterText, fontHeadingTabelle, Brushes.Black, rec0, New StringFormat With {.Alignment = StringAlignment.Near, .LineAlignment = StringAlignment.Center})
        g.DrawRectangle(Pens.Transparent, rec0)

        'Rechnungen_von
        rec0 = New Rectangle(650, 80, 150, 15)
        g.DrawString(_dateFromText, fontHeadingTabelle, Brushes.Black, rec0, New StringFormat With {.Alignment = StringAlignment.Near, .LineAlignment = StringAlignment.Center})
        g.DrawRectangle(Pens.Transparent, rec0)

        'Rechnungen_bis()
        rec0 = New Rectangle(780, 80, 150, 15)
        g.DrawString(_dateToText, fontHeadingTabelle, Brushes.Black, rec0, New StringFormat With {.Alignment = StringAlignment.Near, .LineAlignment = StringAlignment.Center})
        g.DrawRectangle(Pens.Transparent, rec0)

        'Seitenzahl
        rec0 = New Rectangle(20, 80, 1078, 15)
        g.DrawString("" & _pageNumber & "" & _pageCount, fontHeadingTabelle, Brushes.Black, rec0, New StringFormat With {.Alignment = StringAlignment.Far, .LineAlignment = StringAlignment.Center})
        g.DrawRectangle(Pens.Transparent, rec0)


        '-----------------------------------------------------------
        'offene Posten Variable für bis maximal Zeilen

        If _pageNumber = 1 Then
            If _totalRows > 26 Then
                _lastRow = 27 : Else
                _lastRow = _totalRows
            End If

            ' -9 moves the table up: the header sits at y = 325 - 216 = 109 and the first data row
            ' at 355 - 216 = 139; each later row adds 24, so row 27 of a page lands at y 763.
            _lineOffset = -9

        Else

            If _totalRows - _currentRow > 26 Then
                _lastRow = _currentRow + 26 : Else
                _lastRow = _totalRows
            End If
            _lineOffset = -9


        End If

        '-----------------------------------------------------------

        Dim rectF1 As New RectangleF(20, 325 + (_lineOffset * 24), 1108, 24)
        g.FillRectangle(Brushes.LightGray, rectF1)
        ' Tabellenkopf umrahmen
        rec0 = New Rectangle(20, 325 + (_lineOffset * 24), 1108, 24)
        g.DrawRectangle(Pens.Black, rec0)


        'Tabellenkopf
        rec0 = New Rectangle(20, 325 + (_lineOffset * 24), 40, 24)
        g.DrawString("", fontHeadingTabelle, Brushes.Black, rec0, New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center})
        g.DrawRectangle(Pens.Black, rec0)

        rec0 = New Rectangle(60, 325 + (_lineOffset * 24), 120, 24)
        g.DrawString("", fontHeadingTabelle, Brushes.Black, rec0, New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center})
        g.DrawRectangle(Pens.Black, rec0)

        rec0 = New Rectangle(180, 325 + (_lineOffset * 24), 80, 24)
        g.DrawString("", fontHeadingTabelle, Brushes.Black, rec0, New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center})
        g.DrawRectangle(Pens.Black, rec0)

        rec0 = New Rectangle(260, 325 + (_lineOffset * 24), 350, 24)
        g.DrawString("", fontHeadingTabelle, Brushes.Black, rec0, New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center})
        g.DrawRectangle(Pens.Black, rec0)

        rec0 = New Rectangle(610, 325 + (_lineOffset * 24), 80, 24)
        g.DrawString("", fontHeadingTabelle, Brushes.Black, rec0, New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center})
        g.DrawRectangle(Pens.Black, rec0)

        rec0 = New Rectangle(690, 325 + (_lineOffset * 24), 80, 24)
        g.DrawString("", fontHeadingTabelle, Brushes.Black, rec0, New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center})
        g.DrawRectangle(Pens.Black, rec0)

        rec0 = New Rectangle(770, 325 + (_lineOffset * 24), 80, 24)
        g.DrawString("", fontHeadingTabelle, Brushes.Black, rec0, New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center})
        g.DrawRectangle(Pens.Black, rec0)

        rec0 = New Rectangle(850, 325 + (_lineOffset * 24), 80, 24)
        g.DrawString("", fontHeadingTabelle, Brushes.Black, rec0, New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center})
        g.DrawRectangle(Pens.Black, rec0)

        rec0 = New Rectangle(930, 325 + (_lineOffset * 24), 80, 24)
        g.DrawString("", fontHeadingTabelle, Brushes.Black, rec0, New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center})
        g.DrawRectangle(Pens.Black, rec0)

        rec0 = New Rectangle(1010, 325 + (_lineOffset * 24), 118, 24)
        g.DrawString("", fontHeadingTabelle, Brushes.Black, rec0, New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center})
        g.DrawRectangle(Pens.Black, rec0)

        ' The bound is inclusive; with no loaded rows _lastRow is 0 and the loop is skipped,
        ' leaving a page with only the header.
        While _currentRow <= _lastRow

            rec0 = New Rectangle(20, 355 + (_lineOffset * 24), 40, 24)
            g.DrawString(_reportRows(_currentRow, 1), fontTablePositions, Brushes.Black, rec0, New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center})
            g.DrawRectangle(Pens.Black, rec0)

            rec0 = New Rectangle(60, 355 + (_lineOffset * 24), 120, 24)
            g.DrawString(_reportRows(_currentRow, 2), fontTablePositions, Brushes.Black, rec0, New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center})
            g.DrawRectangle(Pens.Black, rec0)

            rec0 = New Rectangle(180, 355 + (_lineOffset * 24), 80, 24)
            g.DrawString(_reportRows(_currentRow, 3), fontTablePositions, Brushes.Black, rec0, New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center})
            g.DrawRectangle(Pens.Black, rec0)

            rec0 = New Rectangle(260, 355 + (_lineOffset * 24), 350, 24)
            g.DrawString("" & _reportRows(_currentRow, 4), fontTablePositions, Brushes.Black, rec0, New StringFormat With {.Alignment = StringAlignment.Near, .LineAlignment = StringAlignment.Center})
            g.DrawRectangle(Pens.Black, rec0)

            ' Columns 5 and 8 draw the border on the real cell and the text in a copy shifted 5
            ' pixels left with far alignment, so right-aligned values keep a small gap from the
            ' right border; the transparent pen draws nothing.
            rec0 = New Rectangle(610, 355 + (_lineOffset * 24), 80, 24)
            g.DrawRectangle(Pens.Black, rec0)

            rec0 = New Rectangle(605, 355 + (_lineOffset * 24), 80, 24)
            g.DrawString(_reportRows(_currentRow, 5), fontTablePositions, Brushes.Black, rec0, New StringFormat With {.Alignment = StringAlignment.Far, .LineAlignment = StringAlignment.Center})
            g.DrawRectangle(Pens.Transparent, rec0)

            rec0 = New Rectangle(690, 355 + (_lineOffset * 24), 80, 24)
            g.DrawString(_reportRows(_currentRow, 6), fontTablePositions, Brushes.Black, rec0, New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center})
            g.DrawRectangle(Pens.Black, rec0)

            rec0 = New Rectangle(770, 355 + (_lineOffset * 24), 80, 24)
            g.DrawString(_reportRows(_currentRow, 7), fontTablePositions, Brushes.Black, rec0, New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center})
            g.DrawRectangle(Pens.Black, rec0)

            rec0 = New Rectangle(850, 355 + (_lineOffset * 24), 80, 24)
            g.DrawRectangle(Pens.Black, rec0)

            rec0 = New Rectangle(845, 355 + (_lineOffset * 24), 80, 24)
            g.DrawString(_reportRows(_currentRow, 8), fontTablePositions, Brushes.Black, rec0, New StringFormat With {.Alignment = StringAlignment.Far, .LineAlignment = StringAlignment.Center})
            g.DrawRectangle(Pens.Transparent, rec0)

            rec0 = New Rectangle(930, 355 + (_lineOffset * 24), 80, 24)
            g.DrawString(_reportRows(_currentRow, 9), fontTablePositions, Brushes.Black, rec0, New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center})
            g.DrawRectangle(Pens.Black, rec0)

            ' The last column gets a border but no text.
            rec0 = New Rectangle(1010, 355 + (_lineOffset * 24), 118, 24)
            g.DrawRectangle(Pens.Black, rec0)

            ' Both counters advance together, so the next row is drawn 24 pixels lower and
            ' _currentRow ends one past the last printed row.
            _lineOffset = _lineOffset + 1
            _currentRow = _currentRow + 1

        End While
        fontHeading.Dispose()
        fontHeadingTabelle.Dispose()
        fontTablePositions.Dispose()

        ' After the last page _currentRow is _totalRows + 1, so HasMorePages keeps its default
        ' False and printing stops; otherwise the page number advances for the next header.
        If (_currentRow <= _totalRows) Then
            _pageNumber = _pageNumber + 1
            e.HasMorePages = True
        End If

    End Sub
    

    ''' <summary>
    ''' Both cursors must be reset here because they keep their values from an earlier run; the
    ''' Print call then raises PrintPage repeatedly, which runs DrawPage. Any exception from the
    ''' dialog or from printing is caught and dropped.
    ''' </summary>
    Sub PrintReport()

        Try
            _currentRow = 1
            _pageNumber = 1
            PrintDocument1.DefaultPageSettings.Landscape = True 'landscape mode

            With PrintDialog1
                .Document = PrintDocument1
                .AllowSomePages = True

                ' Printing starts only when the dialog returns OK; cancelling leaves the loaded
                ' data in place and prints nothing.
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    PrintDocument1.Print()
                End If
            End With

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' The header texts come from ContractForm only when the grid name matches the case below,
    ''' while the connection settings always come from ContractForm.
    ''' </summary>
    Sub LoadRows()

        Select Case _dataGridView.Name
            Case ""
                _filterText = ""
                If (My.Forms.ContractForm.FromCheckBox2.Checked = True) Then
                    ' The date text is the first ten characters of the picker value's
                    ' DateTime.ToString, so its layout depends on the current culture's date
                    ' format.
                    _dateFromText = "" & My.Forms.ContractForm.rwnvonpicker.Value.ToString.Substring(0, 10)
                Else
                    _dateFromText = ""
                End If
                If (My.Forms.ContractForm.ToCheckBox2.Checked = True) Then
                    _dateToText = "" & My.Forms.ContractForm.rwnbispicker.Value.ToString.Substring(0, 10)
                Else
                    _dateToText = ""
                End If

                ' Each filter checkbox appends text by its state; the indeterminate state matches
                ' no case, so nothing is appended for it.
                Select Case My.Forms.ContractForm.rwnstornofiltercb.CheckState
                    Case CheckState.Unchecked : _filterText = _filterText & ""
                    Case CheckState.Checked : _filterText = _filterText & ""
                End Select

                Select Case My.Forms.ContractForm.rwnlastschriftfiltercb.CheckState
                    Case CheckState.Unchecked : _filterText = _filterText & ""
                    Case CheckState.Checked : _filterText = _filterText & ""
                End Select
        End Select

        Try
            Dim dbVar, sqlSvrVar, sqlLgnVar, sqlPwdVar, sqlCmd As String
            sqlSvrVar = My.Forms.ContractForm.ServerName
            dbVar = My.Forms.ContractForm.DatabaseName
            sqlLgnVar = My.Forms.ContractForm.UserName
            sqlPwdVar = My.Forms.ContractForm.Password

            Dim connStrBuild As SqlConnectionStringBuilder = New SqlConnectionStringBuilder
            connStrBuild.DataSource = sqlSvrVar
            connStrBuild.InitialCatalog = dbVar
            connStrBuild.IntegratedSecurity = False
            connStrBuild.UserID = sqlLgnVar
            connStrBuild.Password = sqlPwdVar
            Dim dbConn As SqlConnection = New SqlConnection(connStrBuild.ConnectionString)
            Dim dbCmd As SqlCommand

            Dim dbReader1 As SqlDataReader

            ' One connection stays open across the whole loop and serves a separate query for each
            ' grid row.
            dbConn.Open()
            _totalRows = 0
            For Each row As DataGridViewRow In _dataGridView.Rows
                With row
                    _totalRows = _totalRows + 1
                    ' The integer counter is stored in column 1 as its string form.
                    _reportRows(_totalRows, 1) = _totalRows
                    _reportRows(_totalRows, 2) = row.Cells(6).Value.ToString
                    _reportRows(_totalRows, 3) = row.Cells(8).Value.ToString
                    _reportRows(_totalRows, 4) = row.Cells(9).Value.ToString
                    _reportRows(_totalRows, 5) = row.Cells(10).Value.ToString
                    _reportRows(_totalRows, 6) = row.Cells(7).Value.ToString.Substring(0, 10)
                    ' A zero in cell 11 prints as a blank instead of 0; a value that CDec cannot
                    ' convert throws and sends control to the Catch.
                    If CDec(row.Cells(11).Value) = 0 Then
                        _reportRows(_totalRows, 8) = ""
                    Else
                        _reportRows(_totalRows, 8) = row.Cells(11).Value.ToString
                    End If
                    ' Looks up Ausgangsrechnungen rows whose Kundennummer equals grid cell 0,
                    ' passed as a parameter. Each matching row overwrites columns 7 and 9, so the
                    ' last row read wins; when none match, those columns keep their earlier
                    ' content.
                    dbCmd = New SqlCommand("SELECT mahnen1, bezahlt FROM Ausgangsrechnungen WHERE Kundennummer = " & "@id", dbConn)
                    dbCmd.Parameters.AddWithValue("@id", row.Cells(0).Value.ToString)
                    dbReader1 = dbCmd.ExecuteReader
                    While dbReader1.Read
                        ' Both dates are cut to their first ten characters; Substring throws on a
                        ' shorter value and CStr throws on a null mahnen1, either of which ends
                        ' the load in the Catch.
                        _reportRows(_totalRows, 7) = CStr(dbReader1("mahnen1")).Substring(0, 10)
                        If IsDBNull(dbReader1("bezahlt")) = False Then
                            _reportRows(_totalRows, 9) = CStr(dbReader1("bezahlt")).Substring(0, 10)
                        Else
                            _reportRows(_totalRows, 9) = ""

                        End If

                    End While
                    ' The reader must be closed before the next row's command runs, because
                    ' without MARS a connection allows only one open reader.
                    dbReader1.Close()
                End With
            Next row


            ' Pages hold 27 rows, so the count rounds up: 60 rows give Ceiling(60 / 27) =
            ' Ceiling(2.22) = 3, 54 rows give exactly 2, and up to 27 rows give 1.
            If (_totalRows > 27) Then _pageCount = Math.Ceiling((_totalRows) / 27) Else _pageCount = 1
            dbConn.Close()
        Catch ex As Exception
            ' Any failure while loading goes to FormDataLoader.ReportError; rows filled before the
            ' failure remain in the array and _totalRows still counts them.
            FormDataLoader.ReportError(ex)
        End Try

    End Sub


End Class
