' Prints one landscape label page per bundle, built from the rows of the contract grid on
' ContractForm and the company name and street from the firma table. On load the hidden form fills
' the label table through LoadLabelData, then ShowPrintDialog starts printing, and the form closes
' itself. PrintLabelPage draws one label per call from the row that indexedList points to and
' advances it, so LoadLabelData must set _labelRows and _pageCount before printing starts. The
' Paint handler only draws the form's gray gradient background.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D

Public Class InvoicePrintForm
    Private pointer As Integer = 1
    Private lineHeight As Integer
    Private marginTop As Integer
    Private marginLeft As Integer
    Private _addressLine1 As String
    Private _addressLine2 As String
    Private indexedList As Integer
    Public ReportTitle As String
    Public ReportNumber As String
    Public ReportDate As String
    Public ReportFooter As String
    ''' <summary>
    ''' Label rows are 1-based: rows 1 to _pageCount hold column 1 (grid cell 4), column 2 (grid
    ''' cell 5) and column 3 (the bundle quantity). Row 0 and columns above 3 stay unset by the code
    ''' shown.
    ''' </summary>
    Public _labelRows(99999, 13) As String
    Public ReportNote As String
    Public _rowBuffer(99999, 2) As String
    Public _pageCount As Integer
    Dim zhal As Long
    Dim zhal2 As Long
    Dim muname As String
    Dim mualamat As String


    ''' <summary>
    ''' The form is never meant to be seen; it loads the data, prints, and closes within its own
    ''' Load event.
    ''' </summary>
    Private Sub PrintKwitansi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Visible = False
        Application.DoEvents()

        LoadLabelData()
        ShowPrintDialog()

        Me.Close()
    End Sub
    Private Sub PrintKwitansi_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Dim rect As Rectangle = New Rectangle(0, 0, (Width - 1), (Height - 1))
        Dim myBlend As ColorBlend
        ' The gradient runs vertically from y=24 to the bottom edge. The ColorBlend then replaces
        ' the red and blue end colors, so the result is dark gray, then light gray at mid-height,
        ' then dark gray again.
        Dim lgBrush As New LinearGradientBrush(New Point(0, 24), New Point(0, (Height - 1)), Color.Red, Color.Blue)
        lgBrush.WrapMode = WrapMode.TileFlipX
        myBlend = New ColorBlend
        myBlend.Colors = New Color() {Color.DarkGray, Color.Gainsboro, Color.DarkGray}
        myBlend.Positions = New Single() {0.0!, 0.5!, 1.0!}
        lgBrush.InterpolationColors = myBlend
        e.Graphics.FillRectangle(lgBrush, rect)
    End Sub

    Public Sub PrintLabelPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage


        Dim g As Graphics = e.Graphics
        Dim ps As PageSettings = e.PageSettings

        Dim fontText As Font = New Font(StringDecoder.Decode(""), 14, FontStyle.Regular)
        Dim fontTitle2 As Font = New Font(StringDecoder.Decode(""), 20, FontStyle.Bold)
        Dim fontTitle As Font = New Font(StringDecoder.Decode(""), 18, FontStyle.Bold)
        Dim fontNominal As Font = New Font(StringDecoder.Decode(""), 35, FontStyle.Bold)
        Dim fontNominalRp As Font = New Font(StringDecoder.Decode(""), 130, FontStyle.Bold)

        Dim mypen As New Pen(Color.Black, 5)
        Dim mypen2 As New Pen(Color.Black, 2)
        Dim mybrush As New SolidBrush(Color.LightGray)

        ' Frame layout in page units: an outer box 1025 by 680 at (75,75), and a header band 95
        ' high split at x=250 and x=805. A second band starts at y=255, and a footer band starts
        ' at y=590, split at x=685.
        Dim rect As Rectangle
        rect = New Rectangle(75, 75, 1025, 680)
        g.DrawRectangle(mypen, rect)

        rect = New Rectangle(75, 75, 175, 95)
        g.DrawRectangle(mypen2, rect)

        rect = New Rectangle(75, 75, 730, 95)
        g.DrawRectangle(mypen2, rect)

        rect = New Rectangle(75, 75, 1025, 95)
        g.DrawRectangle(mypen2, rect)

        rect = New Rectangle(75, 255, 1025, 95)
        g.DrawRectangle(mypen2, rect)

        rect = New Rectangle(75, 590, 1025, 165)
        g.DrawRectangle(mypen2, rect)

        rect = New Rectangle(75, 590, 610, 165)
        g.DrawRectangle(mypen2, rect)


        rect = New Rectangle(75, 85, 175, 25)
        Dim sf As StringFormat = New StringFormat()
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        g.DrawString(StringDecoder.Decode(""), fontText, Brushes.Black, rect, sf)
        g.DrawRectangle(Pens.Transparent, rect)

        ' The bundle quantity from column 3 is centered in the top-left header cell.
        rect = New Rectangle(75, 110, 175, 50)
        sf = New StringFormat()
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        g.DrawString(_labelRows(indexedList, 3), fontTitle2, Brushes.Black, rect, sf)
        g.DrawRectangle(Pens.Transparent, rect)

        rect = New Rectangle(260, 85, 460, 25)
        sf = New StringFormat()
        sf.Alignment = StringAlignment.Near
        sf.LineAlignment = StringAlignment.Near
        g.DrawString(StringDecoder.Decode(""), fontText, Brushes.Black, rect, sf)
        g.DrawRectangle(Pens.Transparent, rect)

        rect = New Rectangle(260, 110, 570, 50)
        sf = New StringFormat()
        sf.Alignment = StringAlignment.Near
        sf.LineAlignment = StringAlignment.Center
        g.DrawString(muname, fontTitle2, Brushes.Black, rect, sf)
        g.DrawRectangle(Pens.Transparent, rect)

        rect = New Rectangle(805, 85, 295, 25)
        sf = New StringFormat()
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        g.DrawString(StringDecoder.Decode(""), fontText, Brushes.Black, rect, sf)
        g.DrawRectangle(Pens.Transparent, rect)

        rect = New Rectangle(805, 110, 295, 50)
        sf = New StringFormat()
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        g.DrawString(mualamat, fontTitle2, Brushes.Black, rect, sf)
        g.DrawRectangle(Pens.Transparent, rect)

        rect = New Rectangle(253, 182, 460, 75)
        sf = New StringFormat()
        sf.Alignment = StringAlignment.Near
        sf.LineAlignment = StringAlignment.Near
        g.DrawString(StringDecoder.Decode(""), fontNominal, Brushes.Black, rect, sf)
        g.DrawRectangle(Pens.Transparent, rect)

        ' Column 2 goes in the second band, and column 1 is printed below it in the 130-point
        ' font.
        rect = New Rectangle(253, 265, 460, 75)
        sf = New StringFormat()
        sf.Alignment = StringAlignment.Near
        sf.LineAlignment = StringAlignment.Near
        g.DrawString(_labelRows(indexedList, 2), fontNominal, Brushes.Black, rect, sf)
        g.DrawRectangle(Pens.Transparent, rect)

        rect = New Rectangle(225, 370, 500, 200)
        sf = New StringFormat()
        sf.Alignment = StringAlignment.Near
        sf.LineAlignment = StringAlignment.Near
        g.DrawString(_labelRows(indexedList, 1), fontNominalRp, Brushes.Black, rect, sf)
        g.DrawRectangle(Pens.Transparent, rect)

        ' The row index advances before the page-count check, so each PrintPage call uses exactly
        ' one row. With _pageCount = 3, pages use rows 1, 2 and 3; after the third call
        ' indexedList is 4, HasMorePages stays False and printing ends. With _pageCount = 0 one
        ' page is still printed, from the empty row 1.
        indexedList = indexedList + 1
        fontText.Dispose()
        fontTitle2.Dispose()
        fontTitle.Dispose()

        If indexedList <= _pageCount Then
            zhal = zhal + 1
            e.HasMorePages = True
        End If
    End Sub
    Public Sub ShowPrintDialog()

        Try
            ' The row index is reset to 1 on every call, so a second print starts again at the
            ' first label instead of past the end.
            indexedList = 1
            zhal = 1

            PrintDocument1.DefaultPageSettings.Landscape = True

            With PrintDialog1
                .Document = PrintDocument1
                .AllowSomePages = True
                ' Print runs only when the user confirms the dialog; cancelling leaves the loaded
                ' data unprinted and the form then closes.
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    PrintDocument1.Print()
                End If
            End With

        Catch ex As Exception
        End Try
    End Sub

    Public Sub LoadLabelData()
        Try
            ' The connection settings come from the public fields of the open ContractForm. SQL
            ' Server authentication is used, with its user name and password.
            Dim zebuserver As String = My.Forms.ContractForm.ServerName
            Dim zebulogin As String = My.Forms.ContractForm.DatabaseName
            Dim zebuuserz As String = My.Forms.ContractForm.UserName
            Dim zebupaz As String = My.Forms.ContractForm.Password

            Dim builder As New SqlConnectionStringBuilder
            builder.DataSource = zebuserver
            builder.InitialCatalog = zebulogin
            builder.IntegratedSecurity = False
            builder.UserID = zebuuserz
            builder.Password = zebupaz

            Dim zee As New SqlConnection(builder.ConnectionString)
            zee.Open()
            Dim zoo As New SqlCommand("SELECT * FROM firma", zee)
            Dim mu As SqlDataReader = zoo.ExecuteReader
            ' Each row read overwrites muname and mualamat, so only the last firma row is printed
            ' on every label. With an empty table both stay Nothing.
            While mu.Read()
                muname = mu("firma")
                mualamat = mu("strasse")
            End While
            mu.Close()

            Dim datapasien(1000, 6) As String
            Dim xpas As Long = 0
            ' Grid cell 2 is the total quantity, cell 3 the number of bundles, and cells 4 and 5
            ' the texts printed on each label. Rows whose bundle count is "0" produce no labels.
            For Each row As DataGridViewRow In My.Forms.ContractForm.zebugrid.Rows
                If row.Cells(3).Value <> "0" Then
                    ' All bundles but the last get the full bundle size typed in bundexemplarebox.
                    For i = 1 To CInt(row.Cells(3).Value) - 1
                        xpas = xpas + 1
                        datapasien(xpas, 1) = row.Cells(4).Value.ToString()
                        datapasien(xpas, 2) = row.Cells(5).Value.ToString()
                        datapasien(xpas, 3) = My.Forms.ContractForm.bundexemplarebox.Text
                    Next
                    xpas = xpas + 1
                    datapasien(xpas, 1) = row.Cells(4).Value.ToString()
                    datapasien(xpas, 2) = row.Cells(5).Value.ToString()
                    ' The last bundle gets the remainder. With a total of 250, 3 bundles and a
                    ' bundle size of 100, the loop adds two labels of 100, and this line gives 250
                    ' - (3 - 1) * 100 = 50.
                    datapasien(xpas, 3) = CInt(row.Cells(2).Value) - (CInt(row.Cells(3).Value) - 1) * CInt(My.Forms.ContractForm.bundexemplarebox.Text)
                End If
            Next

            ' After this loop _pageCount equals xpas, the number of labels built, and
            ' PrintLabelPage stops after that many pages.
            _pageCount = 0
            For i = 1 To xpas
                _pageCount = _pageCount + 1
                For j = 1 To 3
                    _labelRows(i, j) = datapasien(i, j)
                Next
            Next
            zee.Close()

        Catch ex As Exception
            ' Any failure while connecting, reading or building the labels goes to
            ' FormDataLoader.ReportError. The connection is then left unclosed, because Close is
            ' only reached at the end of the Try block.
            FormDataLoader.ReportError(ex)
        End Try
    End Sub
End Class
