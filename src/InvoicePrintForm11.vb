' Prints a landscape, paged table of records for the batch selected on ContractForm. PrintAndClose
' hides the form. LoadRows then queries SQL Server with ContractForm's connection settings and
' fills the Rows grid, the title and date texts, the page count and the formatted total.
' PrintReport shows the print dialog and starts PrintDocument1, whose PrintPage event runs
' DrawPage once per sheet. DrawPage draws a page header, a column-heading row and up to 26 data
' rows, starting at the shared cursor tmp, and adds a total row once every row is printed.
' LoadRows must run before PrintReport, because DrawPage only reads the fields LoadRows sets.
Imports System.Drawing.Text
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Drawing.Bitmap
Imports System.Drawing.Drawing2D
Imports System.Data.SqlClient

Public Class InvoicePrintForm11
    Dim n As Integer
    Dim x As Integer
    ''' <summary>
    ''' Index of the next row in Rows to print. PrintReport resets it to 1 and DrawPage advances it,
    ''' so it carries over from one printed page to the next.
    ''' </summary>
    Dim tmp As Integer
    ''' <summary>
    ''' Index of the last row DrawPage prints on the current page.
    ''' </summary>
    Dim tmpmax As Integer
    ''' <summary>
    ''' Vertical slot counter for the current page. DrawPage resets it to -9 on every page, and each
    ''' row moves it down one 24-unit slot.
    ''' </summary>
    Dim tmploop As Integer = 1
    ''' <summary>
    ''' LoadRows fills this from index 1 up to RowCount, writing only columns 1 to 9. Column 1 holds
    ''' the running row number, and DrawPage prints columns 1 to 9 in its first nine cells.
    ''' </summary>
    Public Rows(99999, 13) As String
    Public SpareTextOne As String
    Public RowCount As Integer
    ''' <summary>
    ''' Formatted sum of the rounded row amounts, printed in the total row.
    ''' </summary>
    Dim jmlt As String
    ''' <summary>
    ''' Number of the page being drawn. PrintReport sets it to 1, and DrawPage raises it when
    ''' another page follows.
    ''' </summary>
    Dim Nopage As Long
    ''' <summary>
    ''' Page count from LoadRows, shown after the page number in each header.
    ''' </summary>
    Dim jmlpage As Long
    Dim jmlprint As Long
    Public DefaultText As String = StringDecoder.Decode("")
    Public SpareTextTwo As String
    Public SpareTextThree As String
    Public SpareTextFour As String
    Public SpareTextFive As String
    Public SpareTextSix As String
    Public SpareTextSeven As String
    Public SpareTextEight As String
    Public SpareTextNine As String

    ''' <summary>
    ''' Title and the two date texts that LoadRows sets from ContractForm and DrawPage prints at the
    ''' top of every page.
    ''' </summary>
    Dim h As String
    Dim d1 As String
    Dim d2 As String

    ''' <summary>
    ''' Hides the form and lets pending window messages run before the blocking load and print
    ''' dialog, then closes the form once PrintReport returns.
    ''' </summary>
    Public Sub PrintAndClose()
        Me.Visible = False
        Application.DoEvents()
        ' Must come before PrintReport, since DrawPage only reads the state this fills.
        LoadRows()
        PrintReport()
        Close()
    End Sub

    Private Sub InvoicePrintForm11_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim rGLBack As New Rectangle(0, 0, Me.Width - 1, Me.Height - 1)
        ' The blend's three stops replace the brush's red and blue end colours. The result is dark
        ' gray at both ends and light gray in the middle, running vertically from y 24 to the
        ' bottom edge.
        Dim lbBack As New Drawing2D.LinearGradientBrush(New Point(0, 24), New Point(0, Me.Height - 1), Color.Red, Color.Blue)
        lbBack.WrapMode = WrapMode.TileFlipX
        Dim cbBack As New Drawing2D.ColorBlend
        cbBack.Colors = New Color() {Color.DarkGray, Color.Gainsboro, Color.DarkGray}
        cbBack.Positions = New Single() {0.0F, 0.5F, 1.0F}
        lbBack.InterpolationColors = cbBack
        e.Graphics.FillRectangle(lbBack, rGLBack)
    End Sub

    ''' <summary>
    ''' Called once per printed page. The values in tmp and Nopage link successive calls, so each
    ''' page resumes at the row where the previous one stopped.
    ''' </summary>
    Public Sub DrawPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Dim G = e.Graphics
        Dim PD = e.PageSettings

        ' The face name comes from decoded text. The point sizes are the ones passed here, not the
        ' ones in the variable names.
        Dim drawFontArial16B As New Font(StringDecoder.Decode(""), 12, FontStyle.Bold)
        Dim drawFontArial8B As New Font(StringDecoder.Decode(""), 8, FontStyle.Bold)
        Dim drawFontArial8 As New Font(StringDecoder.Decode(""), 8, FontStyle.Regular)
        Dim drawFontArial10 As New Font(StringDecoder.Decode(""), 9, FontStyle.Regular)
        Dim drawFontArial4 As New Font(StringDecoder.Decode(""), 6, FontStyle.Regular)
        Dim drawFontArial8BU As New Font(StringDecoder.Decode(""), 8, FontStyle.Bold Or FontStyle.Underline)

        Dim myColor As New SolidBrush(System.Drawing.Color.LightGray)

        ' Title band across the printable width, with the text centred both ways.
        Dim rect As Rectangle = New Rectangle(13, 30, 1100, 30)
        Dim rectF1 As RectangleF

        Dim format1 As StringFormat = New StringFormat()
        format1.Alignment = StringAlignment.Center
        format1.LineAlignment = StringAlignment.Center
        G.DrawString(h, drawFontArial16B, Brushes.Black, rect, format1)
        G.DrawRectangle(Pens.Transparent, rect)

        ' The two date texts sit side by side at y 80, starting at x 650 and x 780.
        rect = New Rectangle(650, 80, 150, 15)
        Dim format2 As StringFormat = New StringFormat()
        format2.Alignment = StringAlignment.Near
        format2.LineAlignment = StringAlignment.Center
        G.DrawString(d1, drawFontArial8B, Brushes.Black, rect, format2)
        G.DrawRectangle(Pens.Transparent, rect)


        rect = New Rectangle(780, 80, 150, 15)
        Dim format3 As StringFormat = New StringFormat()
        format3.Alignment = StringAlignment.Near
        format3.LineAlignment = StringAlignment.Center
        G.DrawString(d2, drawFontArial8B, Brushes.Black, rect, format3)
        G.DrawRectangle(Pens.Transparent, rect)

        ' Page counter, right-aligned in a band ending at x 1098: decoded prefix, current page, a
        ' separator, then the page count.
        rect = New Rectangle(20, 80, 1078, 15)
        Dim format4 As StringFormat = New StringFormat()
        format4.Alignment = StringAlignment.Far
        format4.LineAlignment = StringAlignment.Center
        G.DrawString(StringDecoder.Decode("") & Nopage & StringDecoder.Decode(".") & jmlpage, drawFontArial8B, Brushes.Black, rect, format4)
        G.DrawRectangle(Pens.Transparent, rect)

        ' Chooses the last row for this page. Page 1 starts at tmp = 1, so capping at 26 prints
        ' rows 1 to 26, and later pages print tmp to tmp + 25, again 26 rows. With 60 rows, page 1
        ' ends at 26, page 2 at 52 and page 3 at 60, matching jmlpage = Ceiling(60 / 26) = 3.
        If Nopage = 1 Then
            If RowCount > 25 Then
                tmpmax = 26
            Else
                tmpmax = RowCount
            End If
            ' Slot -9 puts the heading row at y 325 - 216 = 109 and the first data row at 355 -
            ' 216 = 139.
            tmploop = -9

        Else
            If RowCount - tmp > 25 Then
                tmpmax = tmp + 25
            Else
                tmpmax = RowCount
            End If
            tmploop = -9
        End If

        ' Heading row: a light gray band from x 20 to 1128, then ten outlined cells of widths 40,
        ' 120, 80, 350, five of 80 and 118, lining up with the data cells below.
        rectF1 = New RectangleF(20, 325 + tmploop * 24, 1108, 24)
        G.FillRectangle(Brushes.LightGray, rectF1)

        rect = New Rectangle(20, 325 + tmploop * 24, 1108, 24)
        G.DrawRectangle(Pens.Black, rect)
        rect = New Rectangle(20, 325 + tmploop * 24, 40, 24)
        format1 = New StringFormat()
        format1.Alignment = StringAlignment.Center
        format1.LineAlignment = StringAlignment.Center
        G.DrawString(StringDecoder.Decode("MŰȯ"), drawFontArial8B, Brushes.Black, rect, format1)
        G.DrawRectangle(Pens.Black, rect)

        rect = New Rectangle(60, 325 + tmploop * 24, 120, 24)
        format1 = New StringFormat()
        format1.Alignment = StringAlignment.Center
        format1.LineAlignment = StringAlignment.Center
        G.DrawString(StringDecoder.Decode("Tłȩ͍Ѱԯ"), drawFontArial8B, Brushes.Black, rect, format1)
        G.DrawRectangle(Pens.Black, rect)

        rect = New Rectangle(180, 325 + tmploop * 24, 80, 24)
        format1 = New StringFormat()
        format1.Alignment = StringAlignment.Center
        format1.LineAlignment = StringAlignment.Center
        G.DrawString(StringDecoder.Decode("Mšȩ͍Ѱԯ"), drawFontArial8B, Brushes.Black, rect, format1)
        G.DrawRectangle(Pens.Black, rect)

        rect = New Rectangle(260, 325 + tmploop * 24, 350, 24)
        format1 = New StringFormat()
        format1.Alignment = StringAlignment.Center
        format1.LineAlignment = StringAlignment.Center
        G.DrawString(StringDecoder.Decode(""), drawFontArial8B, Brushes.Black, rect, format1)
        G.DrawRectangle(Pens.Black, rect)

        rect = New Rectangle(610, 325 + tmploop * 24, 80, 24)
        format1 = New StringFormat()
        format1.Alignment = StringAlignment.Center
        format1.LineAlignment = StringAlignment.Center
        G.DrawString(StringDecoder.Decode(""), drawFontArial8B, Brushes.Black, rect, format1)
        G.DrawRectangle(Pens.Black, rect)

        rect = New Rectangle(690, 325 + tmploop * 24, 80, 24)
        format1 = New StringFormat()
        format1.Alignment = StringAlignment.Center
        format1.LineAlignment = StringAlignment.Center
        G.DrawString(StringDecoder.Decode(""), drawFontArial8B, Brushes.Black, rect, format1)
        G.DrawRectangle(Pens.Black, rect)

        rect = New Rectangle(770, 325 + tmploop * 24, 80, 24)
        format1 = New StringFormat()
        format1.Alignment = StringAlignment.Center
        format1.LineAlignment = StringAlignment.Center
        G.DrawString(StringDecoder.Decode(""), drawFontArial8B, Brushes.Black, rect, format1)
        G.DrawRectangle(Pens.Black, rect)

        rect = New Rectangle(850, 325 + tmploop * 24, 80, 24)
        format1 = New StringFormat()
        format1.Alignment = StringAlignment.Center
        format1.LineAlignment = StringAlignment.Center
        G.DrawString(StringDecoder.Decode(""), drawFontArial8B, Brushes.Black, rect, format1)
        G.DrawRectangle(Pens.Black, rect)

        rect = New Rectangle(930, 325 + tmploop * 24, 80, 24)
        format1 = New StringFormat()
        format1.Alignment = StringAlignment.Center
        format1.LineAlignment = StringAlignment.Center
        G.DrawString(StringDecoder.Decode(""), drawFontArial8B, Brushes.Black, rect, format1)
        G.DrawRectangle(Pens.Black, rect)

        rect = New Rectangle(1010, 325 + tmploop * 24, 118, 24)
        format1 = New StringFormat()
        format1.Alignment = StringAlignment.Center
        format1.LineAlignment = StringAlignment.Center
        G.DrawString(StringDecoder.Decode(""), drawFontArial8B, Brushes.Black, rect, format1)
        G.DrawRectangle(Pens.Black, rect)

        ' Draws rows tmp to tmpmax in 24-unit slots that equal the cell height, so rows abut. With
        ' no rows loaded, tmpmax is 0 and the loop does not run.
        While tmp <= tmpmax
            rect = New Rectangle(20, 355 + tmploop * 24, 40, 24)
            format1 = New StringFormat()
            format1.Alignment = StringAlignment.Center
            format1.LineAlignment = StringAlignment.Center
            G.DrawString(Rows(tmp, 1), drawFontArial8, Brushes.Black, rect, format1)
            G.DrawRectangle(Pens.Black, rect)

            rect = New Rectangle(60, 355 + tmploop * 24, 120, 24)
            format1 = New StringFormat()
            format1.Alignment = StringAlignment.Center
            format1.LineAlignment = StringAlignment.Center
            G.DrawString(Rows(tmp, 2), drawFontArial8, Brushes.Black, rect, format1)
            G.DrawRectangle(Pens.Black, rect)

            rect = New Rectangle(180, 355 + tmploop * 24, 80, 24)
            format1 = New StringFormat()
            format1.Alignment = StringAlignment.Center
            format1.LineAlignment = StringAlignment.Center
            G.DrawString(Rows(tmp, 3), drawFontArial8, Brushes.Black, rect, format1)
            G.DrawRectangle(Pens.Black, rect)

            rect = New Rectangle(260, 355 + tmploop * 24, 350, 24)
            format1 = New StringFormat()
            format1.Alignment = StringAlignment.Near
            format1.LineAlignment = StringAlignment.Center
            ' Column 4 is left-aligned, with decoded prefix text before the row's value.
            G.DrawString(StringDecoder.Decode("""ġ") & Rows(tmp, 4), drawFontArial8, Brushes.Black, rect, format1)
            G.DrawRectangle(Pens.Black, rect)

            ' The amount cell's border is drawn at x 610, then the text is right-aligned in a box
            ' shifted 5 units left, so the number ends 5 units inside the border.
            rect = New Rectangle(610, 355 + tmploop * 24, 80, 24)
            G.DrawRectangle(Pens.Black, rect)

            rect = New Rectangle(605, 355 + tmploop * 24, 80, 24)
            format1 = New StringFormat()
            format1.Alignment = StringAlignment.Far
            format1.LineAlignment = StringAlignment.Center
            G.DrawString(Rows(tmp, 5), drawFontArial8, Brushes.Black, rect, format1)
            G.DrawRectangle(Pens.Transparent, rect)

            rect = New Rectangle(690, 355 + tmploop * 24, 80, 24)
            format1 = New StringFormat()
            format1.Alignment = StringAlignment.Center
            format1.LineAlignment = StringAlignment.Center
            G.DrawString(Rows(tmp, 6), drawFontArial8, Brushes.Black, rect, format1)
            G.DrawRectangle(Pens.Black, rect)

            rect = New Rectangle(770, 355 + tmploop * 24, 80, 24)
            format1 = New StringFormat()
            format1.Alignment = StringAlignment.Center
            format1.LineAlignment = StringAlignment.Center
            G.DrawString(Rows(tmp, 7), drawFontArial8, Brushes.Black, rect, format1)
            G.DrawRectangle(Pens.Black, rect)

            rect = New Rectangle(850, 355 + tmploop * 24, 80, 24)
            G.DrawRectangle(Pens.Black, rect)

            ' Same 5-unit inset for column 8, whose border starts at x 850.
            rect = New Rectangle(845, 355 + tmploop * 24, 80, 24)
            format1 = New StringFormat()
            format1.Alignment = StringAlignment.Far
            format1.LineAlignment = StringAlignment.Center
            G.DrawString(Rows(tmp, 8), drawFontArial8, Brushes.Black, rect, format1)
            G.DrawRectangle(Pens.Transparent, rect)

            rect = New Rectangle(930, 355 + tmploop * 24, 80, 24)
            format1 = New StringFormat()
            format1.Alignment = StringAlignment.Center
            format1.LineAlignment = StringAlignment.Center
            G.DrawString(Rows(tmp, 9), drawFontArial8, Brushes.Black, rect, format1)
            G.DrawRectangle(Pens.Black, rect)

            ' The last column gets only an empty bordered cell.
            rect = New Rectangle(1010, 355 + tmploop * 24, 118, 24)
            G.DrawRectangle(Pens.Black, rect)

            ' Advancing tmp here sets where the next page resumes.
            tmploop += 1
            tmp += 1
        End While


        ' Runs only after the final row, when tmp has passed RowCount, and uses the slot just
        ' below that row. It draws a right-aligned label in the description column and a box from
        ' x 530 to 690. It then prints jmlt right-aligned at x 605 to 685, the same place as the
        ' amounts, so the total lines up under them.
        If tmp > RowCount Then
            rect = New Rectangle(260, 355 + tmploop * 24, 350, 24)
            format1 = New StringFormat()
            format1.Alignment = StringAlignment.Far
            format1.LineAlignment = StringAlignment.Center
            G.DrawString(StringDecoder.Decode(""), drawFontArial8B, Brushes.Black, rect, format1)
            G.DrawRectangle(Pens.Transparent, rect)

            rect = New Rectangle(530, 355 + tmploop * 24, 160, 24)

            G.DrawRectangle(Pens.Black, rect)

            rect = New Rectangle(605, 355 + tmploop * 24, 80, 24)
            format1 = New StringFormat()
            format1.Alignment = StringAlignment.Far
            format1.LineAlignment = StringAlignment.Center
            G.DrawString(jmlt, drawFontArial8, Brushes.Black, rect, format1)
            G.DrawRectangle(Pens.Transparent, rect)

        End If

        drawFontArial16B.Dispose()
        drawFontArial8B.Dispose()
        drawFontArial8.Dispose()

        ' Rows left over means another PrintPage call follows. Nopage is raised first so the next
        ' header shows the right number, and leaving HasMorePages false ends the job.
        If tmp <= RowCount Then
            Nopage += 1
            e.HasMorePages = True
        End If

    End Sub

    ''' <summary>
    ''' Resetting tmp and Nopage makes each print job start at row 1 on page 1, even if this form
    ''' printed before.
    ''' </summary>
    Public Sub PrintReport()
        Try
            tmp = 1
            Nopage = 1
            ' The table spans x 20 to 1128, wider than a portrait page.
            Me.PrintDocument1.DefaultPageSettings.Landscape = True

            With PrintDialog1
                .Document = PrintDocument1
                .AllowSomePages = True

                ' Prints only when the dialog is confirmed; otherwise the method returns without
                ' printing.
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    PrintDocument1.Print()
                End If

            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Gathers the title and date texts from ContractForm and the records from the database. It
    ''' fills Rows, RowCount, jmlpage and jmlt for DrawPage.
    ''' </summary>
    Public Sub LoadRows()
        Dim cmd As SqlCommand
        Dim builder As SqlConnectionStringBuilder
        Dim dbName As String
        Dim dbPassword As String
        Dim reader As SqlDataReader
        Dim number As String
        Dim server As String
        Dim conn As SqlConnection
        Dim amount As Decimal
        Dim total As Decimal
        Dim user As String

        ' Each date text is a decoded label plus the first 10 characters of the picker value's
        ' ToString, and is set only when its checkbox is ticked.
        If My.Forms.ContractForm.FromCheckBox.Checked Then
            d1 = StringDecoder.Decode("rŬɯ̡") & My.Forms.ContractForm.bdrlvonpicker.Value.ToString().Substring(0, 10)
        Else
            d1 = StringDecoder.Decode("")
        End If

        If My.Forms.ContractForm.ToCheckBox.Checked Then
            d2 = StringDecoder.Decode("fŪɱ̡") & My.Forms.ContractForm.bdrlbispicker.Value.ToString().Substring(0, 10)
        Else
            d2 = StringDecoder.Decode("")
        End If

        ' The title is the selected list entry, unless it matches the decoded comparison text, in
        ' which case decoded text is used instead.
        If My.Forms.ContractForm.ListSelectionCombo.SelectedItem = StringDecoder.Decode("") Then
            h = StringDecoder.Decode("")
        Else
            h = CStr(My.Forms.ContractForm.ListSelectionCombo.SelectedItem)
        End If

        Try
            total = 0
            server = My.Forms.ContractForm.ServerName
            dbName = My.Forms.ContractForm.DatabaseName
            user = My.Forms.ContractForm.UserName
            dbPassword = My.Forms.ContractForm.Password
            ' Uses SQL Server authentication with the user name and password held on ContractForm,
            ' with integrated security off.
            builder = New SqlConnectionStringBuilder()
            builder.DataSource = server
            builder.InitialCatalog = dbName
            builder.IntegratedSecurity = False
            builder.UserID = user
            builder.Password = dbPassword
            conn = New SqlConnection(builder.ConnectionString)
            conn.Open()
            ' RowCount is reset before reading, so a repeated load overwrites Rows from index 1.
            RowCount = 0
            ' The query text is the batch id placed between two decoded fragments.
            cmd = New SqlCommand(StringDecoder.Decode("") & My.Forms.ContractForm.BatchId.ToString() & StringDecoder.Decode(""), conn)
            reader = cmd.ExecuteReader()
            While reader.Read()
                RowCount += 1
                Rows(RowCount, 1) = CStr(RowCount)
                number = reader(StringDecoder.Decode("")).ToString()
                ' Prepends decoded fill text while the number is shorter than 5 characters.
                While number.Length < 5
                    number = StringDecoder.Decode("1") & number
                End While
                ' Joins characters 7 to 10 and 4 to 5 of one field's text with the padded number.
                ' For text 0123456789 that gives 6789 then 34, then the number. The field's text
                ' needs at least 10 characters, or Substring throws and the Catch reports it.
                Rows(RowCount, 2) = reader(StringDecoder.Decode("")).ToString().Substring(6, 4) & reader(StringDecoder.Decode("")).ToString().Substring(3, 2) & number
                Rows(RowCount, 3) = CStr(reader(StringDecoder.Decode("")))
                Rows(RowCount, 4) = CStr(reader(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode(".ġ") + reader(StringDecoder.Decode("")))
                ' Each amount is rounded to 2 decimals before it is formatted and added to total,
                ' so the total is the sum of the printed amounts. Math.Round rounds halves to
                ' even, so 2.345 becomes 2.34.
                amount = Math.Round(FormDataLoader.CalculateBalance(CLng(reader(StringDecoder.Decode("kť")))), 2)
                Rows(RowCount, 5) = FormDataLoader.FormatFixedLengthCode(amount.ToString(), 8, 2)
                total += amount
                ' Date columns keep the first 10 characters of the value's text.
                Rows(RowCount, 6) = reader(StringDecoder.Decode("")).ToString().Substring(0, 10)
                Rows(RowCount, 7) = CStr(reader(StringDecoder.Decode(""))).Substring(0, 10)
                ' A zero value prints decoded text instead of a formatted number.
                If reader(StringDecoder.Decode("")) = 0 Then
                    Rows(RowCount, 8) = StringDecoder.Decode("")
                Else
                    Rows(RowCount, 8) = FormDataLoader.FormatFixedLengthCode(reader(StringDecoder.Decode("")).ToString(), 6, 2)
                End If
                ' Checks for DBNull first, because CStr throws on a database null.
                If Not IsDBNull(reader(StringDecoder.Decode(""))) Then
                    Rows(RowCount, 9) = CStr(reader(StringDecoder.Decode(""))).Substring(0, 10)
                Else
                    Rows(RowCount, 9) = StringDecoder.Decode("")
                End If
            End While
            ' Page count at the 26 rows per page that DrawPage prints: 53 rows gives Ceiling(53 /
            ' 26) = 3, and 0 to 26 rows give 1.
            If RowCount > 26 Then
                jmlpage = CLng(Math.Ceiling(RowCount / 26))
            Else
                jmlpage = 1
            End If
            jmlt = FormDataLoader.FormatFixedLengthCode(total.ToString(), 8, 2)
            conn.Close()
        Catch ex As Exception
            ' Any failure here, whether in the connection, the query or a short field text, goes
            ' to FormDataLoader.ReportError. Rows read before the failure stay in Rows and
            ' RowCount.
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

End Class
