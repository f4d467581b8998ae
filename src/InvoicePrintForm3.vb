' Prints a landscape table of rows read from SQL Server without ever showing the form. On load the
' form hides itself, LoadRowsFromDatabase fills the shared _rows array from index 1 and sets
' _rowCount and _pageCount, and then PrintReport resets the row and page counters and starts the
' print job. OnPrintPage runs once per page: it draws the title, the page footer, a shaded header
' row and as many data rows as the page takes, and it picks up where the previous page stopped
' through the _currentRow field. The rows must therefore be loaded before PrintReport runs, and
' PrintReport must reset the counters before each print.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Drawing.Font
Imports System.Drawing.FontFamily
Imports System.Math
Imports System.Data.SqlClient

Public Class InvoicePrintForm3

    ''' <summary>
    ''' Vertical offset in 24-unit steps from y 325 for the header or y 355 for data rows; each page
    ''' resets it to -9 and each drawn row adds one.
    ''' </summary>
    Dim _lineIndex As Integer = 1
    ''' <summary>
    ''' Inclusive index of the last _rows entry the current page draws.
    ''' </summary>
    Dim _lastRow As Integer
    Dim _spareIntOne As Integer
    Dim _spareIntTwo As Integer
    Dim cap As String
    Dim tt As String
    ''' <summary>
    ''' Index of the next _rows entry to print; it keeps its value between PrintPage calls, so each
    ''' page continues from the row after the previous page's last one.
    ''' </summary>
    Dim _currentRow As Integer
    Public _textFieldOne As String
    Public _textFieldTwo As String
    Public _textFieldThree As String
    Public _textFieldFour As String
    ''' <summary>
    ''' Rows are stored from index 1: column 1 holds the sequence number, columns 2 to 5 the text
    ''' columns and column 6 the formatted amount; row 0 and columns 7 to 13 are never filled here.
    ''' </summary>
    Public _rows(99999, 13) As String
    Public _textFieldFive As String
    Public _amounts(99999, 20) As Decimal
    Public _rowCount As Integer
    ''' <summary>
    ''' Page number shown in the footer; OnPrintPage advances it only when another page follows.
    ''' </summary>
    Dim _pageNumber As Long
    Dim _pageCount As Long
    Dim _spareLong As Long
    Public _caption As String = App.Resources.Resources2.str14
    Public _textFieldSix As String
    Public _textFieldSeven As String
    Public _textFieldEight As String
    Public _textFieldNine As String
    Public _textFieldTen As String
    Public _textFieldEleven As String
    Public _textFieldTwelve As String
    Public _textFieldThirteen As String

    ''' <summary>
    ''' DoEvents lets the hide be processed before the blocking database read and print dialog; the
    ''' form closes once printing returns.
    ''' </summary>
    Private Sub InvoicePrintForm3_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Visible = False
        Application.DoEvents()
        LoadRowsFromDatabase()
        PrintReport()
        Close()
    End Sub

    Private Sub frmcetak_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim r As Rectangle = New Rectangle(0, 0, Width - 1, Height - 1)
        ' The gradient runs vertically from y 24 to the bottom edge, and the ColorBlend replaces
        ' the red and blue with a dark gray, light gray, dark gray band.
        Dim lg As LinearGradientBrush = New LinearGradientBrush(New Point(0, 24), New Point(0, Height - 1), Color.Red, Color.Blue)
        lg.WrapMode = WrapMode.TileFlipX
        Dim cb As ColorBlend
        cb = New ColorBlend
        cb.Colors = New Color() {Color.DarkGray, Color.Gainsboro, Color.DarkGray}
        cb.Positions = New Single() {0, 0.5, 1}
        lg.InterpolationColors = cb
        e.Graphics.FillRectangle(lg, r)
    End Sub

    Public Sub OnPrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) _
   Handles PrintDocument1.PrintPage

        Dim g As Graphics = e.Graphics
        Dim PaperSize As PageSettings = e.PageSettings
        Dim R As Rectangle
        Dim RectF As RectangleF
        Dim sf As StringFormat
        Dim fo1 As New Font(App.Resources.Resources2.str34, 14, FontStyle.Bold)
        Dim fo2 As New Font(App.Resources.Resources2.str34, 8, FontStyle.Bold)
        Dim fo3 As New Font(App.Resources.Resources2.str34, 8, FontStyle.Regular)
        Dim fo4 As New Font(App.Resources.Resources2.str34, 9, FontStyle.Regular)
        Dim fo5 As New Font(App.Resources.Resources2.str34, 6, FontStyle.Regular)
        Dim fo6 As New Font(App.Resources.Resources2.str34, 8, FontStyle.Bold Or FontStyle.Underline)
        Dim SB As New SolidBrush(Color.LightGray)
        Dim nomor As String = App.Resources.Resources2.str4
        Dim tanggal As String = App.Resources.Resources2.str4
        Dim pembeli As String = App.Resources.Resources2.str4
        Dim alamat As String = App.Resources.Resources2.str4
        Dim kota As String = App.Resources.Resources2.str4
        Dim jumlah As String = App.Resources.Resources2.str4

        ' cetak judul
        R = New Rectangle(13, 30, 1100, 30)
        sf = New StringFormat
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        g.DrawString(App.Resources.Resources2.str288, fo1, Brushes.Black, R, sf)
        g.DrawRectangle(Pens.Transparent, R)

        ' cetak halaman
        R = New Rectangle(13, 770, 1100, 20)
        sf = New StringFormat
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        g.DrawString(App.Resources.Resources2.str289 & _pageNumber & App.Resources.Resources2.str290 & _pageCount, fo2, Brushes.Black, R, sf)
        g.DrawRectangle(Pens.Transparent, R)

        ' cetak isi
        If _pageNumber = 1 Then
            If _rowCount > 24 Then
                _lastRow = 25
            Else
                _lastRow = _rowCount
            End If
            ' -9 × 24 = -216 moves the header to y 109 and the first data row to y 139.
            _lineIndex = -9
        Else
            If _rowCount - _currentRow > 20 Then
                _lastRow = _currentRow + 24
            Else
                _lastRow = _rowCount
            End If
            _lineIndex = -9
        End If

        ' The shaded band spans the six columns 50 + 340 + 120 + 130 + 340 + 110 = 1090 wide, from
        ' x 37 to 1127.
        RectF = New RectangleF(37, 325 + (_lineIndex * 24), 1090, 24)
        g.FillRectangle(Brushes.LightGray, RectF)

        R = New Rectangle(37, 325 + (_lineIndex * 24), 50, 24)
        g.DrawRectangle(Pens.Black, R)
        R = New Rectangle(87, 325 + (_lineIndex * 24), 340, 24)
        g.DrawRectangle(Pens.Black, R)
        R = New Rectangle(427, 325 + (_lineIndex * 24), 120, 24)
        g.DrawRectangle(Pens.Black, R)
        R = New Rectangle(547, 325 + (_lineIndex * 24), 130, 24)
        g.DrawRectangle(Pens.Black, R)
        R = New Rectangle(677, 325 + (_lineIndex * 24), 340, 24)
        g.DrawRectangle(Pens.Black, R)
        R = New Rectangle(1017, 325 + (_lineIndex * 24), 110, 24)
        g.DrawRectangle(Pens.Black, R)
        ' All six header captions use the same resource string str4.
        g.DrawString(nomor, fo2, Brushes.Black, 50, 330 + (_lineIndex * 24))
        g.DrawString(tanggal, fo2, Brushes.Black, 100, 330 + (_lineIndex * 24))
        g.DrawString(pembeli, fo2, Brushes.Black, 440, 330 + (_lineIndex * 24))
        g.DrawString(alamat, fo2, Brushes.Black, 560, 330 + (_lineIndex * 24))
        g.DrawString(kota, fo2, Brushes.Black, 690, 330 + (_lineIndex * 24))
        g.DrawString(jumlah, fo2, Brushes.Black, 1030, 330 + (_lineIndex * 24))

        ' The bound is inclusive; with an empty result _lastRow is 0 and _currentRow is 1, so only
        ' the header prints.
        Do While _currentRow <= _lastRow
            R = New Rectangle(37, 355 + (_lineIndex * 24), 50, 24)
            g.DrawRectangle(Pens.Black, R)
            R = New Rectangle(87, 355 + (_lineIndex * 24), 340, 24)
            g.DrawRectangle(Pens.Black, R)
            R = New Rectangle(427, 355 + (_lineIndex * 24), 120, 24)
            g.DrawRectangle(Pens.Black, R)
            R = New Rectangle(547, 355 + (_lineIndex * 24), 130, 24)
            g.DrawRectangle(Pens.Black, R)
            R = New Rectangle(677, 355 + (_lineIndex * 24), 340, 24)
            g.DrawRectangle(Pens.Black, R)
            R = New Rectangle(1017, 355 + (_lineIndex * 24), 110, 24)
            g.DrawRectangle(Pens.Black, R)

            g.DrawString(_rows(_currentRow, 1), fo3, Brushes.Black, 50, 360 + (_lineIndex * 24))
            g.DrawString(_rows(_currentRow, 2), fo3, Brushes.Black, 100, 360 + (_lineIndex * 24))
            g.DrawString(_rows(_currentRow, 3), fo3, Brushes.Black, 440, 360 + (_lineIndex * 24))
            g.DrawString(_rows(_currentRow, 4), fo3, Brushes.Black, 560, 360 + (_lineIndex * 24))
            g.DrawString(_rows(_currentRow, 5), fo3, Brushes.Black, 690, 360 + (_lineIndex * 24))

            ' The amount is right- and bottom-aligned in a 90-wide box ending at x 1115, so values
            ' line up on their right edge inside the last column.
            R = New Rectangle(1025, 350 + (_lineIndex * 24), 90, 25)
            sf = New StringFormat
            sf.Alignment = StringAlignment.Far
            sf.LineAlignment = StringAlignment.Far
            g.DrawString(_rows(_currentRow, 6), fo3, Brushes.Black, R, sf)
            g.DrawRectangle(Pens.Transparent, R)

            _lineIndex += 1
            _currentRow += 1
        Loop

        ' membersihkan memori
        fo1.Dispose()
        fo2.Dispose()
        fo3.Dispose()

        ' Another page is requested only while unprinted rows remain; with 60 rows the pages end
        ' at 25, 50 and 60, three in all, which matches _pageCount.
        If _currentRow <= _rowCount Then
            _pageNumber += 1
            e.HasMorePages = True
        End If

    End Sub

    Public Sub PrintReport()
        Try
            ' Resetting here makes every print job start again at row 1 on page 1.
            _currentRow = 1
            _pageNumber = 1
            PrintDocument1.DefaultPageSettings.Landscape = True
            With PrintDialog1
                .Document = PrintDocument1
                .AllowSomePages = True
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' Print raises PrintPage once per page and returns after the last one.
                    PrintDocument1.Print()
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub

    Public Sub LoadRowsFromDatabase()
        Try
            Dim ganti1 As String
            Dim ganti2 As String
            Dim ganti3 As String
            Dim ganti4 As String

            ' Connection settings come from the default ContractForm instance.
            ganti1 = My.Forms.ContractForm.ServerName
            ganti2 = My.Forms.ContractForm.DatabaseName
            ganti3 = My.Forms.ContractForm.UserName
            ganti4 = My.Forms.ContractForm.Password

            Dim xx As New SqlConnectionStringBuilder

            xx.DataSource = ganti1
            xx.InitialCatalog = ganti2
            ' Uses SQL Server authentication with the user name and password rather than Windows
            ' credentials.
            xx.IntegratedSecurity = False
            xx.UserID = ganti3
            xx.Password = ganti4

            Dim con As New SqlConnection(xx.ConnectionString)
            con.Open()
            ' The count restarts at zero, so each load overwrites rows from index 1 onward.
            _rowCount = 0
            Dim query As String = App.Resources.Resources2.str291
            Dim cmd As New SqlCommand(query, con)
            Dim dr As SqlDataReader = cmd.ExecuteReader()
            Do While dr.Read()
                _rowCount = _rowCount + 1
                ' The running count is stored as text through implicit conversion, giving the
                ' printed sequence number.
                _rows(_rowCount, 1) = _rowCount
                _rows(_rowCount, 2) = dr.Item(App.Resources.Resources2.str292)
                _rows(_rowCount, 3) = dr.Item(App.Resources.Resources2.str293)
                _rows(_rowCount, 4) = dr.Item(App.Resources.Resources2.str294)
                _rows(_rowCount, 5) = dr.Item(App.Resources.Resources2.str295)
                ' The amount is rounded to 2 decimals and then passed to
                ' FormDataLoader.FormatFixedLengthCode with 6 and 2.
                _rows(_rowCount, 6) = FormDataLoader.FormatFixedLengthCode(Math.Round(dr.Item(App.Resources.Resources2.str296), 2), 6, 2)
            Loop
            ' Pages are counted at 25 rows each: 60 rows give Ceiling(2.4) = 3, and 0 to 25 rows
            ' give 1.
            If _rowCount > 25 Then
                _pageCount = Math.Ceiling(_rowCount / 25)
            Else
                _pageCount = 1
            End If
            dr.Close()
            con.Close()
        Catch ex As Exception
            ' Any failure lands here, including a row beyond index 99999 of _rows; rows read
            ' before the failure stay in the array and _pageCount keeps its previous value.
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

End Class
