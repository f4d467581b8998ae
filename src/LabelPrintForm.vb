' Prints address labels from a SQL Server database in a grid of three columns by seven rows per
' sheet. When the form loads it hides itself, LoadLabelData fills LabelRows, lachserogserneuet and
' LabelCount, PrintLabels shows the print dialog, and the form closes. PrintDocument1 calls
' DrawLabelPage once per sheet. The handler keeps its place through the shared druckstart field,
' which PrintLabels must set to 1 before printing. Each group of labels is bracketed by separator
' entries, which print as a thick bar with one line of text instead of an address block.
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Public Class LabelPrintForm

    Dim startseite As Int32 = 1
    Dim druckende As Int32
    Dim neueetikettendruckposition As Int32
    Dim letzteetikettendruckposition As Int32
    Dim lasteinfuegeposition As String
    Dim laufzeitennummer As String
    ''' <summary>
    ''' Index of the first entry for the next sheet. PrintLabels sets it to 1 and DrawLabelPage
    ''' moves it past each printed sheet.
    ''' </summary>
    Dim druckstart As Int32

    Public Title As String
    Public Subtitle As String
    Public Remark As String
    Public Source As String

    ''' <summary>
    ''' Entries start at index 1 and run up to LabelCount. Columns 1 to 4 hold the address lines, or
    ''' only column 1 for a separator. Columns 6 and 7 hold the small lines above the address box.
    ''' </summary>
    Public LabelRows(99999, 13) As String

    Public Notes As String

    Public SummaryRows(99999, 2) As String

    ''' <summary>
    ''' Highest filled index in LabelRows and lachserogserneuet. Index 0 is never written.
    ''' </summary>
    Public LabelCount As Int32

    ''' <summary>
    ''' True marks a separator entry before or after a group, and False marks an address label.
    ''' </summary>
    Dim lachserogserneuet(99999) As Boolean

    Dim seitenr As Int64
    Dim anzahladressendatensatzespeicher As Long

    ''' <summary>
    ''' Sender data drawn on every address label, filled from the firma table by LoadLabelData.
    ''' </summary>
    Dim aus1 As String
    Dim strasse As String
    Dim plz As String


    Sub New()
        InitializeComponent()
    End Sub


    '###########################################################################################################################################################
    'etiketten drucken
    Private Sub bundetiketten_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' The form is hidden before the data loads, so only the print dialog appears. DoEvents
        ' lets pending window messages run first.
        Me.Visible = False
        Application.DoEvents()
        ' Loading has to come before printing, because DrawLabelPage reads LabelCount and
        ' LabelRows.
        LoadLabelData()
        PrintLabels()
        ' The form closes as soon as PrintLabels returns, whether the dialog was confirmed or
        ' cancelled.
        Me.Close()
    End Sub

    '###########################################################################################################################################################
    'Hintergrund des Formulars festlegen 
    Private Sub frage_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        Dim hintergrund As Rectangle = New Rectangle(0, 0, Me.Width - 1, Me.Height - 1)
        Dim myBlend As Drawing2D.ColorBlend
        Dim myBrush As Drawing2D.LinearGradientBrush
        ' The Red and Blue end colours are replaced by InterpolationColors below. The result is a
        ' vertical fade from DarkGray to Gainsboro and back, starting at y 24.
        myBrush = New Drawing2D.LinearGradientBrush(New Point(0, 24), New Point(0, Me.Height - 1), Color.Red, Color.Blue)
        myBrush.WrapMode = Drawing2D.WrapMode.TileFlipX
        myBlend = New Drawing2D.ColorBlend()
        With myBlend
            .Colors = New Color() {Color.DarkGray, Color.Gainsboro, Color.DarkGray}
        End With
        With myBlend
            .Positions = New Single() {0.0F, 0.5F, 1.0F}
        End With
        myBrush.InterpolationColors = myBlend
        e.Graphics.FillRectangle(myBrush, hintergrund)
    End Sub

    '####################################################################################################################
    'Etikettendruck
    Public Sub DrawLabelPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim tFigure As Graphics = e.Graphics
        Dim dieseseite As Printing.PageSettings = e.PageSettings

        Dim TextFont As Font = New Font(StringDecoder.Decode(""), 11, FontStyle.Bold)
        Dim Textfont2 As Font = New Font(StringDecoder.Decode(""), 8, FontStyle.Bold)
        Dim TextFont3 As Font = New Font(StringDecoder.Decode(""), 8, FontStyle.Regular)
        Dim TextFont4 As Font = New Font(StringDecoder.Decode(""), 9, FontStyle.Bold)
        Dim TextFont5 As Font = New Font(StringDecoder.Decode(""), 5, FontStyle.Bold)
        Dim TextFont6 As Font = New Font(StringDecoder.Decode(""), 7, FontStyle.Bold)
        Dim TextFont7 As Font = New Font(StringDecoder.Decode(""), 6, FontStyle.Bold)

        Dim rahmen As Pen = New Pen(System.Drawing.Color.Black, 0.5)
        Dim dickerrahmen As Pen = New Pen(System.Drawing.Color.Black, 5)
        Dim rahmen2 As Pen = New Pen(System.Drawing.Color.Silver, 0.5)
        Dim backorange As New SolidBrush(Color.LightGray)
        Dim backorange2 As New SolidBrush(Color.FromArgb(232, 232, 232))

        Dim leftmargin As Int64
        Dim topmargin As Int64
        Dim spaltenabstand As Int64
        Dim zeilenabstand As Int64

        ' Offsets for the first cell and the step between cells, in page units. Negative margins
        ' pull the grid up and left toward the sheet edge.
        leftmargin = -23
        topmargin = -18
        spaltenabstand = 277
        zeilenabstand = 167

        Dim rauszuschreibenderstring As Int64
        ' Maximum characters kept on an address line once it is longer than 40.
        rauszuschreibenderstring = 40

        ' The range is inclusive, so a sheet holds up to 21 entries. With druckstart 1 and
        ' LabelCount 50, druckende is 21. On the third sheet druckstart is 43, and 50 - 43 is not
        ' over 20, so druckende is 50.
        If LabelCount - druckstart > 20 Then
            druckende = druckstart + 20
        Else : druckende = LabelCount
        End If
        Dim zeilendurchlauf As Int64
        zeilendurchlauf = 0
        Dim seitendurchlauf As Int64
        seitendurchlauf = 1
        For lachserogser As Int64 = druckstart To druckende

            zeilendurchlauf = zeilendurchlauf + 1
            ' zeilendurchlauf cycles through columns 1 to 3, and each wrap moves to the next row.
            ' The fifth entry of a sheet lands in column 2, row 2: x = 277 - 23 = 254 and y = 167
            ' - 18 = 149.
            If zeilendurchlauf = 4 Then
                zeilendurchlauf = 1
                seitendurchlauf = seitendurchlauf + 1
            End If

            Dim x As Int64
            Dim y As Int64

            x = ((zeilendurchlauf - 1) * spaltenabstand) + (leftmargin)
            y = ((seitendurchlauf - 1) * zeilenabstand) + (topmargin)

            ' A separator shows only column 1 in the 11-point font, under a 5-unit thick bar.
            If lachserogserneuet(lachserogser) = True Then
                tFigure.DrawLine(dickerrahmen, x + 25, y + 70, x + 250, y + 70)
                tFigure.DrawString(LabelRows(lachserogser, 1), TextFont, Brushes.Black, x + 25, y + 90)
            Else

                tFigure.DrawLine(rahmen, x + 25, y + 53, x + 250, y + 53)
                tFigure.DrawLine(rahmen, x + 25, y + 64, x + 250, y + 64)
                ' Column 6 is printed left-aligned between the two thin rules. Column 7 is
                ' right-aligned in the same strip.
                tFigure.DrawString(LabelRows(lachserogser, 6), TextFont5, Brushes.Black, x + 25, y + 54)

                Dim rec As Rectangle = New Rectangle(x + 25, y + 53, 225, 10)
                Dim format As New StringFormat
                format.Alignment = StringAlignment.Far
                format.LineAlignment = StringAlignment.Far
                tFigure.DrawString(LabelRows(lachserogser, 7), TextFont5, Brushes.Black, rec, format)
                ' Pens.Transparent leaves no visible outline. Only the text within the rectangle
                ' shows.
                tFigure.DrawRectangle(Pens.Transparent, rec)


                ' The sender block is stacked upward and right-aligned: aus1 at y+22, strasse at
                ' y+32, plz at y+42, and column 7 at y+53.
                rec = New Rectangle(x + 25, y + 42, 225, 10)
                format = New StringFormat
                format.Alignment = StringAlignment.Far
                format.LineAlignment = StringAlignment.Far
                tFigure.DrawString(plz, TextFont5, Brushes.Black, rec, format)
                tFigure.DrawRectangle(Pens.Transparent, rec)

                rec = New Rectangle(x + 25, y + 32, 225, 10)
                format = New StringFormat
                format.Alignment = StringAlignment.Far
                format.LineAlignment = StringAlignment.Far
                tFigure.DrawString(strasse, TextFont5, Brushes.Black, rec, format)
                tFigure.DrawRectangle(Pens.Transparent, rec)

                rec = New Rectangle(x + 25, y + 22, 225, 10)
                format = New StringFormat
                format.Alignment = StringAlignment.Far
                format.LineAlignment = StringAlignment.Far
                tFigure.DrawString(aus1, TextFont5, Brushes.Black, rec, format)
                tFigure.DrawRectangle(Pens.Transparent, rec)

                ' The logo is drawn at the top left of the cell only when ContractForm.fjt equals
                ' 1.
                If ContractForm.fjt = 1 Then
                    tFigure.DrawImage(App.Resources.Resources2.etikettenlogo, New Point(x + 25, y + 24))
                End If
                ' A silver rectangle offset by 3 units sits under the light grey box to give a
                ' drop shadow.
                Dim backrec As RectangleF = New RectangleF(x + 28, y + 75, 220, 67)
                tFigure.FillRectangle(Brushes.Silver, backrec)
                backrec = New RectangleF(x + 25, y + 72, 220, 67)
                tFigure.FillRectangle(backorange2, backrec)
                rec = New Rectangle(x + 25, y + 72, 220, 67)
                tFigure.DrawRectangle(rahmen2, rec)

                rec = New Rectangle(x + 28, y + 75, 225, 15)
                format = New StringFormat
                format.Alignment = StringAlignment.Near
                format.LineAlignment = StringAlignment.Near
                Dim schriftart As Font = TextFont4
                ' The font shrinks with the line length. Up to 25 characters uses 9-point, 26 to
                ' 30 uses 7-point, and over 30 uses 6-point. Over 40 characters the line is also
                ' cut to 40.
                If LabelRows(lachserogser, 1).Length > 25 Then
                    schriftart = TextFont6
                End If
                If LabelRows(lachserogser, 1).Length > 30 Then
                    schriftart = TextFont7
                End If
                If LabelRows(lachserogser, 1).Length > 40 Then
                    ' The cut text is written back into LabelRows, so a later pass over the same
                    ' entry sees the shortened line.
                    LabelRows(lachserogser, 1) = LabelRows(lachserogser, 1).Substring(0, rauszuschreibenderstring)
                End If

                tFigure.DrawString(LabelRows(lachserogser, 1), schriftart, Brushes.Black, rec, format)
                tFigure.DrawRectangle(Pens.Transparent, rec)

                rec = New Rectangle(x + 28, y + 90, 225, 15)
                format = New StringFormat
                format.Alignment = StringAlignment.Near
                format.LineAlignment = StringAlignment.Near
                schriftart = TextFont4
                If LabelRows(lachserogser, 2).Length > 25 Then
                    schriftart = TextFont6
                End If
                If LabelRows(lachserogser, 2).Length > 30 Then
                    schriftart = TextFont7
                End If
                If LabelRows(lachserogser, 2).Length > 40 Then
                    LabelRows(lachserogser, 2) = LabelRows(lachserogser, 2).Substring(0, rauszuschreibenderstring)
                End If
                tFigure.DrawString(LabelRows(lachserogser, 2), schriftart, Brushes.Black, rec, format)
                tFigure.DrawRectangle(Pens.Transparent, rec)

                rec = New Rectangle(x + 28, y + 105, 225, 15)
                format = New StringFormat
                format.Alignment = StringAlignment.Near
                format.LineAlignment = StringAlignment.Near
                schriftart = TextFont4
                If LabelRows(lachserogser, 3).Length > 25 Then
                    schriftart = TextFont6
                End If
                If LabelRows(lachserogser, 3).Length > 30 Then
                    schriftart = TextFont7
                End If
                If LabelRows(lachserogser, 3).Length > 40 Then
                    LabelRows(lachserogser, 3) = LabelRows(lachserogser, 3).Substring(0, rauszuschreibenderstring)
                End If
                tFigure.DrawString(LabelRows(lachserogser, 3), schriftart, Brushes.Black, rec, format)
                tFigure.DrawRectangle(Pens.Transparent, rec)


                rec = New Rectangle(x + 28, y + 120, 225, 15)
                format = New StringFormat
                format.Alignment = StringAlignment.Near
                format.LineAlignment = StringAlignment.Near
                schriftart = TextFont4
                If LabelRows(lachserogser, 4).Length > 25 Then
                    schriftart = TextFont6
                End If
                If LabelRows(lachserogser, 4).Length > 30 Then
                    schriftart = TextFont7
                End If
                If LabelRows(lachserogser, 4).Length > 40 Then
                    LabelRows(lachserogser, 4) = LabelRows(lachserogser, 4).Substring(0, rauszuschreibenderstring)
                End If
                tFigure.DrawString(LabelRows(lachserogser, 4), schriftart, Brushes.Black, rec, format)
                tFigure.DrawRectangle(Pens.Transparent, rec)
            End If
        Next

        ' This advances the shared position. The next PrintPage call continues with the entry
        ' after the last one drawn.
        druckstart = druckende + 1

        TextFont.Dispose()
        Textfont2.Dispose()
        TextFont3.Dispose()

        ' If LabelCount is 0, druckende becomes 0 and the loop does not run. One empty sheet is
        ' printed, and 1 > 0 stops further pages.
        If druckstart <= LabelCount Then
            seitenr = seitenr + 1
            e.HasMorePages = True

        End If

    End Sub
    '############################################################################################################################
    'Drucken + Printdialog
    Sub PrintLabels()
        Try
            ' The handler depends on druckstart, so it is reset here. Otherwise a second print
            ' would start where the last one ended.
            druckstart = 1
            seitenr = 1

            With PrintDialog1
                .Document = PrintDocument1
                .AllowSomePages = True
                'Call the ShowDialog method. If the user confirms
                'the dialog with OK, print the document.
                If .ShowDialog() = DialogResult.OK Then
                    Me.PrintDocument1.Print()
                End If


            End With


        Catch ee As Exception
        End Try
    End Sub
    '###########################################################################################################################################################
    'daten laden

    Sub LoadLabelData()
        Try

            Dim bundexemplare As Int64
            Dim positionsnummer As Int64
            ' CInt throws on non-numeric text. The Catch then reports the error before any entries
            ' are added.
            bundexemplare = CInt(ContractForm.bundexemplarebox.Text)
            Dim serverx As String
            Dim datenbanky As String
            Dim sqlbenutzerz As String
            Dim sqlpasswortz As String
            serverx = ContractForm.ServerName
            datenbanky = ContractForm.DatabaseName
            sqlbenutzerz = ContractForm.UserName
            sqlpasswortz = ContractForm.Password

            Dim oSB1 = New SqlConnectionStringBuilder
            oSB1.DataSource = serverx
            oSB1.InitialCatalog = datenbanky
            oSB1.IntegratedSecurity = False
            oSB1.UserID = sqlbenutzerz
            oSB1.Password = sqlpasswortz

            Dim oConnection1 As SqlConnection
            oConnection1 = New SqlConnection(oSB1.ConnectionString)
            oConnection1.Open()

            Dim sqlr As SqlCommand = New SqlCommand("SELECT * FROM firma", oConnection1)


            ' Each row overwrites the sender fields, so with several rows in firma the last row
            ' read wins.
            Dim seiten As SqlDataReader = sqlr.ExecuteReader
            While seiten.Read
                aus1 = seiten.Item("firma")
                strasse = seiten.Item("strasse") + StringDecoder.Decode(".ġ") + seiten.Item(StringDecoder.Decode("sŮɻ")) + StringDecoder.Decode("!") + seiten.Item(StringDecoder.Decode("lŰɵ"))
                plz = StringDecoder.Decode("") + seiten.Item("telefon")
            End While
            seiten.Close()

            LabelCount = 0

            For Each datenReihe As DataGridViewRow In ContractForm.zebugrid.Rows
                ' Rows match on the first two characters of the postcode taken from grid cell 0. A
                ' cell shorter than two characters makes Substring throw, and loading stops for
                ' all remaining grid rows.
                sqlr = New SqlCommand("SELECT count(*) FROM rechnung WHERE geschaeft = 'Bundzettel' AND SUBSTRING(plz, 1, 2) = '" + datenReihe.Cells(0).Value.ToString().Substring(0, 2) + StringDecoder.Decode("&"), oConnection1)
                If sqlr.ExecuteScalar > 0 Then
                    ' Group numbers restart at 1 for every grid row that has matches.
                    positionsnummer = 1
                    Dim auszaehler As Int64 = 0
                    sqlr = New SqlCommand(StringDecoder.Decode("8įȥ̭ФԲمݎࡃतਲ਼ଯఒൾู༮ီᄹሲጫᐣᔷᘥᜱᠿᤤᨴᬢ᰼ᴯḣἨ" & ChrW(&H206B) & "ℝ∁⌍␕┃♥✦⠶⤬⨥⬺ⱚⵊ⹉⽙しㅞ㉋㍍㑔㕝㘈㜓㡧㥀㩄㭕㰈㴎㹬㽢䁯䄊䉈䍝䑔䕊䙄䝊䡇䤟䨆䭦䱾䵲乮佹值儺剘卖呓唶噦坡塱奡婥孢屦嵠幪弤恻慦扳挤搶攪昷札栣椿樦") + datenReihe.Cells(0).Value.ToString().Substring(0, 2) + StringDecoder.Decode(""), oConnection1)

                    seiten = sqlr.ExecuteReader

                    While seiten.Read
                        ' An opening separator is added before the first label of each group,
                        ' carrying grid cell 4 and the group number.
                        If auszaehler = 0 Then
                            LabelCount = LabelCount + 1
                            lachserogserneuet(LabelCount) = True
                            LabelRows(LabelCount, 1) = StringDecoder.Decode("") + datenReihe.Cells(4).Value.ToString() + StringDecoder.Decode("") & positionsnummer
                        End If

                        LabelCount = LabelCount + 1
                        auszaehler = auszaehler + 1

                        LabelRows(LabelCount, 1) = seiten.Item(StringDecoder.Decode("")).ToString()
                        LabelRows(LabelCount, 2) = seiten.Item(StringDecoder.Decode("")).ToString()
                        LabelRows(LabelCount, 3) = seiten.Item(StringDecoder.Decode("")).ToString()


                        LabelRows(LabelCount, 4) = seiten.Item(StringDecoder.Decode("")).ToString()
                        LabelRows(LabelCount, 5) = seiten.Item(StringDecoder.Decode("")).ToString()
                        If seiten.Item(StringDecoder.Decode("")) <> StringDecoder.Decode("") Then
                            LabelRows(LabelCount, 6) = StringDecoder.Decode("") + seiten.Item(StringDecoder.Decode("")).ToString()
                        Else
                            LabelRows(LabelCount, 6) = StringDecoder.Decode("")
                        End If


                        ' Column 7 joins grid cell 4, the group number and the label's position
                        ' within its group.
                        LabelRows(LabelCount, 7) = StringDecoder.Decode("GűɭͦС") + datenReihe.Cells(4).Value.ToString() + StringDecoder.Decode("#ĭȡ") & positionsnummer & StringDecoder.Decode("#ĭȡ") & auszaehler

                        lachserogserneuet(LabelCount) = False
                        ' A group closes after bundexemplare labels. With bundexemplare 3 and 7
                        ' rows, the layout is: separator, 3 labels, separator; separator, 3
                        ' labels, separator; separator, 1 label, separator. That gives 13 entries.
                        If auszaehler = bundexemplare Then
                            LabelCount = LabelCount + 1
                            lachserogserneuet(LabelCount) = True
                            LabelRows(LabelCount, 1) = StringDecoder.Decode("@ŪɧͧС") + datenReihe.Cells(4).Value.ToString() + StringDecoder.Decode("") & positionsnummer
                            positionsnummer = positionsnummer + 1
                            auszaehler = 0
                        End If
                    End While
                    seiten.Close()
                    ' This closes a final partial group. When the row count is an exact multiple
                    ' of bundexemplare, auszaehler is already 0 and no extra separator is added.
                    If auszaehler > 0 Then
                        LabelCount = LabelCount + 1
                        lachserogserneuet(LabelCount) = True
                        LabelRows(LabelCount, 1) = StringDecoder.Decode("@ŪɧͧС") + datenReihe.Cells(4).Value.ToString() + StringDecoder.Decode("") & positionsnummer
                        positionsnummer = positionsnummer + 1
                        auszaehler = 0
                    End If
                End If
            Next
            oConnection1.Close()
        Catch eee As Exception
            ' On error, LabelCount keeps the entries added so far, and the load handler still goes
            ' on to print them.
            FormDataLoader.ReportError(eee)
        End Try
    End Sub


End Class
