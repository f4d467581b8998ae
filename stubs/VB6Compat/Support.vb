' Stand-in for the VB6 compatibility library (not on Mono): the pixel-to-twip conversions that the main window calls.
Namespace Microsoft.VisualBasic.Compatibility.VB6
    Public Module Support
        Private Function TwipsPerPixel(ByVal horizontal As Boolean) As Double
            Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromHwnd(System.IntPtr.Zero)
                Return 1440.0 / If(horizontal, g.DpiX, g.DpiY)
            End Using
        End Function

        Public Function PixelsToTwipsX(ByVal x As Double) As Double
            Return x * TwipsPerPixel(True)
        End Function

        Public Function PixelsToTwipsY(ByVal y As Double) As Double
            Return y * TwipsPerPixel(False)
        End Function
    End Module
End Namespace
