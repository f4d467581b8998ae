' Prints a landscape table of database records for the batch chosen on ContractForm. PrintAndClose
' runs the steps in order. LoadRecords fills the shared _records array and sets _recordCount,
' _pageCount and _title. PrintReport then resets the paging counters and starts the print job, and
' PrintDocument1 calls DrawPage once per page until HasMorePages is left false. _index, _row,
' _lastRow and _pageNumber carry paging state from one DrawPage call to the next, so LoadRecords
' must run before PrintReport. The form's own Paint handler only fills its background with a gray
' gradient.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Public Class PrintForm3
    ''' <summary>
    ''' Vertical slot of the next table line on the page. DrawPage resets it to -9 for each page, so
    ''' the header band sits at y 325 + (-9 × 28) = 73 and each later line is 28 units lower.
    ''' </summary>
    Private _row As Integer = 1
    ''' <summary>
    ''' Index of the last record drawn on the current page, inclusive.
    ''' </summary>
    Private _lastRow As Integer
    ''' <summary>
    ''' Next record to print, counted from 1. It is carried across DrawPage calls and set back to 1
    ''' by PrintReport.
    ''' </summary>
    Private _index As Integer
    ''' <summary>
    ''' Has rows 0 to 99999 and columns 0 to 13. LoadRecords writes rows 1 to _recordCount in
    ''' columns 1 to 9, and DrawPage reads those same cells, so row 0 and columns 10 to 13 are not
    ''' used by this class.
    ''' </summary>
    Public _records(99999, 13) As String
    Public _caption As String
    Public _recordCount As Integer
    ''' <summary>
    ''' Drawn in the header next to _pageCount, which LoadRecords sets as the record count divided
    ''' by 25, rounded up.
    ''' </summary>
    Private _pageNumber As Long
    Private _pageCount As Long
    Public _header As String = StringDecoder.Decode("")
    Public _companyName As String
    Public _reportDate As String
    Public _invoiceNumber As String
    Public _customerName As String
    Public _customerAddress As String
    Public _totalAmount As String
    Public _taxNumber As String
    Public _notes As String
    Private _title As String

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Records, title and page count must be loaded before PrintReport starts the job. The form
    ''' closes once printing returns or the dialog is cancelled.
    ''' </summary>
    Public Sub PrintAndClose()
        Visible = False
        ' Processes pending messages so the hidden form leaves the screen before the blocking load
        ' and the print dialog.
        Application.DoEvents()
        Me.LoadRecords()
        Me.PrintReport()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Handles the form's own Paint event.
    ''' </summary>
    Private Sub p1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        Dim panel0rect As New Rectangle(0, 0, Me.Width - 1, Me.Height - 1)
        Dim p0blend As New ColorBlend
        ' The red and blue end colors are replaced by the three-color blend set below. The
        ' gradient runs down from y 24 to the bottom edge, DarkGray at both ends and Gainsboro in
        ' the middle.
        Dim p0_gradient_bg As New LinearGradientBrush( _
            New Point(0, 24), New Point(0, Me.Height - 1), _
            Color.Red, Color.Blue)

        p0_gradient_bg.WrapMode = WrapMode.TileFlipX

        ' Need 3 colors for this blend.
        p0blend.Colors = New Color() {System.Drawing.Color.DarkGray, System.Drawing.Color.Gainsboro, System.Drawing.Color.DarkGray}
        p0blend.Positions = New Single() {0.0F, 0.5F, 1.0F}
        p0_gradient_bg.InterpolationColors = p0blend

        ' Paint background
        e.Graphics.FillRectangle(p0_gradient_bg, panel0rect)
    End Sub

    ''' <summary>
    ''' Each call draws the title and page number, the column header band, and then the records from
    ''' _index through _lastRow, advancing _index as it goes. Setting HasMorePages when records
    ''' remain makes PrintDocument1 call this again for the next page.
    ''' </summary>
    Public Sub DrawPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim g As Graphics = e.Graphics
        Dim ev As PageSettings = e.PageSettings
        Dim ydrw As Font = New Font(StringDecoder.Decode(""), 12, FontStyle.Bold)
        Dim ts As Font = New Font(StringDecoder.Decode(""), 8, FontStyle.Bold)
        Dim tst As Font = New Font(StringDecoder.Decode(""), 8, FontStyle.Regular)
        Dim td As Font = New Font(StringDecoder.Decode(""), 9, FontStyle.Regular)
        Dim ksx As Font = New Font(StringDecoder.Decode(""), 6, FontStyle.Regular)
        Dim qer As Font = New Font(StringDecoder.Decode(""), 8, FontStyle.Bold Or FontStyle.Underline)
        Dim slxx As New SolidBrush(Color.LightGray)

        'DRAW THE ENTIRE HEADER################################################

        Dim trc As New Rectangle(13, 30, 1100, 30)

        Dim stringF As New System.Drawing.StringFormat
        stringF.Alignment = StringAlignment.Center
        stringF.LineAlignment = StringAlignment.Center


        ' The title is centered in the top strip, and the page text at the next DrawString is
        ' right-aligned in the same rectangle.
        g.DrawString(_title, ydrw, Brushes.Black, trc, stringF)
        g.DrawRectangle(Pens.Transparent, trc)
        stringF = New System.Drawing.StringFormat
        stringF.Alignment = StringAlignment.Far
        stringF.LineAlignment = StringAlignment.Center
        g.DrawString(StringDecoder.Decode("") & _pageNumber & StringDecoder.Decode(".") & _pageCount, ts, Brushes.Black, trc, stringF)
        g.DrawRectangle(Pens.Transparent, trc)

        ' Each page shows up to 25 records. With 60 records, page 1 draws 1 to 25. Page 2 has
        ' _index 26, and 60 - 26 > 24, so _lastRow is 50. Page 3 has 60 - 51 = 9 left, so _lastRow
        ' is 60.
        If _pageNumber = 1 Then
            If _recordCount > 24 Then
                _lastRow = 25
            Else
                _lastRow = _recordCount
            End If
            _row = -9
        Else
            If _recordCount - _index > 24 Then
                _lastRow = _index + 24
            Else
                _lastRow = _recordCount
            End If
            _row = -9
        End If


        ' Header band at y 73. Its column edges at 20, 100, 450, 510, 730, 760, 800, 860, 990 and
        ' 1140 match the data cells drawn in the loop.
        Dim fi As New RectangleF(20, 325 + (_row * 28), 1120, 28)

        g.FillRectangle(Brushes.LightGray, fi)
        trc = New Rectangle(20, 325 + (_row * 28), 1120, 28)
        g.DrawRectangle(Pens.Black, trc)

        trc = New Rectangle(20, 325 + (_row * 28), 80, 28)
        stringF = New System.Drawing.StringFormat
        stringF.Alignment = StringAlignment.Center
        stringF.LineAlignment = StringAlignment.Center
        g.DrawString(StringDecoder.Decode("Mšȩ͍Ѱԯ"), ts, Brushes.Black, trc, stringF)
        g.DrawRectangle(Pens.Black, trc)

        trc = New Rectangle(100, 325 + (_row * 28), 350, 28)
        stringF = New System.Drawing.StringFormat
        stringF.Alignment = StringAlignment.Center
        stringF.LineAlignment = StringAlignment.Center
        g.DrawString(StringDecoder.Decode("JŢɯͤ"), ts, Brushes.Black, trc, stringF)
        g.DrawRectangle(Pens.Black, trc)

        trc = New Rectangle(450, 325 + (_row * 28), 60, 28)
        stringF = New System.Drawing.StringFormat
        stringF.Alignment = StringAlignment.Center
        stringF.LineAlignment = StringAlignment.Center
        g.DrawString(StringDecoder.Decode("SŎɛ"), ts, Brushes.Black, trc, stringF)
        g.DrawRectangle(Pens.Black, trc)

        trc = New Rectangle(510, 325 + (_row * 28), 220, 28)
        stringF = New System.Drawing.StringFormat
        stringF.Alignment = StringAlignment.Center
        stringF.LineAlignment = StringAlignment.Center
        g.DrawString(StringDecoder.Decode("LŐɕ"), ts, Brushes.Black, trc, stringF)
        g.DrawRectangle(Pens.Black, trc)

        trc = New Rectangle(730, 325 + (_row * 28), 30, 28)
        stringF = New System.Drawing.StringFormat
        stringF.Alignment = StringAlignment.Center
        stringF.LineAlignment = StringAlignment.Center
        g.DrawString(StringDecoder.Decode("Oŉɛ"), ts, Brushes.Black, trc, stringF)
        g.DrawRectangle(Pens.Black, trc)

        trc = New Rectangle(760, 325 + (_row * 28), 40, 28)
        stringF = New System.Drawing.StringFormat
        stringF.Alignment = StringAlignment.Center
        stringF.LineAlignment = StringAlignment.Center
        g.DrawString(StringDecoder.Decode("důɷͫѷ"), ts, Brushes.Black, trc, stringF)
        g.DrawRectangle(Pens.Black, trc)

        trc = New Rectangle(800, 325 + (_row * 28), 60, 28)
        stringF = New System.Drawing.StringFormat
        stringF.Alignment = StringAlignment.Center
        stringF.LineAlignment = StringAlignment.Center
        g.DrawString(StringDecoder.Decode(""), ts, Brushes.Black, trc, stringF)
        g.DrawRectangle(Pens.Black, trc)

        trc = New Rectangle(860, 325 + (_row * 28), 130, 28)
        stringF = New System.Drawing.StringFormat
        stringF.Alignment = StringAlignment.Center
        stringF.LineAlignment = StringAlignment.Center
        g.DrawString(StringDecoder.Decode("PŦɮ̰"), ts, Brushes.Black, trc, stringF)
        g.DrawRectangle(Pens.Black, trc)

        trc = New Rectangle(990, 325 + (_row * 28), 150, 28)
        stringF = New System.Drawing.StringFormat
        stringF.Alignment = StringAlignment.Center
        stringF.LineAlignment = StringAlignment.Center
        g.DrawString(StringDecoder.Decode("`ũɢͫѭ"), ts, Brushes.Black, trc, stringF)
        g.DrawRectangle(Pens.Black, trc)

        ' Data rows use a base of 355 instead of 325, so the first record falls at y 103, just
        ' under the header band. The 25th record falls at y 775.
        While _index <= _lastRow
            trc = New Rectangle(20, 355 + (_row * 28), 80, 28)
            stringF = New System.Drawing.StringFormat
            stringF.Alignment = StringAlignment.Center
            stringF.LineAlignment = StringAlignment.Center
            g.DrawString(_records(_index, 1), tst, Brushes.Black, trc, stringF)
            g.DrawRectangle(Pens.Black, trc)

            ' The border is drawn on the full cell, but the text goes in a rectangle inset 10
            ' units and is left-aligned. The same pattern is used for the fourth column.
            trc = New Rectangle(100, 355 + (_row * 28), 350, 28)
            g.DrawRectangle(Pens.Black, trc)
            trc = New Rectangle(110, 355 + (_row * 28), 340, 28)
            stringF = New System.Drawing.StringFormat
            stringF.Alignment = StringAlignment.Near
            stringF.LineAlignment = StringAlignment.Center
            g.DrawString(_records(_index, 2), tst, Brushes.Black, trc, stringF)
            g.DrawRectangle(Pens.Transparent, trc)

            trc = New Rectangle(450, 355 + (_row * 28), 60, 28)
            stringF = New System.Drawing.StringFormat
            stringF.Alignment = StringAlignment.Center
            stringF.LineAlignment = StringAlignment.Center
            g.DrawString(_records(_index, 3), tst, Brushes.Black, trc, stringF)
            g.DrawRectangle(Pens.Black, trc)

            trc = New Rectangle(510, 355 + (_row * 28), 220, 28)
            g.DrawRectangle(Pens.Black, trc)
            trc = New Rectangle(520, 355 + (_row * 28), 210, 28)
            stringF = New System.Drawing.StringFormat
            stringF.Alignment = StringAlignment.Near
            stringF.LineAlignment = StringAlignment.Center
            g.DrawString(_records(_index, 4), tst, Brushes.Black, trc, stringF)
            g.DrawRectangle(Pens.Transparent, trc)

            trc = New Rectangle(730, 355 + (_row * 28), 30, 28)
            stringF = New System.Drawing.StringFormat
            stringF.Alignment = StringAlignment.Center
            stringF.LineAlignment = StringAlignment.Center
            g.DrawString(_records(_index, 5), tst, Brushes.Black, trc, stringF)
            g.DrawRectangle(Pens.Black, trc)

            trc = New Rectangle(760, 355 + (_row * 28), 40, 28)
            stringF = New System.Drawing.StringFormat
            stringF.Alignment = StringAlignment.Center
            stringF.LineAlignment = StringAlignment.Center
            g.DrawString(_records(_index, 6), tst, Brushes.Black, trc, stringF)
            g.DrawRectangle(Pens.Black, trc)

            trc = New Rectangle(800, 355 + (_row * 28), 60, 28)
            stringF = New System.Drawing.StringFormat
            stringF.Alignment = StringAlignment.Center
            stringF.LineAlignment = StringAlignment.Center
            g.DrawString(_records(_index, 7), tst, Brushes.Black, trc, stringF)
            g.DrawRectangle(Pens.Black, trc)

            trc = New Rectangle(860, 355 + (_row * 28), 130, 28)
            stringF = New System.Drawing.StringFormat
            stringF.Alignment = StringAlignment.Center
            stringF.LineAlignment = StringAlignment.Center
            g.DrawString(_records(_index, 8), tst, Brushes.Black, trc, stringF)
            g.DrawRectangle(Pens.Black, trc)

            trc = New Rectangle(990, 355 + (_row * 28), 150, 28)
            stringF = New System.Drawing.StringFormat
            stringF.Alignment = StringAlignment.Center
            stringF.LineAlignment = StringAlignment.Center
            g.DrawString(_records(_index, 9), tst, Brushes.Black, trc, stringF)
            g.DrawRectangle(Pens.Black, trc)


            _row += 1
            _index += 1
        End While
        ydrw.Dispose()
        ts.Dispose()
        tst.Dispose()

        ' After the loop, _index is _lastRow + 1. Another page is requested only while that still
        ' points at a loaded record. With zero records the loop never runs, and one page prints
        ' with just the header.
        If _index <= _recordCount Then
            _pageNumber += 1
            e.HasMorePages = True
        End If

    End Sub
    ''' <summary>
    ''' _index and _pageNumber are reset before Print, so each job starts at the first record on
    ''' page 1.
    ''' </summary>
    Public Sub PrintReport()
        Try
            _index = 1
            _pageNumber = 1
            PrintDocument1.DefaultPageSettings.Landscape = True
            With PrintDialog1
                .Document = PrintDocument1
                .AllowSomePages = True
                If .ShowDialog() = DialogResult.OK Then
                    PrintDocument1.Print()
                End If

            End With
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Sets the report title from the ContractForm combo box, then runs one query for
    ''' ContractForm.BatchId. It stores each result row in _records, starting at index 1, and
    ''' finally computes _pageCount.
    ''' </summary>
    Public Sub LoadRecords()
        Dim addr, DB, usx, psx As String
        Dim dsd As SqlConnectionStringBuilder
        Dim sqlcmd As SqlCommand
        Dim dr As SqlDataReader

        ' When the selected item equals the given text, the title is replaced by another fixed
        ' text; otherwise the selection itself becomes the title.
        If My.Forms.ContractForm.EntryComboBox.SelectedItem = StringDecoder.Decode("") Then
            _title = StringDecoder.Decode("")
        Else
            _title = My.Forms.ContractForm.EntryComboBox.SelectedItem
        End If

        Try
            addr = My.Forms.ContractForm.ServerName
            DB = My.Forms.ContractForm.DatabaseName
            usx = My.Forms.ContractForm.UserName
            psx = My.Forms.ContractForm.Password

            ' Uses SQL login credentials taken from ContractForm properties, with integrated
            ' security turned off.
            dsd = New SqlConnectionStringBuilder
            dsd.DataSource = addr
            dsd.InitialCatalog = DB
            dsd.IntegratedSecurity = False
            dsd.UserID = usx
            dsd.Password = psx
            Dim cnx As SqlConnection = New SqlConnection(dsd.ConnectionString)

            cnx.Open()
            ' The count is reset only after Open succeeds. If Open throws, _recordCount and
            ' _records keep their earlier contents.
            _recordCount = 0
            ' BatchId is inserted into the query text twice.
            sqlcmd = New SqlCommand(StringDecoder.Decode("") & (My.Forms.ContractForm.BatchId.ToString) & _
                                    StringDecoder.Decode("") & (My.Forms.ContractForm.BatchId.ToString) & StringDecoder.Decode(""), cnx)

            dr = sqlcmd.ExecuteReader
            While dr.Read()
                _recordCount += 1
                _records(_recordCount, 1) = dr(StringDecoder.Decode(""))
                ' This cell joins two reader fields with a fixed text placed between them.
                _records(_recordCount, 2) = dr(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode(".ġ") + dr(StringDecoder.Decode(""))
                _records(_recordCount, 3) = dr(StringDecoder.Decode("sŮɻ"))
                _records(_recordCount, 4) = dr(StringDecoder.Decode("lŰɵ"))
                _records(_recordCount, 5) = dr(StringDecoder.Decode("oũɻ"))
                ' Columns 6 and 7 each store one of two fixed texts, chosen by whether the reader
                ' field equals a given value.
                If dr(StringDecoder.Decode("důɷͫѷ")) = StringDecoder.Decode("Pűɷͤ") Then
                    _records(_recordCount, 6) = StringDecoder.Decode("hŠ")
                Else
                    _records(_recordCount, 6) = StringDecoder.Decode("jŦɫͯ")
                End If
                If dr(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then
                    _records(_recordCount, 7) = StringDecoder.Decode("hŠ")
                Else
                    _records(_recordCount, 7) = StringDecoder.Decode("jŦɫͯ")
                End If
                _records(_recordCount, 8) = dr(StringDecoder.Decode("pŦɮ̰"))
                _records(_recordCount, 9) = dr(StringDecoder.Decode("`ũɢͫѭ"))

            End While
            ' With 60 records, 60 / 25 = 2.4 rounds up to 3. With 25 or fewer records there is one
            ' page. The Double from Ceiling is converted to Long.
            If _recordCount > 25 Then
                _pageCount = Math.Ceiling(_recordCount / 25)
            Else
                _pageCount = 1
            End If
            cnx.Close()

        Catch exc As Exception
            ' Any failure goes to FormDataLoader.ReportError. Rows read before the failure stay
            ' counted in _recordCount.
            FormDataLoader.ReportError(exc)

        End Try
    End Sub
End Class
