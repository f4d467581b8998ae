' Shows a printer dialog as soon as the form loads, prints one grid page through PrintDocument1,
' then closes the form. The Paint handler fills the form with a gray gradient, and DrawGrid
' renders every printed page.
Imports System.Drawing.Printing

Public Class PrintForm2

    'Membuat bantalan
    Dim bantalan As Integer = 1


    'Membuat variabel global
    Dim DataPrinted, Copies, PagePrinted As Integer
    Dim Pengirim As String
    Dim Tujuan As String
    Dim jmlitm As Integer
    Public _firstName As String
    Public _lastName As String
    Public _address As String
    Public _phone As String
    Public _cells(99999, 13) As String
    Public _note As String
    Public _amounts(99999, 20) As Decimal
    Public _total As Integer
    Dim nomerhalaman As Long
    Dim noLine As Long
    Dim noHal As Long
    Public _title As String = StringDecoder.Decode("")
    Public _header As String
    Public _footer As String
    Public _subtitle As String
    Public _description As String
    Public NamaKolomBawahKiri As String
    Public _code As String
    Public _label As String
    Public _reference As String

    Public Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' The form is hidden and pending messages are processed before the dialog opens, and it closes
    ''' once printing returns, so each showing of the form makes exactly one print attempt.
    ''' </summary>
    Private Sub Loading_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Visible = False
        Application.DoEvents()
        PrintReport()
        Me.Close()
    End Sub
    Private Sub Loading_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim windowRectangle As Rectangle
        windowRectangle = New Rectangle(0, 0, (Me.Width - 1), (Me.Height - 1))

        Dim WindowGradient As Drawing2D.LinearGradientBrush
        ' The red and blue endpoints are overridden by InterpolationColors below, so the fill runs
        ' dark gray, light gray at mid-height, then dark gray again.
        WindowGradient = New Drawing2D.LinearGradientBrush(New Point(0, 24), New Point(0, (Me.Height - 1)), Color.Red, Color.Blue)
        WindowGradient.WrapMode = Drawing2D.WrapMode.TileFlipX


        Dim windowBlend As Drawing2D.ColorBlend
        windowBlend = New Drawing2D.ColorBlend()
        windowBlend.Colors = New Color() {Color.DarkGray, Color.Gainsboro, Color.DarkGray}
        windowBlend.Positions = New Single() {0.0F, 0.5F, 1.0F}
        WindowGradient.InterpolationColors = windowBlend

        e.Graphics.FillRectangle(WindowGradient, windowRectangle)

    End Sub

    Public Sub DrawGrid(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim gr As Graphics = ev.Graphics
        Dim MS As Printing.PageSettings = ev.PageSettings

        For i As Integer = 0 To 2000 Step 5
            gr.DrawLine(Pens.Black, i, 0, i, 2000)
            gr.DrawLine(Pens.Black, 0, i, 2000, i)
        Next i
    End Sub
    Public Sub PrintReport()
        Try

            ' The counters are reset to 1 before every print run.
            jmlitm = 1

            nomerhalaman = 1

            PrintDocument1.DefaultPageSettings.Landscape = False
            With PrintDialog1
                .Document = PrintDocument1
                .AllowSomePages = False
                ' Printing happens only on OK, and cancelling returns without output.
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    PrintDocument1.Print()
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub

End Class
