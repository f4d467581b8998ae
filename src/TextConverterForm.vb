' Paints the form background with a silver vertical gradient and converts the text in inputbox
' into outputbox. The click handler splits input lines into blocks at marker lines, cleans each
' block with StripMarkers and then EscapeQuotes, wraps it in # characters, and writes numbered
' slots separated by form feeds. Application.DoEvents lets the progress bar repaint between steps.
Imports System.Drawing.Drawing2D

Public Class TextConverterForm

    Private Sub Panel1Paint(ByVal callingPanel As Object, _
      ByVal renderEventArgs As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Try


            Dim bounds As _
              New Rectangle(0, 0, Me.Width - 1, Me.Height - 1)

            ' The gradient runs from y = 24 to the bottom edge, and the ColorBlend below replaces
            ' the Red and Blue endpoints.
            Dim gradBrush As New LinearGradientBrush( _
              New Point(0, 24), New Point(0, Me.Height - 1), _
                            Color.Red, _
              Color.Blue)

            gradBrush.WrapMode = WrapMode.TileFlipX

            Dim interpolationColors As New ColorBlend()
            interpolationColors.Colors = _
              New Color() {Color.Silver, _
                           Color.Gainsboro, _
                           Color.Silver}

            interpolationColors.Positions = _
              New Single() {0.0F, 0.5F, 1.0F}
            gradBrush.InterpolationColors = _
              interpolationColors

            renderEventArgs.Graphics.FillRectangle( _
              gradBrush, bounds)

        Catch ex As Exception
            Me.Refresh()
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim ini As String
        ini = inputbox.Text
        ' Blocks are numbered from 1, and each marker line opens the next block, so i ends as the
        ' block count.
        Dim i As Integer = 1
        ' Sized for the worst case: if every line is a marker, i reaches Lines.Length + 1, so the
        ' last slot written is Lines.Length * 5 + 10.
        Dim output(inputbox.Lines.Length * 5 + 10) As String
        Dim blocks(inputbox.Lines.Length + 1) As String

        ProgressBar1.Visible = True

        ProgressBar1.Maximum = inputbox.Lines.Length - 1
        For j = 0 To inputbox.Lines.Length - 1
            ProgressBar1.Value = j
            Application.DoEvents()
            If inputbox.Lines(j) = "Ŏ" Then
                i += 1
                blocks(i) = ""
            Else
                blocks(i) += inputbox.Lines(j) & "!"
            End If
        Next
        ProgressBar1.Maximum = i
        For k = 1 To i
            blocks(k) = StripMarkers(blocks(k))
            blocks(k) = "#" & EscapeQuotes(blocks(k)) & "#"
            ProgressBar1.Value = k / (2)
            Application.DoEvents()
        Next
        For j = 1 To i
            output(1) = ""
            output(2) = "" & i
            output(3) = ""
            output(4) = ""
            output(5) = ""
            ' Block j fills slots j*5+1 to j*5+5, with its text first and its number fourth. Slots
            ' 1 to 5 are a header that holds the count in slot 2.
            output(j * 5 + 1) = "" & blocks(j) & ""
            output(j * 5 + 2) = ""
            output(j * 5 + 3) = ""
            output(j * 5 + 4) = "" & j
            output(j * 5 + 5) = ""
            ProgressBar1.Value = (i + j) / 2
            Application.DoEvents()
        Next
        For j = 1 To i * 5 + 5
            outputbox.AppendText(output(j) & vbFormFeed)
        Next
        ProgressBar1.Visible = False
    End Sub

    Public Function StripMarkers(ByVal x As String) As String
        StripMarkers = ""
        Dim index As Integer = 0
        ' The loop stops two characters short and the next line appends the second-to-last one, so
        ' the final character is dropped: "ab!" becomes "ab". Tabs are skipped, and so is a quote
        ' directly before the marker.
        While index < x.Length - 2
            If Not (x.Substring(index, 2) = """" & "Ġ") And Not Asc(x.Substring(index, 1)) = 9 Then
                StripMarkers &= x.Substring(index, 1)
            End If
            index += 1
        End While
        StripMarkers &= x.Substring(index, 1)
    End Function
    Public Function EscapeQuotes(ByVal x As String) As String
        Dim temp As String = ""
        EscapeQuotes = ""
        For i = 0 To x.Length - 1

            temp = x.Substring(i, 1)
            ' Code 34 is the double quote, and it is omitted, so quotes are removed rather than
            ' escaped.
            If Asc(temp) = 34 Then
                EscapeQuotes &= ""
            Else
                EscapeQuotes &= temp
            End If
        Next
    End Function
End Class
