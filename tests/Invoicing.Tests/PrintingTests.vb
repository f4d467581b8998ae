' Printing under Mono: the print forms' PrintDocument is a BitmapPrintDocument, which draws each page into a bitmap and
' puts that onto the printer page (libgdiplus clips text drawn into layout rectangles on printer pages). Here the
' printer page is a bitmap as well, so the test sees where the text of a page lands.
Imports System.Drawing
Imports System.Drawing.Printing
Imports Xunit

Public Class PrintingTests
    Private Class BitmapPrinter
        Inherits PrintController
        Public ReadOnly Page As New Bitmap(1169, 827)
        Public Overrides Function OnStartPage(document As PrintDocument, e As PrintPageEventArgs) As Graphics
            Return Graphics.FromImage(Page)
        End Function
    End Class

    <Fact>
    Public Sub Text_in_a_rectangle_low_on_a_landscape_page_reaches_the_printer_page_in_its_place()
        Dim printer As New BitmapPrinter()
        Dim doc As New BitmapPrintDocument With {.PrintController = printer}
        doc.DefaultPageSettings.PaperSize = New PaperSize("A4", 827, 1169)
        doc.DefaultPageSettings.Landscape = True
        AddHandler doc.PrintPage, Sub(s, e) e.Graphics.DrawString("Summe 771,5", New Font("Arial", 24), Brushes.Black, New RectangleF(800, 700, 300, 100))
        doc.Print()
        Dim inside = 0, outside = 0
        For x = 0 To 1168 Step 2
            For y = 0 To 826 Step 2
                If printer.Page.GetPixel(x, y).GetBrightness() < 0.5F Then
                    If x >= 800 AndAlso y >= 700 Then inside += 1 Else outside += 1
                End If
            Next
        Next
        Assert.True(inside > 100, inside.ToString())
        Assert.Equal(0, outside)
    End Sub
End Class
