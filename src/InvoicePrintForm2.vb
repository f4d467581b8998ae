Imports System.Data.SqlClient 'SQL-Connection Allround
Imports System.Drawing.Printing 'Print Functionality Everywhere

Public Class InvoicePrintForm2

    Dim topmargin As Integer = 1
    Dim linestophere As Integer
    Dim PageWidth As Integer
    Dim PageHeight As Integer
    Dim Line As String
    Dim LineCount As String
    Dim linestohere As Integer

    Public InfoLine1 As String
    Public InfoLine2 As String
    Public InfoLine3 As String
    Public InfoLine4 As String

    Public _rowData(99999, 13) As String
    Public _headerText As String
    Public _summaryData(99999, 2) As String
    Public _totalRows As Integer

    Dim counter As Long
    Dim leftMargin As Long
    Dim recordText1 As String
    Dim recordText2 As String

    Private Sub InvoicePrintForm2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Visible = False
        System.Windows.Forms.Application.DoEvents()
        'ZEITUNGSLISTE ABARBEITEN!
        LoadInvoiceData()
        'ACTUAL PRINT HERE
        ShowPrintDialog()
        Me.Close()
    End Sub

    Private Sub InvoicePrintForm2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        'Print Border and Backgroundcolor
        'Let's draw the Layouts Backgroundcolor + Border
        Const border As Integer = 1
        Dim theAreaRectangle As New Rectangle(0, 0, Width - border, Height - border)

        ' Fill the area that has the same size as the window, with a gradient brush.

        Dim mybrush As New System.Drawing.Drawing2D.LinearGradientBrush(New Point(0, 24), New Point(0, Height - 1), Color.Red, Color.Blue)
        mybrush.WrapMode = Drawing2D.WrapMode.TileFlipX

        Dim myblend As System.Drawing.Drawing2D.ColorBlend = New System.Drawing.Drawing2D.ColorBlend()
        myblend.Colors = New System.Drawing.Color() {Color.DarkGray, Color.Gainsboro, Color.DarkGray}
        myblend.Positions = New Single() {0.0F, 0.5F, 1.0F}
        mybrush.InterpolationColors = myblend
        e.Graphics.FillRectangle(mybrush, theAreaRectangle)

    End Sub

    Public Sub OnPrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        ' Do all the printing here

        ' Shortcut -> values within scope -> less characters
        Dim graphic As Graphics = e.Graphics

        Dim PageSettings As PageSettings = e.PageSettings

        Dim fontBoxHead As New Font("Arial", 11, FontStyle.Bold)
        Dim font11px As New Font("Arial", 8, FontStyle.Bold)
        Dim font10px As New Font("Arial", 8, FontStyle.Regular)
        Dim font13px As New Font("Arial", 9, FontStyle.Regular)
        Dim fontsmall As New Font("Arial", 6, FontStyle.Regular)

        Dim brush As SolidBrush = New SolidBrush(Color.LightGray)

        If counter = 1 Then
            'Add TOP Text here
            'TOP OF PAGE - MISSION: Make the Headline & the Customer Address orderpart stay together with the picker date and places
            'ZS Objektnummer Text
            Dim r As Rectangle = New Rectangle(50, 30, 720, 20)
            Dim sf As New StringFormat
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center
            graphic.DrawString("", fontBoxHead, System.Drawing.Brushes.Black, New RectangleF(r.Location, r.Size), sf)
            graphic.DrawRectangle(System.Drawing.Pens.Transparent, r)
            'ZS Zeitungsausgabe
            r = New Rectangle(50, 50, 720, 20)
            sf = New StringFormat
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center
            graphic.DrawString("", font10px, System.Drawing.Brushes.Black, New RectangleF(r.Location, r.Size), sf)
            graphic.DrawRectangle(System.Drawing.Pens.Transparent, r)

            'LEFT SIDE
            'Box for Addressstuff
            r = New Rectangle(0, 110, 230, 20)
            sf = New StringFormat
            sf.Alignment = StringAlignment.Far
            sf.LineAlignment = StringAlignment.Far
            graphic.DrawString("", font10px, System.Drawing.Brushes.Black, New RectangleF(r.Location, r.Size), sf)
            graphic.DrawRectangle(System.Drawing.Pens.Transparent, r)
            r = New Rectangle(0, 150, 230, 20)
            sf = New StringFormat
            sf.Alignment = StringAlignment.Far
            sf.LineAlignment = StringAlignment.Far
            graphic.DrawString("", font10px, System.Drawing.Brushes.Black, New RectangleF(r.Location, r.Size), sf)
            graphic.DrawRectangle(System.Drawing.Pens.Transparent, r)
            r = New Rectangle(0, 190, 230, 20)
            sf = New StringFormat
            sf.Alignment = StringAlignment.Far
            sf.LineAlignment = StringAlignment.Far
            graphic.DrawString("", font10px, System.Drawing.Brushes.Black, New RectangleF(r.Location, r.Size), sf)
            graphic.DrawRectangle(System.Drawing.Pens.Transparent, r)
            r = New Rectangle(0, 230, 230, 20)
            sf = New StringFormat
            sf.Alignment = StringAlignment.Far
            sf.LineAlignment = StringAlignment.Far
            graphic.DrawString("", font10px, System.Drawing.Brushes.Black, New RectangleF(r.Location, r.Size), sf)
            graphic.DrawRectangle(System.Drawing.Pens.Transparent, r)


            'RIGHT SIDE
            'Box for Datestuff
            'ZS Text
            r = New Rectangle(260, 112, 1000, 20)
            sf = New StringFormat
            sf.Alignment = StringAlignment.Near
            sf.LineAlignment = StringAlignment.Near
            graphic.DrawString(recordText1, fontBoxHead, System.Drawing.Brushes.Black, New RectangleF(r.Location, r.Size), sf)
            graphic.DrawRectangle(System.Drawing.Pens.Transparent, r)
            r = New Rectangle(260, 152, 1000, 20)
            sf = New StringFormat
            sf.Alignment = StringAlignment.Near
            sf.LineAlignment = StringAlignment.Near
            graphic.DrawString(recordText2, fontBoxHead, System.Drawing.Brushes.Black, New RectangleF(r.Location, r.Size), sf)
            graphic.DrawRectangle(System.Drawing.Pens.Transparent, r)
            'ZS Auftragsnummer
            r = New Rectangle(260, 192, 1000, 20)
            sf = New StringFormat
            sf.Alignment = StringAlignment.Near
            sf.LineAlignment = StringAlignment.Near
            graphic.DrawString(My.Forms.ContractForm.zeitungsnummerbox.Text, fontBoxHead, System.Drawing.Brushes.Black, New RectangleF(r.Location, r.Size), sf)
            graphic.DrawRectangle(System.Drawing.Pens.Transparent, r)
            'ZS Abholungsdatum
            r = New Rectangle(260, 232, 1000, 20)
            sf = New StringFormat
            sf.Alignment = StringAlignment.Near
            sf.LineAlignment = StringAlignment.Near
            graphic.DrawString(My.Forms.ContractForm.einlieferungspicker.Value.ToString.Substring(0, 10), fontBoxHead, System.Drawing.Brushes.Black, New RectangleF(r.Location, r.Size), sf)
            graphic.DrawRectangle(System.Drawing.Pens.Transparent, r)

            'BOXX TAPES (REPLACED BY LINES)
            graphic.DrawLine(System.Drawing.Pens.Black, 260, 134, 700, 134)
            graphic.DrawLine(System.Drawing.Pens.Black, 260, 134 + 40, 700, 134 + 40)
            graphic.DrawLine(System.Drawing.Pens.Black, 260, 134 + 80, 700, 134 + 80)
            graphic.DrawLine(System.Drawing.Pens.Black, 260, 134 + 120, 700, 134 + 120)

        Else

        End If

        'Print Page Number
        Dim r_pagenumber As Rectangle = New Rectangle(13, 1080, 780, 20)
        Dim sf_pagenumber As New StringFormat
        sf_pagenumber.Alignment = StringAlignment.Center
        sf_pagenumber.LineAlignment = StringAlignment.Center
        graphic.DrawString("" & counter, font10px, System.Drawing.Brushes.Black, New RectangleF(r_pagenumber.Location, r_pagenumber.Size), sf_pagenumber)
        graphic.DrawRectangle(System.Drawing.Pens.Transparent, r_pagenumber)

        If counter = 1 Then
            'First Page - Lower print size due to customer information
            If _totalRows > 29 Then linestophere = 30 Else linestophere = _totalRows
            topmargin = 2
        Else
            Dim difference As Integer = _totalRows - linestohere
            If difference > 39 Then
                linestophere = linestohere + 39
            Else
                linestophere = _totalRows
            End If
            topmargin = -8
        End If

        For x = linestohere To linestophere
            'Print the content here.
            For y = 0 To 5
                Dim ContentRect As Rectangle = New Rectangle((95 + (y * 110)), (345 + (topmargin * 20)) + ((x - linestohere) * 20), 110, 20)
                Dim cf As New StringFormat
                cf.Alignment = StringAlignment.Center
                cf.LineAlignment = StringAlignment.Center
                graphic.DrawString(_rowData(x, (y + 1)), font10px, System.Drawing.Brushes.Black, New RectangleF(ContentRect.Location, ContentRect.Size), cf)
                graphic.DrawRectangle(System.Drawing.Pens.Black, ContentRect)
            Next
        Next

        'Add Table Header Line
        Dim TableHeaderBox As New RectangleF((95), (345 + (topmargin * 20) + (-40) - (15)), 660, 55)
        graphic.FillRectangle(Brushes.LightGray, TableHeaderBox)

        'Create Tableheader above the table
        'First Row
        Dim th As Rectangle = New Rectangle((95), (345 + (topmargin * 20) + (-20)), 110, 20)
        Dim thf As New StringFormat
        thf.Alignment = StringAlignment.Center
        thf.LineAlignment = StringAlignment.Center
        graphic.DrawString("", font11px, System.Drawing.Brushes.Black, New RectangleF(th.Location, th.Size), thf) 'if needed use size within RectangleF(th.Location, th.Size). This sets the printspace and allows crossbreaks.
        graphic.DrawRectangle(System.Drawing.Pens.Black, th)
        th = New Rectangle((95 + 110), (345 + (topmargin * 20) + (-20)), 110, 20)
        thf = New StringFormat
        thf.Alignment = StringAlignment.Center
        thf.LineAlignment = StringAlignment.Center
        graphic.DrawString("", font11px, System.Drawing.Brushes.Black, New RectangleF(th.Location, th.Size), thf) 'if needed use size within RectangleF(th.Location, th.Size). This sets the printspace and allows crossbreaks.
        graphic.DrawRectangle(System.Drawing.Pens.Black, th)
        th = New Rectangle((95 + (110 * 2)), (345 + (topmargin * 20) + (-20)), 110, 20)
        thf = New StringFormat
        thf.Alignment = StringAlignment.Center
        thf.LineAlignment = StringAlignment.Center
        graphic.DrawString("", font11px, System.Drawing.Brushes.Black, New RectangleF(th.Location, th.Size), thf) 'if needed use size within RectangleF(th.Location, th.Size). This sets the printspace and allows crossbreaks.
        graphic.DrawRectangle(System.Drawing.Pens.Black, th)
        th = New Rectangle((95 + (110 * 3)), (345 + (topmargin * 20) + (-20)), 110, 20)
        thf = New StringFormat
        thf.Alignment = StringAlignment.Center
        thf.LineAlignment = StringAlignment.Center
        graphic.DrawString("", font11px, System.Drawing.Brushes.Black, New RectangleF(th.Location, th.Size), thf) 'if needed use size within RectangleF(th.Location, th.Size). This sets the printspace and allows crossbreaks.
        graphic.DrawRectangle(System.Drawing.Pens.Black, th)
        th = New Rectangle((95 + (110 * 4)), (345 + (topmargin * 20) + (-20)), 110, 20)
        thf = New StringFormat
        thf.Alignment = StringAlignment.Center
        thf.LineAlignment = StringAlignment.Center
        graphic.DrawString("", font11px, System.Drawing.Brushes.Black, New RectangleF(th.Location, th.Size), thf) 'if needed use size within RectangleF(th.Location, th.Size). This sets the printspace and allows crossbreaks.
        graphic.DrawRectangle(System.Drawing.Pens.Black, th)
        th = New Rectangle((95 + (110 * 5)), (345 + (topmargin * 20) + (-20)), 110, 20)
        thf = New StringFormat
        thf.Alignment = StringAlignment.Center
        thf.LineAlignment = StringAlignment.Center
        graphic.DrawString("", font11px, System.Drawing.Brushes.Black, New RectangleF(th.Location, th.Size), thf) 'if needed use size within RectangleF(th.Location, th.Size). This sets the printspace and allows crossbreaks.
        graphic.DrawRectangle(System.Drawing.Pens.Black, th)

        th = New Rectangle((95), (345 + (topmargin * 20) + (-40) - 15), 220, 35)
        thf = New StringFormat
        thf.Alignment = StringAlignment.Center
        thf.LineAlignment = StringAlignment.Center
        graphic.DrawString("", fontBoxHead, System.Drawing.Brushes.Black, New RectangleF(th.Location, th.Size), thf) 'if needed use size within RectangleF(th.Location, th.Size). This sets the printspace and allows crossbreaks.
        graphic.DrawRectangle(System.Drawing.Pens.Black, th)
        th = New Rectangle((95 + (110 * 2)), (345 + (topmargin * 20) + (-40) - 15), 220, 35)
        thf = New StringFormat
        thf.Alignment = StringAlignment.Center
        thf.LineAlignment = StringAlignment.Center
        graphic.DrawString("", fontBoxHead, System.Drawing.Brushes.Black, New RectangleF(th.Location, th.Size), thf) 'if needed use size within RectangleF(th.Location, th.Size). This sets the printspace and allows crossbreaks.
        graphic.DrawRectangle(System.Drawing.Pens.Black, th)
        th = New Rectangle((95 + (110 * 4)), (345 + (topmargin * 20) + (-40) - 15), 220, 35)
        thf = New StringFormat
        thf.Alignment = StringAlignment.Center
        thf.LineAlignment = StringAlignment.Center
        graphic.DrawString("", fontBoxHead, System.Drawing.Brushes.Black, New RectangleF(th.Location, th.Size), thf) 'if needed use size within RectangleF(th.Location, th.Size). This sets the printspace and allows crossbreaks.
        graphic.DrawRectangle(System.Drawing.Pens.Black, th)

        'Create a last Row - to take the Amounts.
        Dim lastrowbox As New RectangleF((95), ((345 + (topmargin * 20)) + ((linestophere - linestohere + 1) * 20)), 660, 20)
        graphic.FillRectangle(Brushes.LightGray, lastrowbox)

        th = New Rectangle((95), ((345 + (topmargin * 20)) + ((linestophere - linestohere + 1) * 20)), 220, 20)
        thf = New StringFormat
        thf.Alignment = StringAlignment.Center
        thf.LineAlignment = StringAlignment.Center
        graphic.DrawString("", font11px, System.Drawing.Brushes.Black, New RectangleF(th.Location, th.Size), thf) 'if needed use size within RectangleF(th.Location, th.Size). This sets the printspace and allows crossbreaks.
        graphic.DrawRectangle(System.Drawing.Pens.Black, th)
        th = New Rectangle((95 + (110 * 2)), ((345 + (topmargin * 20)) + ((linestophere - linestohere + 1) * 20)), 110, 20)
        thf = New StringFormat
        thf.Alignment = StringAlignment.Center
        thf.LineAlignment = StringAlignment.Center
        graphic.DrawString(_summaryData(linestophere, 1), font11px, System.Drawing.Brushes.Black, New RectangleF(th.Location, th.Size), thf) 'if needed use size within RectangleF(th.Location, th.Size). This sets the printspace and allows crossbreaks.
        graphic.DrawRectangle(System.Drawing.Pens.Black, th)
        th = New Rectangle((95 + (110 * 3)), ((345 + (topmargin * 20)) + ((linestophere - linestohere + 1) * 20)), 110, 20)
        thf = New StringFormat
        thf.Alignment = StringAlignment.Center
        thf.LineAlignment = StringAlignment.Center
        graphic.DrawString(_summaryData(linestophere, 2), font11px, System.Drawing.Brushes.Black, New RectangleF(th.Location, th.Size), thf) 'if needed use size within RectangleF(th.Location, th.Size). This sets the printspace and allows crossbreaks.
        graphic.DrawRectangle(System.Drawing.Pens.Black, th)
        th = New Rectangle((95 + (110 * 4)), ((345 + (topmargin * 20)) + ((linestophere - linestohere + 1) * 20)), 220, 20)
        graphic.DrawRectangle(System.Drawing.Pens.Black, th)

        'Set aktuelle Druckstartline
        linestohere = linestophere + 1


        'Dispose of the Fonts after printing to limit memory draw.
        fontBoxHead.Dispose()
        font11px.Dispose()
        font10px.Dispose()

        'If not all lines are printed yet, prepare for the next page.
        If linestohere <= _totalRows Then
            'Newpage - Count Page Up
            counter += 1
            e.HasMorePages = True
        End If

    End Sub

    Public Sub ShowPrintDialog()
        'Print the Document Managed.
        Try
            linestohere = 1
            counter = 1

            'Add PrintDialog for Singe-Page Single Print
            With PrintDialog1
                .Document = PrintDocument1
                .AllowSomePages = True
                'The usual Dialog...
                Dim result As DialogResult = .ShowDialog

                If (result = DialogResult.OK) Then
                    PrintDocument1.Print()
                End If
            End With

        Catch ex As Exception
        End Try
    End Sub

    Public Sub LoadInvoiceData()
        'GRID
        Dim deDerDatenquelle As String
        Dim dieDatenbank As String
        Dim derDB_BenutzerID As String
        Dim derDB_BenutzersPW As String

        Try
            deDerDatenquelle = My.Forms.ContractForm.ServerName
            dieDatenbank = My.Forms.ContractForm.DatabaseName
            derDB_BenutzerID = My.Forms.ContractForm.UserName
            derDB_BenutzersPW = My.Forms.ContractForm.Password

            Dim dieStSuche As String
            dieStSuche = "SELECT * FROM [zs_auftrzei] WHERE ([ZS_Zeitungsname] = @ZS_Zeitungsname)" _
                        & " AND ([ZS_Ausgabedatum] = @ZS_Ausgabedatum)"

            'Building the Connection
            Dim cb_cn As SqlConnectionStringBuilder = New SqlConnectionStringBuilder
            cb_cn.DataSource = deDerDatenquelle
            cb_cn.InitialCatalog = dieDatenbank
            cb_cn.IntegratedSecurity = False
            cb_cn.UserID = derDB_BenutzerID
            cb_cn.Password = derDB_BenutzersPW
            Dim meinSQL_Verbindung As SqlConnection = New SqlConnection(cb_cn.ConnectionString)
            'Starting SQL-Connection
            meinSQL_Verbindung.Open()
            Dim zeitungeninhaltcmd As SqlCommand = New SqlCommand(dieStSuche, meinSQL_Verbindung)
            zeitungeninhaltcmd.Parameters.AddWithValue("@ZS_Zeitungsname", _headerText)
            zeitungeninhaltcmd.Parameters.AddWithValue("@ZS_Ausgabedatum", "")
            Dim zeitungenreader As SqlDataReader = zeitungeninhaltcmd.ExecuteReader
            While zeitungenreader.Read
                'read values into string before closing the object. After closing connection it's not accessible.
                recordText1 = CStr(zeitungenreader("ZS_Objektnummer"))
                recordText2 = CStr(zeitungenreader("ZS_Ausgabedatum"))
            End While
            'Close the SQL-Reader after reading the values. MUST BE DONE!
            zeitungenreader.Close()

            'GRIDVIEW IST JETZT GRID! ENDLICH! 
            Dim zeitungentmparray(1000, 6) As String
            Dim row As Short = 0
            'GET ALL VALUES TO ARRAY
            For Each dgr As DataGridViewRow In My.Forms.ContractForm.zebugrid.Rows
                'Read ARRAY TO OTHER ARRAY
                row = row + 1
                For x = 0 To 5
                    zeitungentmparray(row, x + 1) = dgr.Cells(x).Value.ToString
                Next
            Next

            'ANZEIGENTOTAL
            _summaryData(0, 1) = "0"
            _summaryData(0, 2) = "0"
            For i As Integer = 1 To row
                _totalRows = _totalRows + 1

                'ZEITUNGSGRID
                For y = 1 To 6
                    _rowData(i, y) = zeitungentmparray(i, y)
                Next

                'Calculating Anzeigentotal for every line - and every column that has data
                For col = 1 To 2
                    _summaryData(i, col) = CStr(CInt(_summaryData(i - 1, col)) + CInt(_rowData(i, 2 + col)))
                Next
            Next

            meinSQL_Verbindung.Close()
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try

    End Sub

End Class
