' Loads customer name and address rows from a SQL Server database into shared arrays, then prints
' them as a paginated landscape table before the hidden form closes itself. The Load handler fixes
' the order: LoadInvoiceRows fills _rowTexts, _rowCount and the page total jml_hal, then
' PrintReport resets the row cursor and page counter and starts printing. OnPrintPage runs once
' per page, drawing up to twenty rows from the shared cursor min and advancing it. It requests
' another page while rows remain.
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Drawing.Printing

Public Class InvoicePrintForm4
    ''' <summary>
    ''' n_ is the vertical line offset on the current page, min is the next row index to print and
    ''' hal is the last row index for the current page.
    ''' </summary>
    Dim n_, hal, k, t As Integer
    Dim periode, status_trans As String
    Dim min As Integer
    Public _invoiceNumber, _invoiceDate, _customerName, _customerAddress, _rowTexts(,) As String
    Public _summaryText As String
    Public _rowAmounts(,) As Decimal
    Public _rowCount As Integer
    ''' <summary>
    ''' hal1 is the page being printed and jml_hal the total page count shown in each footer.
    ''' </summary>
    Dim hal1, jml_hal, hal2 As Long
    Public _fontName, _notesText, _vatText, _bankText As String
    Public _addressLine, _phoneText, _emailText, _websiteText, _registrationText As String

    Sub New()

        n_ = 1
        ' Rows are stored from index 1, with columns 1 to 5 holding the printed fields.
        ReDim _rowTexts(99999, 13)
        ReDim _rowAmounts(99999, 20)
        _fontName = StringDecoder.Decode("")

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The form stays hidden while it loads data and prints, and it closes as soon as printing
    ''' returns or the dialog is cancelled.
    ''' </summary>
    Private Sub InvoicePrintForm4_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Visible = False
        Application.DoEvents()

        LoadInvoiceRows()
        PrintReport()
        Me.Close()
    End Sub

    Private Sub InvoicePrintForm4_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint

        Dim rect As Rectangle = New Rectangle(0, 0, Me.Width - 1, Me.Height - 1)

        ' The gradient runs vertically from y 24 to the bottom edge. The InterpolationColors blend
        ' replaces the red and blue end colours with dark grey, light grey and dark grey.
        Dim blendBrush As Drawing2D.LinearGradientBrush = New Drawing2D.LinearGradientBrush(New Point(0, 24), New Point(0, Me.Height - 1), Color.Red, Color.Blue)

        blendBrush.WrapMode = Drawing2D.WrapMode.TileFlipX

        Dim bf As Drawing2D.ColorBlend = New Drawing2D.ColorBlend

        bf.Colors = {Color.DarkGray, Color.Gainsboro, Color.DarkGray}

        bf.Positions = {0.0F, 0.5F, 1.0F}

        blendBrush.InterpolationColors = bf

        e.Graphics.FillRectangle(blendBrush, rect)

    End Sub

    ''' <summary>
    ''' Each call prints one page using the shared min and hal1 state, so pages must be printed in
    ''' sequence from the values set by PrintReport.
    ''' </summary>
    Public Sub OnPrintPage(ByVal sender As Object, ByVal e As Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Dim G As Graphics = e.Graphics
        Dim pg As Printing.PageSettings = e.PageSettings

        Dim f_jdl, f_posting, f_table, fnt_ket, f_hari, f_table_ket As Font

        f_jdl = New Font(StringDecoder.Decode(""), 17, FontStyle.Bold)
        f_posting = New Font(StringDecoder.Decode(""), 7, FontStyle.Bold)
        f_table = New Font(StringDecoder.Decode(""), 7, FontStyle.Regular)
        fnt_ket = New Font(StringDecoder.Decode(""), 9, FontStyle.Regular)
        f_hari = New Font(StringDecoder.Decode(""), 6, FontStyle.Regular)

        f_table_ket = New Font(StringDecoder.Decode(""), 8, FontStyle.Bold Or FontStyle.Underline)

        Dim brush_x As New SolidBrush(Color.LightGray)

        Dim judul(10) As String

        judul(1) = StringDecoder.Decode("")
        judul(2) = StringDecoder.Decode("")
        judul(3) = StringDecoder.Decode("LŰɵ")
        judul(4) = StringDecoder.Decode("HŢɬͥ")
        judul(5) = StringDecoder.Decode("")

        'judul cetak ///////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////
        Dim rect_judul As Rectangle = New Rectangle(13, 50, 1100, 30)
        Dim sf_jdl As New StringFormat
        sf_jdl.Alignment = StringAlignment.Center
        sf_jdl.LineAlignment = StringAlignment.Center
        G.DrawString(StringDecoder.Decode(""), f_jdl, Brushes.Black, rect_judul, sf_jdl)
        G.DrawRectangle(Pens.Transparent, rect_judul)

        Dim rect_ukuran_kertas As Rectangle = New Rectangle(13, 770, 1100, 20)
        Dim sf_alamat As New StringFormat
        sf_alamat.Alignment = StringAlignment.Center
        sf_alamat.LineAlignment = StringAlignment.Center
        G.DrawString(StringDecoder.Decode("") & hal1 & StringDecoder.Decode(".") & jml_hal, f_posting, Brushes.Black, rect_ukuran_kertas, sf_alamat)
        G.DrawRectangle(Pens.Transparent, rect_ukuran_kertas)
        '//////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////

        'TABEL //////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////
        If hal1 = 1 Then
            If _rowCount > 19 Then
                hal = 20
            Else
                hal = _rowCount
            End If

            ' Starting at -6 places the header at y 330 - 150 = 180 and the first row at y 360 -
            ' 150 = 210, with each row 25 units lower.
            n_ = -6
        Else
            If ((_rowCount - min) > 19) Then
                hal = min + 19
            Else
                hal = _rowCount
            End If
            n_ = -6
        End If

        G.DrawString(judul(1), f_posting, Brushes.Black, 70, 330 + n_ * 25)
        G.DrawString(judul(2), f_posting, Brushes.Black, 400, 330 + n_ * 25)
        G.DrawString(judul(3), f_posting, Brushes.Black, 700, 330 + n_ * 25)
        G.DrawString(judul(4), f_posting, Brushes.Black, 900, 330 + n_ * 25)
        G.DrawString(judul(5), f_posting, Brushes.Black, 1000, 330 + n_ * 25)

        ' The bound is inclusive, so row hal itself is drawn on this page.
        Do While min <= hal
            G.DrawString(_rowTexts(min, 1), f_table, Brushes.Black, 70, 360 + n_ * 25)
            G.DrawString(_rowTexts(min, 2), f_table, Brushes.Black, 400, 360 + n_ * 25)
            G.DrawString(_rowTexts(min, 3), f_table, Brushes.Black, 700, 360 + n_ * 25)
            G.DrawString(_rowTexts(min, 4), f_table, Brushes.Black, 900, 360 + n_ * 25)
            G.DrawString(_rowTexts(min, 5), f_table, Brushes.Black, 1000, 360 + n_ * 25)

            n_ = n_ + 1
            min = min + 1
        Loop

        f_jdl.Dispose()
        f_posting.Dispose()
        f_table.Dispose()


        ' min has moved past the last drawn row, so any row index still within _rowCount means
        ' another page is needed.
        If min <= _rowCount Then
            hal1 = hal1 + 1
            e.HasMorePages = True
        End If


    End Sub

    ''' <summary>
    ''' min and hal1 are reset here so that each print run starts at row 1 and page 1.
    ''' </summary>
    Public Sub PrintReport()
        Try

            min = 1
            hal1 = 1
            ' Landscape is set before the dialog opens, so the dialog shows it as the default.
            PrintDocument1.DefaultPageSettings.Landscape = True

            With PrintDialog1
                .Document = PrintDocument1
                .AllowSomePages = True
                If (.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                    PrintDocument1.Print()
                End If
            End With


        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills the row arrays from a fresh connection built from ContractForm's stored server,
    ''' database and login values, and computes the page count.
    ''' </summary>
    Public Sub LoadInvoiceRows()

        Try
            Dim dtsvr_ As String = My.Forms.ContractForm.ServerName
            Dim DBase_ As String = My.Forms.ContractForm.DatabaseName
            Dim usr_ As String = My.Forms.ContractForm.UserName
            Dim pwd_ As String = My.Forms.ContractForm.Password

            Dim builder As New SqlConnectionStringBuilder()

            ' Specify values for the builder. 
            builder.DataSource = dtsvr_
            builder.InitialCatalog = DBase_
            ' SQL Server authentication is used with the user name and password taken from
            ' ContractForm.
            builder.IntegratedSecurity = False
            builder.UserID = usr_
            builder.Password = pwd_

            Dim c As New SqlConnection(builder.ConnectionString)
            c.Open()


            Dim dr As SqlDataReader
            Dim sqlstr As String
            Dim cd As SqlCommand


            _rowCount = 0

            ' Each invoice that matches the filter yields one row with the customer's salutation
            ' and names plus the invoice's street, postcode, city and phone number.
            sqlstr = "SELECT ISNULL(k.anrede, '') AS anrede, ISNULL(k.name, '') AS name, ISNULL(k.NAME2, '') AS NAME2, r.strasse, r.plz, r.ort, r.telefon FROM rechnung r INNER JOIN Kunden k ON k.nr = r.Kunde WHERE r.versandfertig = 'false' and r.bezahlt = '0' and r.bezahltebox = 'Ne' and r.geschaeft = 'Büromaterial'"
            cd = New SqlCommand(sqlstr, c)
            dr = cd.ExecuteReader()

            Do While dr.Read()
                _rowCount = _rowCount + 1

                ' For three specific salutation values, the first column joins name and NAME2. Any
                ' other salutation is placed before the name.
                Select Case dr("anrede")
                    Case StringDecoder.Decode("LŦɰͳ"), StringDecoder.Decode("Bűɣʹ"), StringDecoder.Decode("")
                        _rowTexts(_rowCount, 1) = dr("name") + StringDecoder.Decode("!") + dr("NAME2")
                    Case Else
                        _rowTexts(_rowCount, 1) = dr("anrede") + StringDecoder.Decode(".ġ") + dr("name")
                End Select

                _rowTexts(_rowCount, 2) = dr("strasse")
                _rowTexts(_rowCount, 3) = dr("plz")
                _rowTexts(_rowCount, 4) = dr("ort")
                _rowTexts(_rowCount, 5) = dr("telefon")

            Loop

            ' With 45 rows, Ceiling(45 / 20) gives 3 pages. With 20 or fewer rows, the total is 1.
            If _rowCount > 20 Then jml_hal = Math.Ceiling(_rowCount / 20) Else jml_hal = 1

            dr.Close()
            c.Close()


        Catch ex As Exception
            ' When an error occurs, the rows read before the failure stay in the arrays and
            ' _rowCount, and printing still goes ahead afterwards.
            FormDataLoader.ReportError(ex)
        End Try

    End Sub

End Class
