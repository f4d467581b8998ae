' Mono adaptation: under Mono, libgdiplus 6.1 clips Graphics.DrawString(text, font, brush, layoutRectangle, format)
' on a printer page to a rectangle about 0.72 times the real one (its text is placed 1/0.72 times too far from the
' page corner), so text drawn into rectangles lower or further right on a printed page is lost. Drawing into a bitmap
' has no such clipping, so under Mono each printed page is drawn into a 300 dpi bitmap that is then drawn onto the
' printer page. Elsewhere (Windows, print preview) the page is drawn as before. Mono gives PageBounds unturned for
' landscape pages, hence the swap.
Imports System.Drawing
Imports System.Drawing.Printing

Public Class BitmapPrintDocument
    Inherits PrintDocument

    Private Const Dpi As Integer = 300

    Protected Overrides Sub OnPrintPage(ByVal e As PrintPageEventArgs)
        If Type.GetType("Mono.Runtime") Is Nothing OrElse e.Graphics Is Nothing OrElse PrintController.IsPreview Then
            MyBase.OnPrintPage(e)
            Return
        End If
        Dim page As Rectangle = e.PageBounds
        If e.PageSettings.Landscape <> (page.Width > page.Height) Then page = New Rectangle(page.X, page.Y, page.Height, page.Width)
        Using bmp As New Bitmap(page.Width * Dpi \ 100, page.Height * Dpi \ 100)
            bmp.SetResolution(Dpi, Dpi)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                g.ScaleTransform(Dpi / 100.0F, Dpi / 100.0F)
                Dim pe As New PrintPageEventArgs(g, e.MarginBounds, e.PageBounds, e.PageSettings)
                MyBase.OnPrintPage(pe)
                e.HasMorePages = pe.HasMorePages
                e.Cancel = pe.Cancel
            End Using
            e.Graphics.DrawImage(bmp, page)
        End Using
    End Sub
End Class
