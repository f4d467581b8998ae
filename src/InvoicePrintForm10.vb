' Builds and prints one invoice page per customer row from the contract form's print grid.
' PrintAndClose calls LoadInvoiceData first, which reads company layout settings, tariff texts,
' invoice headers and positions from SQL Server into per-page arrays indexed from 1 to PageCount.
' ShowPrintDialog then resets the page cursor and starts the print job, and PrintPage draws the
' page at index pf on each callback, advancing pf until PageCount pages have been produced. The
' arrays and flags are class fields, so loading must finish before printing begins, and every page
' reads only its own index.
Imports System.Data.SqlClient

Public Class InvoicePrintForm10

    ''' <summary>
    ''' Selection mode passed to PrintAndClose: 1 prints only the selected grid rows, any other
    ''' value prints every grid row.
    ''' </summary>
    Dim mfk As Long
    Dim gr_Typ As Integer = 1
    Dim aönl As Integer
    Dim aönnr As Integer
    Dim lönbrzähler As Integer
    Dim ldgesamt As Decimal
    Dim fpl As String
    Dim fps As String
    ''' <summary>
    ''' Vertical drawing cursor for the detail block in PrintPage, reset for each page from the ld
    ''' offset.
    ''' </summary>
    Dim lnr As Long
    ''' <summary>
    ''' Detail text per page as lb(page, row, variant); the row index 1 to 12 matches a label row in
    ''' PrintPage, and variants 1 to 3 hold the extra values some rows have (for example row 5 holds
    ''' start and end period, row 8 up to three discounts).
    ''' </summary>
    Dim lb(1000, 12, 3) As String

    ''' <summary>
    ''' Text read from the Variable table, printed as a prefix of the second discount label.
    ''' </summary>
    Dim lsp As String
    ''' <summary>
    ''' Number of pages to print, set from the grid in LoadInvoiceData and used as the last valid
    ''' index of every per-page array.
    ''' </summary>
    Public PageCount As Integer

    Dim pgr As Long

    Dim ls As Long
    Dim mp As String
    Dim flws As String

    ''' <summary>
    ''' Six address lines per page, drawn one under another when zrew1 is set.
    ''' </summary>
    Dim lmsgws(1000, 6) As String
    ''' <summary>
    ''' Single-value texts per page, each filled by LoadInvoiceData and drawn by one optional block
    ''' in PrintPage.
    ''' </summary>
    Dim lbp(1000), lbn(1000), lbd(1000), lrgat(1000), lbr(1000), lbù(1000), lbu(1000) As String

    ''' <summary>
    ''' One-based index of the page PrintPage draws next; ShowPrintDialog sets it to 1 and each
    ''' PrintPage call advances it by one.
    ''' </summary>
    Dim pf As Integer
    Dim lpzl As Boolean

    ''' <summary>
    ''' Visibility flags for the optional blocks of PrintPage, each set from a column of the firma
    ''' table.
    ''' </summary>
    Dim zrew1 As Boolean
    Dim zrew2 As Boolean
    Dim raskt2 As Boolean
    Dim raskt1 As Boolean
    Dim zahl01 As Boolean
    Dim zahl02 As Boolean
    Dim zahl03 As Boolean
    Dim zahl04 As Boolean

    ''' <summary>
    ''' Vertical positions read from the firma table; PrintPage subtracts a fixed base from each and
    ''' scales the difference into a shift of that block.
    ''' </summary>
    Dim lüd1 As Decimal
    Dim lüd2 As Decimal
    Dim ld1 As Decimal
    Dim ld2 As Decimal
    Dim rech As Decimal
    Dim re09 As Decimal
    Dim re10 As Decimal
    Dim zahl09 As Decimal
    Dim zahl10 As Decimal
    Dim ld As Decimal
    Dim re11 As Decimal
    Dim re12 As Decimal

    ''' <summary>
    ''' Form is hidden and pending messages processed before loading, so no window shows while the
    ''' data loads and the print dialog is open.
    ''' </summary>
    Public Sub PrintAndClose(ByVal ivarx As Long) ' Hauptfunktion

        Me.Visible = False
        Application.DoEvents()

        mfk = ivarx

        ' Loading must come before the dialog because PrintPage reads only the arrays filled here.
        LoadInvoiceData()

        ShowPrintDialog()

        ' Form closes whether or not the user confirmed printing.
        Close()

    End Sub

    Private Sub res_Drucken_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        ' Paints the form background with a vertical gradient that blends dark gray to light gray
        ' and back to dark gray; the gradient starts at y = 24 and ends at the bottom edge.
        Dim canvasF As New Rectangle(0, 0, (Me.Width) - 1, (Me.Height) - 1)  ' Das erste Rechteck geht über die gesamte Formsgröße 
        Dim b_linie As New Drawing2D.LinearGradientBrush(New Point(0, 24), New Point(0, Me.Height - 1), Color.Red, Color.Blue)
        b_linie.WrapMode = Drawing2D.WrapMode.TileFlipX
        Dim bl As New Drawing2D.ColorBlend()
        bl.Colors = New Color() {Color.DarkGray, Color.Gainsboro, Color.DarkGray}
        bl.Positions = New Single() {0.0F, 0.5F, 1.0F}
        b_linie.InterpolationColors = bl
        e.Graphics.FillRectangle(b_linie, canvasF)
    End Sub


    'Hauptfunktioin um zu drucken
    Public Sub PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage


        Dim myFont1 As New Font(StringDecoder.Decode(""), 15, FontStyle.Bold)
        Dim myFont2 As New Font(StringDecoder.Decode(""), 8, FontStyle.Bold)
        Dim myFont3 As New Font(StringDecoder.Decode(""), 8, FontStyle.Regular)
        Dim myFont4 As New Font(StringDecoder.Decode(""), 9, FontStyle.Bold)
        Dim myFont5 As New Font(StringDecoder.Decode(""), 9, FontStyle.Regular)
        Dim myfont6 As New Font(StringDecoder.Decode(""), 6, FontStyle.Regular)


        Dim g As Graphics = e.Graphics
        Dim ps As System.Drawing.Printing.PageSettings = e.PageSettings
        ' Scale factor that turns an offset from the firma table into print units; for lüd1 = 60
        ' the address block shifts by CInt((60 - 56.5) * 3.941) = 14 units down, and a value below
        ' the base shifts it up.
        Dim m_mm As Decimal = 3.94097222222222D
        Dim lb1 As SolidBrush = New SolidBrush(Color.LightGray)

        Dim pfs1 As Integer


        ' Address block: six lines of lmsgws for the current page, 20 units apart, starting at y =
        ' 180 plus the lüd1 shift.
        If zrew1 = True Then
            pfs1 = CInt((lüd1 - 56.5) * m_mm)
            g.DrawString(lmsgws(pf, 1), myFont4, Brushes.Black, 80, 180 + pfs1)
            g.DrawString(lmsgws(pf, 2), myFont4, Brushes.Black, 80, 200 + pfs1)
            g.DrawString(lmsgws(pf, 3), myFont4, Brushes.Black, 80, 220 + pfs1)
            g.DrawString(lmsgws(pf, 4), myFont4, Brushes.Black, 80, 240 + pfs1)
            g.DrawString(lmsgws(pf, 5), myFont4, Brushes.Black, 80, 260 + pfs1)
            g.DrawString(lmsgws(pf, 6), myFont4, Brushes.Black, 80, 280 + pfs1)


        End If

        ' Heading text whose height follows ld1 relative to a base of 92.5.
        If raskt2 = True Then
            pfs1 = CInt((ld1 - 92.5) * m_mm)
            g.DrawString(StringDecoder.Decode(""), myFont1, Brushes.Black, 80, 340 + pfs1)
        End If

        ' Right-aligned pair: the padded code lbp ends at x = 744 and its label ends at x = 632,
        ' both on the line shifted by lüd2.
        If zrew2 = True Then
            pfs1 = CInt((lüd2 - 91.5) * m_mm)
            Dim rz11 As New Rectangle(250, 335 + pfs1, 494, 20)
            Dim fstrz11 As New StringFormat
            fstrz11.Alignment = StringAlignment.Far
            fstrz11.LineAlignment = StringAlignment.Far
            g.DrawString(lbp(pf), myFont5, Brushes.Black, rz11, fstrz11)
            g.DrawRectangle(Pens.Transparent, rz11)
            rz11 = New Rectangle(230, 335 + pfs1, 402, 20)
            fstrz11 = New StringFormat
            fstrz11.Alignment = StringAlignment.Far
            fstrz11.LineAlignment = StringAlignment.Far
            g.DrawString(StringDecoder.Decode(""), myFont5, Brushes.Black, rz11, fstrz11)
            g.DrawRectangle(Pens.Transparent, rz11)
        End If

        ' Same two-column layout as the block above, for lbn, with its row shifted by ld2.
        If raskt1 = True Then
            pfs1 = CInt((ld2 - 95.5) * m_mm)
            Dim r10 As New Rectangle(250, 350 + pfs1, 494, 20)
            Dim fstr10 As New StringFormat
            fstr10.Alignment = StringAlignment.Far
            fstr10.LineAlignment = StringAlignment.Far
            g.DrawString(lbn(pf), myFont5, Brushes.Black, r10, fstr10)
            g.DrawRectangle(Pens.Transparent, r10)
            r10 = New Rectangle(230, 350 + pfs1, 402, 20)
            fstr10 = New StringFormat
            fstr10.Alignment = StringAlignment.Far
            fstr10.LineAlignment = StringAlignment.Far
            g.DrawString(StringDecoder.Decode(""), myFont5, Brushes.Black, r10, fstr10)
            g.DrawRectangle(Pens.Transparent, r10)
        End If

        ' Same two-column layout again, for lbd, with its row shifted by zahl09.
        If zahl01 = True Then
            pfs1 = CInt((zahl09 - 99.5) * m_mm)
            Dim rz9 As New Rectangle(250, 365 + pfs1, 494, 20)
            Dim fstrz9 As New StringFormat
            fstrz9.Alignment = StringAlignment.Far
            fstrz9.LineAlignment = StringAlignment.Far
            g.DrawString(lbd(pf), myFont5, Brushes.Black, rz9, fstrz9)
            g.DrawRectangle(Pens.Transparent, rz9)
            rz9 = New Rectangle(230, 365 + pfs1, 402, 20)
            fstrz9 = New StringFormat
            fstrz9.Alignment = StringAlignment.Far
            fstrz9.LineAlignment = StringAlignment.Far
            g.DrawString(StringDecoder.Decode(""), myFont5, Brushes.Black, rz9, fstrz9)
            g.DrawRectangle(Pens.Transparent, rz9)
        End If

        ' lbr goes on one line, and the tariff text lbù wraps inside a 680 by 40 box below it;
        ' both follow rech relative to 120.
        If zahl02 = True Then
            pfs1 = CInt((rech - 120) * m_mm)
            g.DrawString(lbr(pf), myFont5, Brushes.Black, 60, 450 + pfs1)
            Dim rz8 As New Rectangle(60, 480 + pfs1, 680, 40)
            Dim fstrz7 As New StringFormat
            fstrz7.Alignment = StringAlignment.Near
            fstrz7.LineAlignment = StringAlignment.Near
            g.DrawString(lbù(pf), myFont5, Brushes.Black, rz8, fstrz7)
            g.DrawRectangle(Pens.Transparent, rz8)
        End If

        ' Detail block always prints; its top is 540 plus the ld shift, so ld = 142 starts it at
        ' exactly 540.
        pfs1 = CInt((ld - 142) * m_mm)
        lnr = 540 + pfs1

        ' Each detail row is a label right-aligned in the 0 to 340 column and a value left-aligned
        ' from x = 350, and lnr moves 20 units down after the pair.
        Dim r1 As New Rectangle(0, lnr, 340, 20)
        Dim fstr1 As New StringFormat
        fstr1.Alignment = StringAlignment.Far
        fstr1.LineAlignment = StringAlignment.Near
        g.DrawString(StringDecoder.Decode(""), myFont2, Brushes.Black, r1, fstr1)
        g.DrawRectangle(Pens.Transparent, r1)
        Dim r2 As New Rectangle(350, lnr, 500, 20)
        Dim fstr2 As New StringFormat
        fstr2.Alignment = StringAlignment.Near
        fstr2.LineAlignment = StringAlignment.Near
        g.DrawString(lb(pf, 3, 2), myFont3, Brushes.Black, r2, fstr2)
        g.DrawRectangle(Pens.Transparent, r2)
        lnr = lnr + 20

        Dim r3 As New Rectangle(0, lnr, 340, 20)
        Dim fstr3 As New StringFormat
        fstr3.Alignment = StringAlignment.Far
        fstr3.LineAlignment = StringAlignment.Near
        g.DrawString(StringDecoder.Decode(""), myFont2, Brushes.Black, r3, fstr3)
        g.DrawRectangle(Pens.Transparent, r3)
        Dim r4 As New Rectangle(350, lnr, 500, 20)
        Dim fstr4 As New StringFormat
        fstr4.Alignment = StringAlignment.Near
        fstr4.LineAlignment = StringAlignment.Near
        g.DrawString(lb(pf, 1, 1), myFont3, Brushes.Black, r4, fstr4)
        g.DrawRectangle(Pens.Transparent, r4)
        lnr = lnr + 20

        ' Additional text row only appears when the position has a Zusatztext, so the rows below
        ' move up when it is missing.
        If lb(pf, 2, 1) <> StringDecoder.Decode("") Then
            Dim r5 As New Rectangle(0, lnr, 340, 20)
            Dim fstr5 As New StringFormat
            fstr5.Alignment = StringAlignment.Far
            fstr5.LineAlignment = StringAlignment.Near
            g.DrawString(StringDecoder.Decode(""), myFont2, Brushes.Black, r5, fstr5)
            g.DrawRectangle(Pens.Transparent, r5)
            Dim r6 As New Rectangle(350, lnr, 500, 20)
            Dim fstr6 As New StringFormat
            fstr6.Alignment = StringAlignment.Near
            fstr6.LineAlignment = StringAlignment.Near
            g.DrawString(lb(pf, 2, 1), myFont3, Brushes.Black, r6, fstr6)
            g.DrawRectangle(Pens.Transparent, r6)
            lnr = lnr + 20
        End If

        Dim r7 As New Rectangle(0, lnr, 340, 20)
        Dim fstr7 As New StringFormat
        fstr7.Alignment = StringAlignment.Far
        fstr7.LineAlignment = StringAlignment.Near
        g.DrawString(StringDecoder.Decode(""), myFont2, Brushes.Black, r7, fstr7)
        g.DrawRectangle(Pens.Transparent, r7)
        Dim r8 As New Rectangle(350, lnr, 500, 20)
        Dim fstr8 As New StringFormat
        fstr8.Alignment = StringAlignment.Near
        fstr8.LineAlignment = StringAlignment.Near
        g.DrawString(lb(pf, 3, 1), myFont3, Brushes.Black, r8, fstr8)
        g.DrawRectangle(Pens.Transparent, r8)
        lnr = lnr + 20

        Dim r30 As New Rectangle(0, lnr, 340, 20)
        Dim fstr30 As New StringFormat
        fstr30.Alignment = StringAlignment.Far
        fstr30.LineAlignment = StringAlignment.Near
        g.DrawString(StringDecoder.Decode(""), myFont2, Brushes.Black, r30, fstr30)
        g.DrawRectangle(Pens.Transparent, r30)
        Dim r31 As New Rectangle(350, lnr, 500, 20)
        Dim fstr31 As New StringFormat
        fstr31.Alignment = StringAlignment.Near
        fstr31.LineAlignment = StringAlignment.Near
        g.DrawString(lb(pf, 3, 3), myFont3, Brushes.Black, r31, fstr31)
        g.DrawRectangle(Pens.Transparent, r31)
        lnr = lnr + 20

        Dim r9 As New Rectangle(0, lnr, 340, 20)
        Dim fstr9 As New StringFormat
        fstr9.Alignment = StringAlignment.Far
        fstr9.LineAlignment = StringAlignment.Near
        g.DrawString(StringDecoder.Decode(""), myFont2, Brushes.Black, r9, fstr9)
        g.DrawRectangle(Pens.Transparent, r9)
        Dim r11 As New Rectangle(350, lnr, 500, 20)
        Dim fstr11 As New StringFormat
        fstr11.Alignment = StringAlignment.Near
        fstr11.LineAlignment = StringAlignment.Near
        g.DrawString(lb(pf, 4, 1), myFont3, Brushes.Black, r11, fstr11)
        g.DrawRectangle(Pens.Transparent, r11)
        lnr = lnr + 20

        Dim r12 As New Rectangle(0, lnr, 340, 20)
        Dim fstr12 As New StringFormat
        fstr12.Alignment = StringAlignment.Far
        fstr12.LineAlignment = StringAlignment.Near
        g.DrawString(StringDecoder.Decode(""), myFont2, Brushes.Black, r12, fstr12)
        g.DrawRectangle(Pens.Transparent, r12)
        Dim r13 As New Rectangle(350, lnr, 500, 20)
        Dim fstr13 As New StringFormat
        fstr13.Alignment = StringAlignment.Near
        fstr13.LineAlignment = StringAlignment.Near
        g.DrawString(lb(pf, 5, 1), myFont3, Brushes.Black, r13, fstr13)
        g.DrawRectangle(Pens.Transparent, r13)
        lnr = lnr + 20

        Dim r14 As New Rectangle(0, lnr, 340, 20)
        Dim fstr14 As New StringFormat
        fstr14.Alignment = StringAlignment.Far
        fstr14.LineAlignment = StringAlignment.Near
        g.DrawString(StringDecoder.Decode(""), myFont2, Brushes.Black, r14, fstr14)
        g.DrawRectangle(Pens.Transparent, r14)
        Dim r15 As New Rectangle(350, lnr, 500, 20)
        Dim fstr15 As New StringFormat
        fstr15.Alignment = StringAlignment.Near
        fstr15.LineAlignment = StringAlignment.Near
        g.DrawString(lb(pf, 5, 2), myFont3, Brushes.Black, r15, fstr15)
        g.DrawRectangle(Pens.Transparent, r15)
        lnr = lnr + 20

        Dim r16 As New Rectangle(0, lnr, 340, 20)
        Dim fstr16 As New StringFormat
        fstr16.Alignment = StringAlignment.Far
        fstr16.LineAlignment = StringAlignment.Near
        g.DrawString(StringDecoder.Decode(""), myFont2, Brushes.Black, r16, fstr16)
        g.DrawRectangle(Pens.Transparent, r16)
        ' Month list can wrap, so this value box is 40 units high and the cursor advances 40
        ' instead of 20.
        Dim r17 As New Rectangle(350, lnr, 400, 40)
        Dim fstr17 As New StringFormat
        fstr17.Alignment = StringAlignment.Near
        fstr17.LineAlignment = StringAlignment.Near
        g.DrawString(lb(pf, 6, 1), myFont3, Brushes.Black, r17, fstr17)
        g.DrawRectangle(Pens.Transparent, r17)
        lnr = lnr + 40

        Dim r18 As New Rectangle(0, lnr, 340, 20)
        Dim fstr18 As New StringFormat
        fstr18.Alignment = StringAlignment.Far
        fstr18.LineAlignment = StringAlignment.Near
        g.DrawString(StringDecoder.Decode(""), myFont2, Brushes.Black, r18, fstr18)
        g.DrawRectangle(Pens.Transparent, r18)
        Dim r19 As New Rectangle(350, lnr, 500, 20)
        Dim fstr19 As New StringFormat
        fstr19.Alignment = StringAlignment.Near
        fstr19.LineAlignment = StringAlignment.Near
        g.DrawString(lb(pf, 7, 1), myFont3, Brushes.Black, r19, fstr19)
        g.DrawRectangle(Pens.Transparent, r19)

        ' Each of the three discount rows only prints when LoadInvoiceData stored a text for it,
        ' which happens only for a discount above zero; the cursor advances before the row so
        ' skipped rows leave no gap.
        If lb(pf, 8, 1) <> StringDecoder.Decode("") Then
            lnr = lnr + 20
            Dim r20 As New Rectangle(0, lnr, 340, 20)
            Dim fstr20 As New StringFormat
            fstr20.Alignment = StringAlignment.Far
            fstr20.LineAlignment = StringAlignment.Near
            g.DrawString(StringDecoder.Decode(""), myFont2, Brushes.Black, r20, fstr20)
            g.DrawRectangle(Pens.Transparent, r20)
            Dim r21 As New Rectangle(350, lnr, 500, 20)
            Dim fstr21 As New StringFormat
            fstr21.Alignment = StringAlignment.Near
            fstr21.LineAlignment = StringAlignment.Near
            g.DrawString(lb(pf, 8, 1), myFont3, Brushes.Black, r21, fstr21)
            g.DrawRectangle(Pens.Transparent, r21)
        End If
        If lb(pf, 8, 2) <> StringDecoder.Decode("") Then
            lnr = lnr + 20
            Dim r20 As New Rectangle(0, lnr, 340, 20)
            Dim fstr20 As New StringFormat
            fstr20.Alignment = StringAlignment.Far
            fstr20.LineAlignment = StringAlignment.Near
            g.DrawString(lsp & StringDecoder.Decode("""Ļ"), myFont2, Brushes.Black, r20, fstr20)
            g.DrawRectangle(Pens.Transparent, r20)
            Dim r21 As New Rectangle(350, lnr, 500, 20)
            Dim fstr21 As New StringFormat
            fstr21.Alignment = StringAlignment.Near
            fstr21.LineAlignment = StringAlignment.Near
            g.DrawString(lb(pf, 8, 2), myFont3, Brushes.Black, r21, fstr21)
            g.DrawRectangle(Pens.Transparent, r21)
        End If
        If lb(pf, 8, 3) <> StringDecoder.Decode("") Then
            lnr = lnr + 20
            Dim r20 As New Rectangle(0, lnr, 340, 20)
            Dim fstr20 As New StringFormat
            fstr20.Alignment = StringAlignment.Far
            fstr20.LineAlignment = StringAlignment.Near
            g.DrawString(StringDecoder.Decode(""), myFont2, Brushes.Black, r20, fstr20)
            g.DrawRectangle(Pens.Transparent, r20)
            Dim r21 As New Rectangle(350, lnr, 500, 20)
            Dim fstr21 As New StringFormat
            fstr21.Alignment = StringAlignment.Near
            fstr21.LineAlignment = StringAlignment.Near
            g.DrawString(lb(pf, 8, 3), myFont3, Brushes.Black, r21, fstr21)
            g.DrawRectangle(Pens.Transparent, r21)
        End If

        lnr = lnr + 20
        Dim r22 As New Rectangle(0, lnr, 340, 20)
        Dim fstr22 As New StringFormat
        fstr22.Alignment = StringAlignment.Far
        fstr22.LineAlignment = StringAlignment.Near
        g.DrawString(StringDecoder.Decode(""), myFont2, Brushes.Black, r22, fstr22)
        g.DrawRectangle(Pens.Transparent, r22)
        Dim r23 As New Rectangle(350, lnr, 500, 20)
        Dim fstr23 As New StringFormat
        fstr23.Alignment = StringAlignment.Near
        fstr23.LineAlignment = StringAlignment.Near
        g.DrawString(lb(pf, 9, 1), myFont3, Brushes.Black, r23, fstr23)
        g.DrawRectangle(Pens.Transparent, r23)
        lnr = lnr + 20

        Dim r24 As New Rectangle(0, lnr, 340, 20)
        Dim fstr24 As New StringFormat
        fstr24.Alignment = StringAlignment.Far
        fstr24.LineAlignment = StringAlignment.Near
        g.DrawString(StringDecoder.Decode(""), myFont2, Brushes.Black, r24, fstr24)
        g.DrawRectangle(Pens.Transparent, r24)
        Dim r25 As New Rectangle(350, lnr, 500, 20)
        Dim fstr25 As New StringFormat
        fstr25.Alignment = StringAlignment.Near
        fstr25.LineAlignment = StringAlignment.Near
        g.DrawString(lb(pf, 10, 1), myFont3, Brushes.Black, r25, fstr25)
        g.DrawRectangle(Pens.Transparent, r25)
        lnr = lnr + 20

        Dim r26 As New Rectangle(0, lnr, 340, 20)
        Dim fstr26 As New StringFormat
        fstr26.Alignment = StringAlignment.Far
        fstr26.LineAlignment = StringAlignment.Near
        g.DrawString(StringDecoder.Decode(""), myFont2, Brushes.Black, r26, fstr26)
        g.DrawRectangle(Pens.Transparent, r26)
        ' Billing text for case 4 contains the month list and can wrap, hence the 40-unit box and
        ' advance.
        Dim r27 As New Rectangle(350, lnr, 400, 40)
        Dim fstr27 As New StringFormat
        fstr27.Alignment = StringAlignment.Near
        fstr27.LineAlignment = StringAlignment.Near
        g.DrawString(lb(pf, 11, 1), myFont3, Brushes.Black, r27, fstr27)
        g.DrawRectangle(Pens.Transparent, r27)
        lnr = lnr + 40

        Dim r28 As New Rectangle(0, lnr, 340, 20)
        Dim fstr28 As New StringFormat
        fstr28.Alignment = StringAlignment.Far
        fstr28.LineAlignment = StringAlignment.Near
        g.DrawString(StringDecoder.Decode(""), myFont2, Brushes.Black, r28, fstr28)
        g.DrawRectangle(Pens.Transparent, r28)
        Dim r29 As New Rectangle(350, lnr, 500, 20)
        Dim fstr29 As New StringFormat
        fstr29.Alignment = StringAlignment.Near
        fstr29.LineAlignment = StringAlignment.Near
        g.DrawString(lb(pf, 12, 1), myFont3, Brushes.Black, r29, fstr29)
        g.DrawRectangle(Pens.Transparent, r29)

        ' Free text of the invoice is drawn 40 units below the last detail row, only when it is
        ' set.
        If lbu(pf) <> StringDecoder.Decode("") Then
            lnr = lnr + 40
            Dim ru1 As New Rectangle(60, lnr, 680, 25)
            Dim fstru1 As New StringFormat
            fstru1.Alignment = StringAlignment.Near
            fstru1.LineAlignment = StringAlignment.Center
            g.DrawString(lbu(pf), myFont3, Brushes.Black, ru1, fstru1)
            g.DrawRectangle(Pens.Transparent, ru1)
        End If

        ' Page is finished; advancing pf before the HasMorePages test means the last callback
        ' happens when pf reaches PageCount.
        pf = pf + 1

        myFont1.Dispose()
        myFont2.Dispose()
        myFont3.Dispose()

        If pf <= PageCount Then e.HasMorePages = True

    End Sub

    ''' <summary>
    ''' Starts printing through the standard print dialog; PrintDocument1 then calls PrintPage once
    ''' per page.
    ''' </summary>
    Public Sub ShowPrintDialog()

        Try

            ' Resetting pf here makes each print run start again at the first loaded page.
            pgr = 1
            pf = 1

            PrintDialog1.Document = PrintDocument1
            PrintDialog1.AllowSomePages = True
            ' Print runs only when the user confirms the dialog; Print blocks until every
            ' PrintPage callback has returned.
            If (PrintDialog1.ShowDialog = DialogResult.OK) Then
                PrintDocument1.Print()

            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Fills all per-page fields for PrintPage from the database: first the company layout settings
    ''' and tariff texts, then for each page the customer header and the positions of that customer.
    ''' </summary>
    Public Sub LoadInvoiceData()

        Dim i As Long
        Dim texts(100) As String
        Dim id As Long
        Dim months() As Boolean
        Dim cmd As SqlCommand
        Dim builder As SqlConnectionStringBuilder
        Dim conn As SqlConnection
        Dim reader As SqlDataReader
        Dim server, dbName, user, password As String
        Dim txt As String
        Dim mon, yr, count, divisor As Integer
        Dim startMonth, endMonth, startYear, endYear As Integer
        Dim quantity, vat, price, fee, taxRate As Decimal
        Dim disc1, disc2, disc3 As Decimal
        Dim net, gross, perMonth, extra As Decimal

        ' Page count comes from the same grid rows that supply the ids below, so both loops always
        ' agree on how many pages exist.
        If mfk = 1 Then
            PageCount = My.Forms.ContractForm.agvdruckgrid.SelectedRows.Count
        Else
            PageCount = My.Forms.ContractForm.agvdruckgrid.Rows.Count
        End If

        ' Ids are stored from index 1 so they line up with the one-based page index; index 0 is
        ' left unused.
        Dim ids(PageCount + 1) As Long
        i = 0

        If mfk = 1 Then
            For Each selRow As DataGridViewRow In My.Forms.ContractForm.agvdruckgrid.SelectedRows
                i = i + 1
                ' First cell of each grid row is read as the customer number used in the queries
                ' below.
                ids(i) = CLng(selRow.Cells(0).Value)
            Next
        Else
            For Each gridRow As DataGridViewRow In My.Forms.ContractForm.agvdruckgrid.Rows
                i = i + 1
                ids(i) = CLng(gridRow.Cells(0).Value)
            Next
        End If

        Try
            ' Month flags are indexed 1 to 12 to match the column names m1 to m12.
            ReDim months(12)

            server = My.Forms.ContractForm.ServerName
            dbName = My.Forms.ContractForm.DatabaseName
            user = My.Forms.ContractForm.UserName
            password = My.Forms.ContractForm.Password

            ' Connection uses SQL Server login with the server, database, user and password held
            ' by ContractForm.
            builder = New SqlConnectionStringBuilder()
            builder.DataSource = server
            builder.InitialCatalog = dbName
            builder.IntegratedSecurity = False
            builder.UserID = user
            builder.Password = password

            conn = New SqlConnection(builder.ConnectionString)
            conn.Open()

            cmd = New SqlCommand("SELECT variblwert3 FROM Variable WHERE variblname1 = 'vertragsangebot'", conn)
            lsp = CStr(cmd.ExecuteScalar())

            cmd = New SqlCommand("SELECT * FROM firma", conn)
            reader = cmd.ExecuteReader()
            ' Seven position offsets and six visibility flags are read; a flag is true only when
            ' its column equals the decoded marker text, and if the table has several rows the
            ' last one read wins.
            While reader.Read()
                lüd1 = CDec(reader(StringDecoder.Decode("fİ")))
                ld1 = CDec(reader(StringDecoder.Decode("fĳ")))
                rech = CDec(reader(StringDecoder.Decode("fĲ")))
                lüd2 = CDec(reader(StringDecoder.Decode("fĵ")))
                ld2 = CDec(reader(StringDecoder.Decode("fĴ")))
                zahl09 = CDec(reader(StringDecoder.Decode("fķ")))
                ld = CDec(reader(StringDecoder.Decode("fĶ")))
                If reader(StringDecoder.Decode("`İ")) = StringDecoder.Decode("Pűɷͤ") Then
                    zrew1 = True
                Else
                    zrew1 = False
                End If
                If reader(StringDecoder.Decode("`ĳ")) = StringDecoder.Decode("Pűɷͤ") Then
                    raskt2 = True
                Else
                    raskt2 = False
                End If
                If reader(StringDecoder.Decode("`Ĳ")) = StringDecoder.Decode("Pűɷͤ") Then
                    zahl02 = True
                Else
                    zahl02 = False
                End If
                If reader(StringDecoder.Decode("`ĵ")) = StringDecoder.Decode("Pűɷͤ") Then
                    zrew2 = True
                Else
                    zrew2 = False
                End If
                If reader(StringDecoder.Decode("`Ĵ")) = StringDecoder.Decode("Pűɷͤ") Then
                    raskt1 = True
                Else
                    raskt1 = False
                End If
                If reader(StringDecoder.Decode("`ķ")) = StringDecoder.Decode("Pűɷͤ") Then
                    zahl01 = True
                Else
                    zahl01 = False
                End If
            End While
            reader.Close()

            cmd = New SqlCommand("SELECT * FROM tarife", conn)
            reader = cmd.ExecuteReader()
            ' Tariff texts are stored by their numeric key into a 101-slot array; only slot 10 is
            ' used later, as the tariff text of every page.
            While reader.Read()
                texts(CInt(reader(StringDecoder.Decode("kť")))) = CStr(reader(StringDecoder.Decode("pŦɺ͵")))
            End While
            reader.Close()

            ' One iteration per page: i is the page index used for every array, and id is the
            ' customer whose invoice and positions are loaded.
            For i = 1 To PageCount
                id = ids(i)

                ' Street, postal code and town come from the invoice when present and fall back to
                ' the customer record through ISNULL.
                cmd = New SqlCommand("SELECT ISNULL(k.zusatz, '') AS zusatz, ISNULL(k.anrede, '') AS anrede, k.name AS name, ISNULL(r.vorname, k.VORNAME) AS vorname, ISNULL(r.strasse, k.strasse) AS strasse, ISNULL(r.plz, k.plz) AS plz, ISNULL(r.ort, k.ort) AS ort, * FROM rechnung r INNER JOIN Kunden k ON k.nr = r.Kunde WHERE r.geschaeft = 'Vario-Flex' AND r.Kunde = " & id, conn)
                reader = cmd.ExecuteReader()
                While reader.Read()
                    ' Salutation decides the first address line and the greeting text lbr; any
                    ' other value leaves both without a name.
                    Select Case reader("anrede")
                        Case StringDecoder.Decode("@")
                            lmsgws(i, 1) = StringDecoder.Decode("")
                            lbr(i) = StringDecoder.Decode("") + reader(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-")
                        Case StringDecoder.Decode("V")
                            lmsgws(i, 1) = StringDecoder.Decode("Bűɣʹ")
                            lbr(i) = StringDecoder.Decode("") + reader(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-")
                        Case StringDecoder.Decode("L")
                            lmsgws(i, 1) = StringDecoder.Decode("LŦɰͳ")
                            lbr(i) = StringDecoder.Decode("") + reader(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-")
                        Case Else
                            lmsgws(i, 1) = StringDecoder.Decode("")
                            lbr(i) = StringDecoder.Decode("")
                    End Select
                    lmsgws(i, 2) = reader(StringDecoder.Decode("jŢɯͤ"))
                    lmsgws(i, 3) = reader("zusatz")
                    If lmsgws(i, 1) = StringDecoder.Decode("Bűɣʹ") Or lmsgws(i, 1) = StringDecoder.Decode("LŦɰͳ") Then
                        lmsgws(i, 1) = lmsgws(i, 2)
                        lmsgws(i, 2) = lmsgws(i, 3)
                        lmsgws(i, 3) = lmsgws(i, 1)
                        lmsgws(i, 1) = StringDecoder.Decode("")
                    End If
                    lmsgws(i, 4) = reader("strasse")
                    lmsgws(i, 5) = reader(StringDecoder.Decode("sŮɻ")) + StringDecoder.Decode("!") + reader(StringDecoder.Decode("lŰɵ"))
                    ' Country code sets the last address line: listed codes map to fixed decoded
                    ' texts and any code not listed prints as stored.
                    Select Case reader(StringDecoder.Decode("oũɻ"))
                        Case StringDecoder.Decode(""), StringDecoder.Decode("E")
                            lmsgws(i, 6) = StringDecoder.Decode("")
                        Case StringDecoder.Decode("EŃ")
                            lmsgws(i, 6) = StringDecoder.Decode("")
                        Case StringDecoder.Decode("@")
                            lmsgws(i, 6) = StringDecoder.Decode("")
                        Case StringDecoder.Decode("Vőɀ")
                            lmsgws(i, 6) = StringDecoder.Decode("Vőɀ")
                        Case StringDecoder.Decode("Lō")
                            lmsgws(i, 6) = StringDecoder.Decode("")
                        Case StringDecoder.Decode("G")
                            lmsgws(i, 6) = StringDecoder.Decode("")
                        Case StringDecoder.Decode("Aś")
                            lmsgws(i, 6) = StringDecoder.Decode("")
                        Case StringDecoder.Decode("M")
                            lmsgws(i, 6) = StringDecoder.Decode("")
                        Case StringDecoder.Decode("FŊ")
                            lmsgws(i, 6) = StringDecoder.Decode("")
                        Case StringDecoder.Decode("Aŉ")
                            lmsgws(i, 6) = StringDecoder.Decode("")
                        Case StringDecoder.Decode("Rō")
                            lmsgws(i, 6) = StringDecoder.Decode("Uŋɏ͇я")
                        Case StringDecoder.Decode("C")
                            lmsgws(i, 6) = StringDecoder.Decode("")
                        Case Else
                            lmsgws(i, 6) = reader(StringDecoder.Decode("oũɻ"))
                    End Select
                    lbn(i) = reader("Kunde")
                    ' Padded code: the key is prefixed with the decoded padding text until it is
                    ' at least 11 characters long, then the decoded prefix is added in front.
                    lbp(i) = reader(StringDecoder.Decode("kť")).ToString()
                    While lbp(i).Length < 11
                        lbp(i) = StringDecoder.Decode("1") & lbp(i)
                    End While
                    lbp(i) = StringDecoder.Decode("Cŗ") & lbp(i)
                    ' Date line takes the first ten characters of the Datum value converted to
                    ' text.
                    lbd(i) = reader("Datum").ToString().Substring(0, 10)
                    lbu(i) = reader(StringDecoder.Decode("pŦɺ͵"))
                    lbù(i) = texts(10)
                End While
                reader.Close()

                ldgesamt = 0
                cmd = New SqlCommand("SELECT MAX(mwst) FROM mwst", conn)
                taxRate = CDec(cmd.ExecuteScalar())

                ' All positions of the customer are read into the same slots of page i, so with
                ' several positions the last row read is the one that prints.
                cmd = New SqlCommand("SELECT * FROM Positionen WHERE Kunde = " & id, conn)
                reader = cmd.ExecuteReader()
                While reader.Read()
                    quantity = CDec(reader("menge"))
                    lb(i, 3, 1) = FormDataLoader.FormatDecimalTrimmed(quantity.ToString(), 7, 3)
                    lb(i, 3, 2) = reader("Artikel")
                    vat = CDec(reader(StringDecoder.Decode("iŴɱ͵")))
                    ' When the brutto flag equals the marker the stored price is used as read;
                    ' otherwise it is divided by (1 + vat/100), so 119 with vat 19 becomes 100.
                    If reader("brutto") = StringDecoder.Decode("Pűɷͤ") Then
                        price = CDec(reader(StringDecoder.Decode("uŶɦͫѲ")))
                    Else
                        price = CDec(reader(StringDecoder.Decode("uŶɦͫѲ")) / (1 + vat / 100))
                    End If
                    lb(i, 3, 3) = FormDataLoader.FormatFixedLengthCode(price.ToString(), 7, 2) & StringDecoder.Decode("")

                    ' Count is the number of flagged months, which multiplies both the price and
                    ' the fee below.
                    count = 0
                    If reader("m1") = StringDecoder.Decode("Pűɷͤ") Then
                        months(1) = True
                    Else
                        months(1) = False
                    End If
                    If reader("m2") = StringDecoder.Decode("Pűɷͤ") Then
                        months(2) = True
                    Else
                        months(2) = False
                    End If
                    If reader("m3") = StringDecoder.Decode("Pűɷͤ") Then
                        months(3) = True
                    Else
                        months(3) = False
                    End If
                    If reader("m4") = StringDecoder.Decode("Pűɷͤ") Then
                        months(4) = True
                    Else
                        months(4) = False
                    End If
                    If reader("m5") = StringDecoder.Decode("Pűɷͤ") Then
                        months(5) = True
                    Else
                        months(5) = False
                    End If
                    If reader("m6") = StringDecoder.Decode("Pűɷͤ") Then
                        months(6) = True
                    Else
                        months(6) = False
                    End If
                    If reader("m7") = StringDecoder.Decode("Pűɷͤ") Then
                        months(7) = True
                    Else
                        months(7) = False
                    End If
                    If reader("m8") = StringDecoder.Decode("Pűɷͤ") Then
                        months(8) = True
                    Else
                        months(8) = False
                    End If
                    If reader("m9") = StringDecoder.Decode("Pűɷͤ") Then
                        months(9) = True
                    Else
                        months(9) = False
                    End If
                    If reader("m10") = StringDecoder.Decode("Pűɷͤ") Then
                        months(10) = True
                    Else
                        months(10) = False
                    End If
                    If reader("m11") = StringDecoder.Decode("Pűɷͤ") Then
                        months(11) = True
                    Else
                        months(11) = False
                    End If
                    If reader("m12") = StringDecoder.Decode("Pűɷͤ") Then
                        months(12) = True
                    Else
                        months(12) = False
                    End If
                    For mon = 1 To 12
                        If months(mon) Then count = count + 1
                    Next

                    fee = CDec(reader("gebuehr"))
                    ' Fee row is only filled for a positive fee and carries the month count after
                    ' the amount.
                    If fee > 0 Then
                        lb(i, 4, 1) = FormDataLoader.FormatFixedLengthCode(fee.ToString(), 7, 2) & StringDecoder.Decode("") & count.ToString() & StringDecoder.Decode("zĨ")
                    Else
                        lb(i, 4, 1) = StringDecoder.Decode("")
                    End If
                    lb(i, 1, 1) = reader("Artikel")
                    lb(i, 2, 1) = reader("Zusatztext")

                    startMonth = CInt(reader("vonmonat"))
                    endMonth = CInt(reader("bismonat"))
                    startYear = CInt(reader("vonjahr"))
                    endYear = CInt(reader("bisjahr"))

                    ' Months below 10 get the decoded padding text in front, so every period shows
                    ' two characters for the month.
                    txt = startMonth.ToString()
                    If txt.Length = 1 Then txt = StringDecoder.Decode("1") & txt
                    lb(i, 5, 1) = txt & StringDecoder.Decode("#ĭȡ") & startYear.ToString()
                    txt = endMonth.ToString()
                    If txt.Length = 1 Then txt = StringDecoder.Decode("1") & txt
                    lb(i, 5, 2) = txt & StringDecoder.Decode("#ĭȡ") & endYear.ToString()

                    lb(i, 6, 1) = StringDecoder.Decode("")
                    mon = startMonth
                    yr = startYear
                    ' And binds tighter than Or, so the loop runs while the year is before the end
                    ' year, or while it is the end year and the month has not passed the end
                    ' month; from month 11 to month 2 of the following year it visits 11, 12, 1
                    ' and 2.
                    While mon <= endMonth And yr = endYear Or yr < endYear
                        txt = mon.ToString()
                        If txt.Length = 1 Then txt = StringDecoder.Decode("1") & txt
                        ' Only flagged months are listed, each as the two-digit month, a
                        ' separator, the last two digits of the year and a decoded list separator.
                        If months(mon) Then
                            lb(i, 6, 1) &= txt & StringDecoder.Decode(".") & yr.ToString().Substring(2, 2) & StringDecoder.Decode("""ġ")
                        End If
                        mon = mon + 1
                        If mon = 13 Then
                            mon = 1
                            yr = yr + 1
                        End If
                    End While
                    ' Drops the last two characters, which are the separator appended after the
                    ' final month.
                    txt = lb(i, 6, 1)
                    lb(i, 6, 1) = txt.Substring(0, txt.Length - 2)

                    ' Payment text depends on both the zahlungsart column and the lastschrift flag
                    ' matching the tested values; every other combination gets the second text.
                    If reader("zahlungsart") = StringDecoder.Decode("") And reader("lastschrift") = StringDecoder.Decode("Pűɷͤ") Then
                        lb(i, 7, 1) = StringDecoder.Decode("Hŀ")
                    Else
                        lb(i, 7, 1) = StringDecoder.Decode("Jņɋ" & ChrW(&H34F))
                    End If

                    disc1 = CDec(reader("Rabatt1"))
                    disc2 = CDec(reader("Rabatt2"))
                    disc3 = CDec(reader("Rabatt3"))
                    lb(i, 8, 1) = StringDecoder.Decode("")
                    lb(i, 8, 2) = StringDecoder.Decode("")
                    lb(i, 8, 3) = StringDecoder.Decode("")
                    ' Each discount is only written when above zero, which is what PrintPage tests
                    ' before drawing a discount row.
                    If disc1 > 0 Then lb(i, 8, 1) = FormDataLoader.FormatFixedLengthCode(disc1.ToString(), 3, 2) & StringDecoder.Decode("$")
                    If disc2 > 0 Then lb(i, 8, 2) = FormDataLoader.FormatFixedLengthCode(disc2.ToString(), 3, 2) & StringDecoder.Decode("$")
                    If disc3 > 0 Then lb(i, 8, 3) = FormDataLoader.FormatFixedLengthCode(disc3.ToString(), 3, 2) & StringDecoder.Decode("$")

                    divisor = CInt(reader("intervall"))
                    ' Fee has tax taken out at the highest rate from the mwst table, while the
                    ' position price uses the position's own vat.
                    fee = fee / (1 + taxRate / 100)
                    ' Worked example: price 10, quantity 2, count 6, divisor 3 gives 40; a 10
                    ' percent first discount gives 36; a 5 percent second discount gives 34.2;
                    ' discounts apply one after another, and the month fees are added only after
                    ' all discounts.
                    net = price * quantity * count / divisor
                    net = net - net * disc1 / 100
                    net = net - net * disc2 / 100
                    net = net - net * disc3 / 100
                    net = net + fee * count
                    lb(i, 9, 1) = FormDataLoader.FormatFixedLengthCode(net.ToString(), 7, 2) & StringDecoder.Decode("")
                    ' Gross adds the position's vat and is rounded to cents: 34.2 with vat 19
                    ' gives 40.698, which becomes 40.70.
                    gross = net * (1 + vat / 100)
                    gross = Math.Round(gross, 2)
                    lb(i, 10, 1) = FormDataLoader.FormatFixedLengthCode(gross.ToString(), 7, 2) & StringDecoder.Decode("")

                    ' Billing text: case 1 uses a fixed text, case 2 the start period, case 3 the
                    ' end period, and case 4 the month list with the gross amount divided evenly
                    ' over the counted months; any other value leaves the slot unset.
                    Select Case reader("abrechnung")
                        Case 1
                            lb(i, 11, 1) = StringDecoder.Decode("")
                        Case 2
                            txt = startMonth.ToString()
                            If txt.Length = 1 Then txt = StringDecoder.Decode("1") & txt
                            lb(i, 11, 1) = txt & StringDecoder.Decode("#ĭȡ") & startYear.ToString()
                        Case 3
                            txt = endMonth.ToString()
                            If txt.Length = 1 Then txt = StringDecoder.Decode("1") & txt
                            lb(i, 11, 1) = txt & StringDecoder.Decode("#ĭȡ") & endYear.ToString()
                        Case 4
                            perMonth = Math.Round(gross / count, 2)
                            txt = FormDataLoader.FormatFixedLengthCode(perMonth.ToString(), 7, 2)
                            lb(i, 11, 1) = lb(i, 6, 1) & StringDecoder.Decode("") & txt & StringDecoder.Decode("")
                    End Select

                    ' Extra-cost row uses a decoded text in both branches, and the amount is
                    ' appended only when zusatzkosten is above zero.
                    If reader("zusatzbezeichnung") = StringDecoder.Decode("") Then
                        lb(i, 12, 1) = StringDecoder.Decode("")
                    Else
                        lb(i, 12, 1) = StringDecoder.Decode("")
                        extra = CDec(reader("zusatzkosten"))
                        If extra > 0 Then
                            lb(i, 12, 1) &= StringDecoder.Decode("""ĩ") & FormDataLoader.FormatFixedLengthCode(extra.ToString(), 7, 2) & StringDecoder.Decode("")
                        End If
                    End If
                End While
                reader.Close()
            Next

            conn.Close()
        Catch ex As Exception
            ' Any error stops loading at that point and is passed to ReportError; pages not
            ' reached keep their unfilled slots and still print.
            FormDataLoader.ReportError(ex)
        End Try

    End Sub

End Class
