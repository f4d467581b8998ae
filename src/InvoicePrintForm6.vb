' Loads one batch of invoice lines from a SQL Server staging table, deletes those staged rows, and
' prints the lines in landscape with up to 20 rows per page. The form is never shown: its Load
' handler hides it, calls LoadInvoiceLines to fill the shared arrays and counts, calls
' PrintInvoices, then closes. PrintInvoices resets the row and page counters, and OnPrintPage
' advances those same fields on each page. The counters must therefore be reset before each print
' run. Connection details and the batch id come from ContractForm.
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D

Public Class InvoicePrintForm6

    ''' <summary>
    ''' Vertical step for the current page; each row's y is a base value plus _rowOffset * 25, and
    ''' it is set to -6 at the start of every page.
    ''' </summary>
    Dim _rowOffset As Integer = 1
    ''' <summary>
    ''' Index of the last row to print on the current page.
    ''' </summary>
    Dim _lastRow As Integer
    Dim _reserved1 As Integer
    Dim _reserved2 As Integer

    Dim _tempText1 As String
    Dim _tempText2 As String

    ''' <summary>
    ''' Next 1-based row to print; it persists across PrintPage calls so each page continues where
    ''' the previous one stopped.
    ''' </summary>
    Dim _currentRow As Integer

    Public _companyName As String
    Public _companyAddress As String
    Public _companyPostcode As String
    Public _companyCity As String


    ''' <summary>
    ''' Rows are used from 1 to _lineCount; column 1 holds art (cut to 10 characters) and column 2
    ''' holds text.
    ''' </summary>
    Public _invoiceLines(99999, 13) As String
    Public _invoiceNumber As String

    Public _amounts(99999, 20) As Decimal

    ''' <summary>
    ''' Number of rows loaded; it stays 0 when the query returns nothing.
    ''' </summary>
    Public _lineCount As Int32

    Dim _currentPage As Long
    ''' <summary>
    ''' Only used in the footer text; it is derived from 20 rows per page.
    ''' </summary>
    Dim _pageCount As Long
    Dim _reserved3 As Long

    Public _defaultText As String
    Public _headerText As String
    Public _footerText As String
    Public _noteText As String
    Public _titleText As String
    Public _dateText As String
    Public _vatText As String
    Public _totalText As String
    Public _remarkText As String

    Sub New()
        _defaultText = ""
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The lines must be loaded before printing, because PrintInvoices and OnPrintPage read
    ''' _lineCount and _invoiceLines.
    ''' </summary>
    Private Sub InvoicePrintForm6_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Visible = False
        Application.DoEvents()
        LoadInvoiceLines()
        PrintInvoices()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the form with a vertical dark gray to light gray to dark gray gradient starting at y =
    ''' 24.
    ''' </summary>
    Private Sub InvoicePrintForm6_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        Dim r As New Rectangle(0, 0, Me.Width - 1, Me.Height - 1)
        Dim blend As ColorBlend
        Dim brush As New LinearGradientBrush(New Point(0, 24), New Point(0, Me.Height - 1), Color.Red, Color.Blue)
        brush.WrapMode = System.Drawing.Drawing2D.WrapMode.TileFlipX
        blend = New ColorBlend
        blend.Colors = New Color() {Color.DarkGray, Color.Gainsboro, Color.DarkGray}
        blend.Positions = New Single() {0.0F, 0.5F, 1.0F}
        brush.InterpolationColors = blend
        e.Graphics.FillRectangle(brush, r)
    End Sub

    ''' <summary>
    ''' Runs once per printed page; the row counters carry state between calls, so a page starts at
    ''' the row where the last page ended.
    ''' </summary>
    Public Sub OnPrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Dim g As Graphics = e.Graphics
        Dim settings As System.Drawing.Printing.PageSettings = e.PageSettings

        Dim titleFont As New System.Drawing.Font("PMingLiU", 17, FontStyle.Bold)
        Dim boldFont As New System.Drawing.Font("PMingLiU", 7, FontStyle.Bold)
        Dim regularFont As New System.Drawing.Font("PMingLiU", 7, FontStyle.Regular)
        Dim largeFont As New System.Drawing.Font("PMingLiU", 9, FontStyle.Regular)
        Dim smallFont As New System.Drawing.Font("PMingLiU", 6, FontStyle.Regular)
        Dim underlineFont As New System.Drawing.Font("PMingLiU", 8, FontStyle.Bold Or FontStyle.Underline)
        Dim shadeBrush As New SolidBrush(Color.LightGray)
        Dim bound As System.Drawing.Rectangle

        Dim format As System.Drawing.StringFormat
        Dim labels(10) As String
        labels(1) = "NAMA"
        labels(2) = "ALAMAT"

        bound = New Rectangle(13, 50, 1100, 30)
        format = New StringFormat()
        format.Alignment = StringAlignment.Center
        format.LineAlignment = StringAlignment.Center
        g.DrawString("", titleFont, Brushes.Black, bound, format)
        g.DrawRectangle(Pens.Transparent, bound)

        ' The footer shows the current page against the total page count.
        bound = New Rectangle(13, 770, 1100, 20)
        format = New StringFormat()
        format.Alignment = StringAlignment.Center
        format.LineAlignment = StringAlignment.Center
        g.DrawString(" BARIS " & _currentPage & "/" & _pageCount, boldFont, Brushes.Black, bound, format)
        g.DrawRectangle(Pens.Transparent, bound)

        ' Each page covers at most 20 rows. For 45 lines, page 1 prints rows 1 to 20, page 2
        ' prints rows 21 to 40 (45 - 21 > 19), and page 3 prints rows 41 to 45.
        If _currentPage = 1 Then
            If _lineCount > 19 Then
                _lastRow = 20
            Else
                _lastRow = _lineCount
            End If
            ' With an offset of -6, the column labels land at y = 330 - 150 = 180 and the first
            ' row at y = 210.
            _rowOffset = -6

        Else
            If _lineCount - _currentRow > 19 Then
                _lastRow = _currentRow + 19
            Else
                _lastRow = _lineCount
            End If
            _rowOffset = -6


        End If

        ' Column labels are drawn once per page, 30 units above the first row.
        g.DrawString(labels(1), boldFont, Brushes.Black, 70, 330 + _rowOffset * 25)
        g.DrawString(labels(2), boldFont, Brushes.Black, 160, 330 + _rowOffset * 25)


        ' When _lineCount is 0, _lastRow is 0 and this loop does not run.
        While _currentRow <= _lastRow
            g.DrawString(_invoiceLines(_currentRow, 1), regularFont, Brushes.Black, 70, 360 + _rowOffset * 25)
            g.DrawString(_invoiceLines(_currentRow, 2), regularFont, Brushes.Black, 160, 360 + _rowOffset * 25)

            _rowOffset = _rowOffset + 1
            _currentRow = _currentRow + 1
        End While

        titleFont.Dispose()
        boldFont.Dispose()
        regularFont.Dispose()

        ' Another page is requested only while unprinted rows remain; otherwise HasMorePages keeps
        ' its default and printing ends.
        If _currentRow <= _lineCount Then
            _currentPage = _currentPage + 1
            e.HasMorePages = True
        End If
    End Sub

    Public Sub PrintInvoices()
        Try
            ' These counters must be reset here, since OnPrintPage only moves them forward.
            _currentRow = 1
            _currentPage = 1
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
    ''' Reads the batch's rows into _invoiceLines, then removes them from the table, so a second
    ''' call for the same batch finds nothing.
    ''' </summary>
    Public Sub LoadInvoiceLines()
        Try
            Dim server As String = ContractForm.ServerName
            Dim database As String = ContractForm.DatabaseName
            Dim user As String = ContractForm.UserName
            Dim password As String = ContractForm.Password
            Dim builder As SqlConnectionStringBuilder = New SqlConnectionStringBuilder
            builder.DataSource = server
            builder.InitialCatalog = database
            builder.IntegratedSecurity = False
            builder.UserID = user
            builder.Password = password
            Dim connection As SqlConnection = New SqlConnection(builder.ConnectionString)
            connection.Open()

            _lineCount = 0
            Dim query As String
            Dim command As SqlCommand
            Dim reader As SqlDataReader
            query = "SELECT art,text FROM temptable WHERE sml_id = @id"
            command = New SqlCommand(query, connection)
            command.Parameters.AddWithValue("@id", ContractForm.BatchId.ToString)
            reader = command.ExecuteReader()
            Do While reader.Read
                _lineCount += 1
                ' Rows are stored from index 1, matching the 1-based _currentRow used when
                ' printing.
                _invoiceLines(_lineCount, 1) = Strings.Left(reader.Item("art").ToString(), 10)
                _invoiceLines(_lineCount, 2) = reader.Item("text").ToString
            Loop

            ' For example, 45 lines give Ceiling(2.25) = 3 pages, and 20 or fewer lines give 1
            ' page.
            If _lineCount > 20 Then
                _pageCount = Math.Ceiling(_lineCount / 20)
            Else
                _pageCount = 1
            End If

            reader.Close()
            ' The reader is closed first because the connection cannot run another command while a
            ' reader is still open on it.
            command = New SqlCommand("DELETE FROM temptable WHERE sml_id = @id", connection)
            command.Parameters.AddWithValue("@id", ContractForm.BatchId.ToString)
            query = command.ExecuteNonQuery()
            connection.Close()


        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try

    End Sub

End Class
