' Prints name-and-address labels for invoices picked in ContractForm's grid. Labels are laid out
' three across in rows, with positions and optional header text read from the database.
' PrintAndClose drives the sequence: it hides the form, calls LoadInvoiceData to fill _lineItems
' and _lineCount, then calls ShowPrintDialog, which resets the paging fields and starts
' PrintDocument1. Each PrintPage event runs DrawPage, which draws the next block of up to 21
' labels from intStartLine and asks for another page while lines remain. The label text, layout
' values and paging counters are form-level state shared by these methods, so loading must finish
' before printing starts.
Imports System.Data.SqlClient
Public Class PrintableInvoiceForm
    ' Variables used in PrintPage event
    Private intCount% = 1

    ' Printer specific variables
    Private lngPrintPage As Long
    ''' <summary>
    ''' Last _lineItems index drawn on the current page; DrawPage sets it and derives the next
    ''' page's start from it.
    ''' </summary>
    Private intEndLine% ' end line
    Private intMaxLines As Integer
    Private intOpenDoorExport As Integer
    Private strTmpDelDate As String
    Private strTmpCusName As String
    ''' <summary>
    ''' First _lineItems index for the next page; ShowPrintDialog sets it to 1 and DrawPage moves it
    ''' past intEndLine after each page.
    ''' </summary>
    Private intStartLine As Integer

    Public _headerLine1 As String
    Public _headerLine2 As String
    Public _headerLine3 As String
    Public _headerLine4 As String
    ''' <summary>
    ''' Rows are 1-based and row 0 is never filled. Columns 1 to 4 are the printed text lines, 5
    ''' holds fldPOST and 6 the branch text, all filled by LoadInvoiceData.
    ''' </summary>
    Public _lineItems(99999, 13) As String
    Public _footerText As String
    Public _summaryItems(99999, 2) As String
    Public _lineCount As Integer ' Total number of lines
    Private lngPageCounter As Long
    Private varNommer As Long
    Private strDeadLine As String
    Private strDeadLineMerk As String
    ''' <summary>
    ''' Layout values in drawing units, each a database value multiplied by decMMToDby:
    ''' decSetX/decSetY place the first label, decDeadLineBox is the column pitch, decDeadLineTotal
    ''' the row pitch, and decDeadLineX/decDeadLineY shift the text within each label.
    ''' </summary>
    Private decSetY As Decimal
    Private decSetX As Decimal
    Private decDeadLineY As Decimal
    Private decDeadLineX As Decimal
    Private decDeadLineTotal As Decimal
    Private decDeadLineBox As Decimal
    ''' <summary>
    ''' Set by LoadInvoiceData from the layout record; blnDeadLine123 adds the two header text lines
    ''' above each label and blnDeadLine4321 adds a rule line.
    ''' </summary>
    Private blnDeadLine123 As Boolean
    Private blnDeadLine4321 As Boolean
    Private decMMToDby As Decimal = 3957 / 1000
    Private decOffSetX As Decimal
    Private decOffSetY As Decimal

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' A lngPrintCriteria of 1 limits the labels to the grid's selected rows; any other value
    ''' prints every row. Data is loaded before the dialog because printing reads _lineItems
    ''' directly, and DoEvents lets the hide take effect before the database work blocks the UI
    ''' thread.
    ''' </summary>
    Public Sub PrintAndClose(ByVal lngPrintCriteria As Long)

        Me.Visible = False
        Application.DoEvents()
        lngPrintPage = lngPrintCriteria

        Call LoadInvoiceData()

        Call ShowPrintDialog()

        Me.Close()

    End Sub

    ''' <summary>
    ''' Fills the form background with a vertical gray gradient, dark at the top and bottom and
    ''' light in the middle; the ColorBlend replaces the red and blue endpoints given to the brush.
    ''' </summary>
    Private Sub PrintableInvoiceForm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        Dim rect As New Rectangle(0, 0, Me.Width - 1, Me.Height - 1)
        Dim myLinGrBrush As New Drawing2D.LinearGradientBrush(New Point(0, 24), _
                              New Point(0, Me.Height - 1), _
                              Color.Red, _
                              Color.Blue)

        myLinGrBrush.WrapMode = Drawing2D.WrapMode.TileFlipX

        'Set the second color of the gradient to appear at the start and at the
        'end of the rectangle.
        Dim cb As New Drawing2D.ColorBlend()
        cb.Colors = New Color() {Color.DarkGray, Color.Gainsboro, Color.DarkGray}
        cb.Positions = New Single() {0.0, 0.5, 1.0}
        myLinGrBrush.InterpolationColors = cb
        e.Graphics.FillRectangle(myLinGrBrush, rect)

    End Sub

    ''' <summary>
    ''' Each call prints one page of labels starting at intStartLine and leaves intStartLine at the
    ''' first label of the next page. It relies on ShowPrintDialog having reset that field and on
    ''' LoadInvoiceData having filled the layout fields.
    ''' </summary>
    Public Sub DrawPage(ByVal sender As Object, _
                        ByVal ev As System.Drawing.Printing.PrintPageEventArgs) _
                        Handles PrintDocument1.PrintPage

        Dim g As Graphics = ev.Graphics
        Dim pageSetup As System.Drawing.Printing.PageSettings = ev.PageSettings

        Dim Fontx As Font = New Font("Arial", 11, FontStyle.Bold)
        Dim Font9t As Font = New Font("Arial", 8, FontStyle.Bold)
        Dim Font8t As Font = New Font("Tahoma", 8, FontStyle.Regular)
        Dim Font8 As Font = New Font("Arial", 9, FontStyle.Bold)
        Dim Font6 As Font = New Font("Arial", 5, FontStyle.Bold)
        Dim Font6x As Font = New Font("Verdana", 5, FontStyle.Regular)
        Dim Font7 As Font = New Font("Arial", 7, FontStyle.Bold)
        Dim Font75 As Font = New Font("Arial", 6, FontStyle.Bold)

        Dim BlackPen1 As New System.Drawing.Pen(Drawing.Color.Black, 0.5)
        Dim BlackPen2 As New System.Drawing.Pen(Drawing.Color.Black, 5)
        Dim GreyPen1 As New System.Drawing.Pen(Drawing.Color.Silver, 0.5)
        Dim MyBrushDarkGray As New SolidBrush(Color.LightGray)
        Dim MyBrushDarkGray2 As New SolidBrush(Color.FromArgb(232, 232, 232))

        ' These fixed offsets shift the whole grid left and up from the stored start position and
        ' are applied again on every page.
        decOffSetX = -25
        decOffSetY = -22
        Dim intTelaX As Long = Convert.ToInt32(decSetX + decOffSetX)
        Dim intTelaY As Long = Convert.ToInt32(decSetY + decOffSetY)
        Dim lngPapierbreedte As Long = Convert.ToInt32(decDeadLineBox)
        Dim lngPapierhoogte As Long = Convert.ToInt32(decDeadLineTotal)
        Dim lngCharPrintMax As Long = 40

        Dim intTela As Long
        Dim intTelaRegel As Long
        Dim intKolom As Long
        Dim intRegel As Long

        ' A page holds at most 21 labels (the start line plus 20 more, inclusive). With 50 lines,
        ' page 1 prints 1 to 21 and page 2 prints 22 to 42. Page 3 has 50 minus 43 = 7 left, so it
        ' prints 43 to 50.
        If (_lineCount - intStartLine) > 20 Then
            intEndLine = intStartLine + 20
        Else
            intEndLine = _lineCount
        End If

        intKolom = 0
        intRegel = 1
        ' With _lineCount 0 the loop body never runs and intStartLine becomes 1, which exceeds 0,
        ' so the job ends after one empty page.
        For i As Long = intStartLine To intEndLine
            intKolom = intKolom + 1
            ' intKolom cycles 1, 2, 3 and each wrap moves to the next row, so 21 labels fill seven
            ' rows of three.
            If intKolom = 4 Then
                intKolom = 1
                intRegel = intRegel + 1
            End If
            ' The label origin steps by decDeadLineBox per column and decDeadLineTotal per row.
            ' For example, the fifth label on a page is column 2, row 2, one box width right of
            ' and one row height below the grid start.
            intTela = ((intKolom - 1) * lngPapierbreedte) + intTelaX
            intTelaRegel = ((intRegel - 1) * lngPapierhoogte) + intTelaY

            ' The rule sits 11 units above the first text line and spans the 225-unit label width.
            If blnDeadLine4321 Then
                g.DrawLine(BlackPen1, (intTela + CInt(decDeadLineX)), (intTelaRegel + CInt(decDeadLineY) - 11), (intTela + 225 + CInt(decDeadLineX)), (intTelaRegel + CInt(decDeadLineY) - 11))
            End If
            ' The two header strings from the AutoDeadline record are stacked 35 and 25 units
            ' above the first text line, identical on every label.
            If blnDeadLine123 Then
                Dim rect0x As New Rectangle(intTela + CInt(decDeadLineX), intTelaRegel + CInt(decDeadLineY) - 25, 225, 10)

                Dim OrigStringFormatx As New StringFormat
                OrigStringFormatx.Alignment = StringAlignment.Near
                OrigStringFormatx.LineAlignment = StringAlignment.Near
                g.DrawString(strDeadLineMerk, Font6x, System.Drawing.Brushes.Black, rect0x, OrigStringFormatx)
                g.DrawRectangle(Pens.Transparent, rect0x)

                Dim rect0 As New Rectangle(intTela + CInt(decDeadLineX), intTelaRegel + CInt(decDeadLineY) - 35, 225, 10)

                Dim OrigStringFormat As New StringFormat
                OrigStringFormat.Alignment = StringAlignment.Near
                OrigStringFormat.LineAlignment = StringAlignment.Near
                g.DrawString(strDeadLine, Font6x, System.Drawing.Brushes.Black, rect0, OrigStringFormat)
                g.DrawRectangle(Pens.Transparent, rect0)
            End If


            ' The four text lines are 225-by-15 boxes stacked at 0, 15, 30 and 45 units below the
            ' label origin, inset 3 units from its left edge.
            Dim rect As New Rectangle(intTela + CInt(decDeadLineX) + 3, intTelaRegel + CInt(decDeadLineY), 225, 15)

            Dim OrigStringFormat0 As New StringFormat
            OrigStringFormat0.Alignment = StringAlignment.Near
            OrigStringFormat0.LineAlignment = StringAlignment.Near
            Dim TmpFont1 As Font = Font8
            ' Longer text gets a smaller font: over 25 characters uses the 7-point font, over 30
            ' the 6-point one, and over 40 it is also cut to lngCharPrintMax characters. A
            ' 45-character name prints in 6 point as its first 40 characters, and the cut text is
            ' written back into _lineItems.
            If _lineItems(i, 1).Length > 25 Then
                TmpFont1 = Font7
            End If
            If _lineItems(i, 1).Length > 30 Then
                TmpFont1 = Font75
            End If
            If _lineItems(i, 1).Length > 40 Then
                _lineItems(i, 1) = _lineItems(i, 1).Substring(0, lngCharPrintMax)
            End If
            g.DrawString(_lineItems(i, 1), TmpFont1, System.Drawing.Brushes.Black, rect, OrigStringFormat0)
            g.DrawRectangle(Pens.Transparent, rect)



            ' Lines two to four repeat the first line's font and truncation rules on columns 2, 3
            ' and 4.
            Dim rect4 As New Rectangle(intTela + CInt(decDeadLineX) + 3, intTelaRegel + CInt(decDeadLineY) + 15, 225, 15)

            Dim OrigStringFormat4 As New StringFormat
            OrigStringFormat4.Alignment = StringAlignment.Near
            OrigStringFormat4.LineAlignment = StringAlignment.Near

            Dim TmpFont2 As Font = Font8
            If _lineItems(i, 2).Length > 25 Then
                TmpFont2 = Font7
            End If
            If _lineItems(i, 2).Length > 30 Then
                TmpFont2 = Font75
            End If
            If _lineItems(i, 2).Length > 40 Then
                _lineItems(i, 2) = _lineItems(i, 2).Substring(0, lngCharPrintMax)
            End If
            g.DrawString(_lineItems(i, 2), TmpFont2, System.Drawing.Brushes.Black, rect4, OrigStringFormat4)
            g.DrawRectangle(Pens.Transparent, rect4)

            Dim rect5 As New Rectangle(intTela + CInt(decDeadLineX) + 3, intTelaRegel + CInt(decDeadLineY) + 30, 225, 15)

            Dim OrigStringFormat5 As New StringFormat
            OrigStringFormat5.Alignment = StringAlignment.Near
            OrigStringFormat5.LineAlignment = StringAlignment.Near
            Dim TmpFont3 As Font = Font8
            If _lineItems(i, 3).Length > 25 Then
                TmpFont3 = Font7
            End If
            If _lineItems(i, 3).Length > 30 Then
                TmpFont3 = Font75
            End If
            If _lineItems(i, 3).Length > 40 Then
                _lineItems(i, 3) = _lineItems(i, 3).Substring(0, lngCharPrintMax)
            End If
            g.DrawString(_lineItems(i, 3), TmpFont3, System.Drawing.Brushes.Black, rect5, OrigStringFormat5)
            g.DrawRectangle(Pens.Transparent, rect5)

            Dim rect6 As New Rectangle(intTela + CInt(decDeadLineX) + 3, intTelaRegel + CInt(decDeadLineY) + 45, 225, 15)

            Dim OrigStringFormat6 As New StringFormat
            OrigStringFormat6.Alignment = StringAlignment.Near
            OrigStringFormat6.LineAlignment = StringAlignment.Near

            Dim TmpFont4 As Font = Font8
            If _lineItems(i, 4).Length > 25 Then
                TmpFont4 = Font7
            End If
            If _lineItems(i, 4).Length > 30 Then
                TmpFont4 = Font75
            End If
            If _lineItems(i, 4).Length > 40 Then
                _lineItems(i, 4) = _lineItems(i, 4).Substring(0, lngCharPrintMax)
            End If
            g.DrawString(_lineItems(i, 4), TmpFont4, System.Drawing.Brushes.Black, rect6, OrigStringFormat6)
            g.DrawRectangle(Pens.Transparent, rect6)


        Next i

        ' Define the range of text to print and increment to next page
        intStartLine = intEndLine + 1
        Fontx.Dispose()
        Font9t.Dispose()
        Font8t.Dispose()

        ' Setting HasMorePages makes PrintDocument1 raise PrintPage again; leaving it False ends
        ' the job after this page.
        If intStartLine <= _lineCount Then
            lngPageCounter = lngPageCounter + 1
            ev.HasMorePages = True
        End If

    End Sub

    ''' <summary>
    ''' intStartLine and lngPageCounter are reset before every print because DrawPage advances them
    ''' across pages. Without the reset, a second print would start after the last label and produce
    ''' only an empty page.
    ''' </summary>
    Public Sub ShowPrintDialog()

        Try
            intStartLine = 1
            lngPageCounter = 1

            With PrintDialog1
                .Document = PrintDocument1

                .AllowSomePages = True

                ' Printing starts only on OK, and cancelling returns without printing. Any
                ' exception from the dialog or the print job is caught and dropped without a
                ' message.
                If .ShowDialog() = DialogResult.OK Then
                    PrintDocument1.Print()
                End If

            End With

        Catch Ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Fills the layout fields and _lineItems from SQL Server using the connection details held on
    ''' ContractForm. It reads the AutoDeadline header text, then runs one query per grid row keyed
    ''' by the row's first cell, then reads the layout record. Finally it reshapes each label so the
    ''' postcode lands within the four printed lines.
    ''' </summary>
    Public Sub LoadInvoiceData()

        Dim CMD As SqlCommand
        Dim SCSB As System.Data.SqlClient.SqlConnectionStringBuilder
        Dim Connection As SqlConnection
        Dim DBReader As SqlDataReader

        Try
            Dim strServerName As String = My.Forms.ContractForm.ServerName
            Dim strDatabaseName As String = My.Forms.ContractForm.DatabaseName
            Dim strUserName As String = My.Forms.ContractForm.UserName
            Dim strPassword As String = My.Forms.ContractForm.Password

            SCSB = New System.Data.SqlClient.SqlConnectionStringBuilder
            SCSB.DataSource = strServerName
            SCSB.InitialCatalog = strDatabaseName
            SCSB.IntegratedSecurity = False
            SCSB.UserID = strUserName
            SCSB.Password = strPassword

            Connection = New SqlConnection(SCSB.ConnectionString)
            Connection.Open()

            CMD = New SqlCommand("SELECT * FROM tblAutoPrint WHERE fldRecordName = 'AutoDeadline'", Connection)

            DBReader = CMD.ExecuteReader()

            ' If more than one record matches, the values from the last one read are kept.
            While DBReader.Read()
                strDeadLine = CType(DBReader("fldDeadlineName"), String)  'Veralgemeen die naam van die doodslyn
                strDeadLineMerk = CType(DBReader("fldDeadlineMerk") + ", " + DBReader("sŮɻ") + "!" + DBReader("lŰɵ"), String)  'SpesifiekeMerk van Deadline
            End While
            DBReader.Close()

            ' _lineCount is reset here and incremented before each store, so the filled rows are 1
            ' to _lineCount.
            _lineCount = 0


            ' Both branches run the same per-invoice query; they differ only in whether the grid's
            ' selected rows or all its rows are walked.
            If lngPrintPage = 1 Then
                For Each row As DataGridViewRow In My.Forms.ContractForm.etikettengrid.SelectedRows
                    CMD = New SqlCommand _
                    ("SELECT * FROM tblInvoiceSearchDeadline WHERE fldInvoiceNo = @InvoiceNo",
                       Connection)
                    ' The invoice number comes from the row's first cell and is passed as a
                    ' parameter. One invoice yields several labels if several records match.
                    CMD.Parameters.AddWithValue("@InvoiceNo", row.Cells(0).Value.ToString)

                    DBReader = CMD.ExecuteReader()

                    While DBReader.Read()
                        _lineCount = _lineCount + 1
                        _lineItems(_lineCount, 1) = (DBReader("fldNAME")).ToString
                        _lineItems(_lineCount, 2) = (DBReader("fldINV_FOR")).ToString
                        _lineItems(_lineCount, 3) = (DBReader("fldADDR1")).ToString
                        _lineItems(_lineCount, 4) = (DBReader("fldCITY")).ToString
                        _lineItems(_lineCount, 5) = (DBReader("fldPOST")).ToString
                        ' A non-empty branch is stored with a fixed prefix; otherwise column 6 is
                        ' set empty.
                        If DBReader("fldBranch").ToString <> "" Then
                            _lineItems(_lineCount, 6) = "Filiaal: " & (DBReader("fldBranch")).ToString
                        Else
                            _lineItems(_lineCount, 6) = ""
                        End If
                    End While
                    DBReader.Close()
                Next
            Else
                For Each row As DataGridViewRow In My.Forms.ContractForm.etikettengrid.Rows
                    CMD = New SqlCommand _
                    ("SELECT * FROM tblInvoiceSearchDeadline WHERE fldInvoiceNo = @InvoiceNo",
                    Connection)
                    CMD.Parameters.AddWithValue("@InvoiceNo", row.Cells(0).Value.ToString)
                    DBReader = CMD.ExecuteReader()

                    While DBReader.Read()
                        _lineCount = _lineCount + 1
                        _lineItems(_lineCount, 1) = (DBReader("fldNAME")).ToString
                        _lineItems(_lineCount, 2) = (DBReader("fldINV_FOR")).ToString
                        _lineItems(_lineCount, 3) = (DBReader("fldADDR1")).ToString
                        _lineItems(_lineCount, 4) = (DBReader("fldCITY")).ToString
                        _lineItems(_lineCount, 5) = (DBReader("fldPOST")).ToString
                        If DBReader("fldBranch").ToString <> "" Then
                            _lineItems(_lineCount, 6) = "Filiaal: " & (DBReader("fldBranch")).ToString
                        Else
                            _lineItems(_lineCount, 6) = ""
                        End If
                    End While
                    DBReader.Close()
                Next
            End If


            CMD = New SqlCommand("SELECT * FROM tblAutoPrint " _
                                & "WHERE fldRecordName = 'AutoDeadline '", Connection)
            DBReader = CMD.ExecuteReader()

            ' Each stored layout number is multiplied by decMMToDby to get drawing units; again,
            ' the last matching record wins.
            While DBReader.Read()
                decSetY = CDec(DBReader("fldAutoX") * decMMToDby)
                decSetX = CDec(DBReader("fldAutoY") * decMMToDby)
                decDeadLineY = CDec(DBReader("fldAutoW") * decMMToDby)
                decDeadLineX = CDec(DBReader("fldAutoH") * decMMToDby)
                decDeadLineTotal = CDec(DBReader("fldPrintX") * decMMToDby)
                decDeadLineBox = CDec(DBReader("fldPrintY") * decMMToDby)
                ' Each flag is on only when its field equals the fixed string exactly.
                If DBReader("fldPrintXBraket") = "Ļotteries" Then
                    blnDeadLine123 = True
                Else
                    blnDeadLine123 = False
                End If
                If DBReader("fldPrintYBraket") = "Ļotteries" Then
                    blnDeadLine4321 = True
                Else
                    blnDeadLine4321 = False
                End If

            End While
            DBReader.Close()

            Connection.Close()

            ' Reshaping runs only on labels whose postcode is neither empty nor a single space,
            ' and moves that postcode up into the four printed lines.
            For i As Long = 1 To _lineCount
                If _lineItems(i, 5) <> "" And _
                            _lineItems(i, 5).ToUpper <> " " Then
                    ' A first line of "L ", "BUS", empty or one space is dropped and every line
                    ' moves up one. For example, BUS / Acme / 1 Main St / Town / postcode 1234
                    ' becomes Acme / 1 Main St / Town / 1234.
                    If _lineItems(i, 1).ToUpper = "L " Or _
                        _lineItems(i, 1).ToUpper = "BUS" Or _
                        _lineItems(i, 1).ToUpper = "" Or _
                        _lineItems(i, 1) = " " Then
                        _lineItems(i, 1) = _lineItems(i, 2)
                        _lineItems(i, 2) = _lineItems(i, 3)
                        _lineItems(i, 3) = _lineItems(i, 4)
                        _lineItems(i, 4) = _lineItems(i, 5)
                    ElseIf _lineItems(i, 2) = "" Then
                        _lineItems(i, 2) = _lineItems(i, 3)
                        _lineItems(i, 3) = _lineItems(i, 4)
                        _lineItems(i, 4) = _lineItems(i, 5)
                    ElseIf _lineItems(i, 3) = "" Then
                        _lineItems(i, 3) = _lineItems(i, 4)
                        _lineItems(i, 4) = _lineItems(i, 5)
                    ElseIf _lineItems(i, 4) = "" Then
                        _lineItems(i, 4) = _lineItems(i, 5)
                    Else
                        ' With all four lines filled, the first two are joined with a comma so the
                        ' postcode still fits as the fourth line.
                        _lineItems(i, 1) = _lineItems(i, 1) & ", " & _lineItems(i, 2)
                        _lineItems(i, 2) = _lineItems(i, 3)
                        _lineItems(i, 3) = _lineItems(i, 4)
                        _lineItems(i, 4) = _lineItems(i, 5)
                    End If
                End If
            Next

        Catch Ex As Exception
            ' Any failure, including a missing column, lands here. Lines read before the failure
            ' stay in _lineItems and _lineCount, and PrintAndClose still goes on to the print
            ' dialog.
            Call FormDataLoader.ReportError(Ex)
        End Try

    End Sub

End Class
