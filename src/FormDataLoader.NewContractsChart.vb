Partial Module FormDataLoader
    ''' <summary>
    ''' Draws a 780 by 315 bar chart of one queried value per year, or per month, between the two
    ''' date pickers. The total and the running maximum are collected while querying. The maximum is
    ''' rounded up to set the scale, and the finished bitmap is placed in SecondaryDiagramBox. Any
    ''' exception, including more than 150 periods overflowing the arrays, is passed to ReportError.
    ''' </summary>
    Public Sub RenderDiagram2()
        Try
            Dim u As Int32
            Dim wert() As Decimal
            Dim bez() As String
            Dim schrittweite As Decimal
            Dim rect As Rectangle
            Dim breite As Long
            Dim anzahl As Int32
            Dim stufe As Int32
            Dim dr As Decimal
            Dim gesamt As Decimal
            Dim begrng As Int32
            Dim AlleAnf As SqlClient.SqlConnection
            Dim Cb As SqlClient.SqlConnectionStringBuilder
            Dim MonatsEnde As DateTime
            ' Every drawing call below paints onto this in-memory bitmap. It becomes visible only
            ' when assigned to the picture box at the end.
            Dim Bitm As New Bitmap(780, 315)
            Dim abc As String
            Dim abc2 As String
            Dim wert1 As Decimal
            Dim g As Graphics = Graphics.FromImage(Bitm)
            abc2 = StringDecoder.Decode("")
            ' Colours come from the back colours of sample labels on the form, so the chart
            ' follows whatever colours those labels currently show.
            Dim brushgrau As New SolidBrush(ContractForm.diagnvhintergrundlab.BackColor)
            Dim bb As New SolidBrush(ContractForm.diagnvbalken1lab.BackColor)
            Dim hellblau As New SolidBrush(ContractForm.diagnvbalken2lab.BackColor)
            Dim pen As New System.Drawing.Pen(ContractForm.SecondaryCaptionLabel.BackColor, 1)
            Dim penklein As New System.Drawing.Pen(ContractForm.SecondaryCaptionLabel.BackColor, 0.5)
            Dim ft As New System.Drawing.Font(StringDecoder.Decode(""), 7, FontStyle.Regular)
            Dim spr As New SolidBrush(ContractForm.SecondaryCaptionLabel.BackColor)
            Dim gruerase As New SolidBrush(ContractForm.diagnvhintergrundlab.BackColor)
            u = 0

            Dim rge As String
            Dim cmd As SqlClient.SqlCommand

            dr = 0
            wert1 = 0
            rge = StringDecoder.Decode("")
            gesamt = 0

            ' Slots 1 to 150 are used, because u is incremented before each store. Slot 0 stays
            ' unused.
            ReDim wert(150)
            ReDim bez(150)

            AlleAnf = New SqlClient.SqlConnection
            Cb = New SqlClient.SqlConnectionStringBuilder
            Cb.DataSource = ContractForm.ServerName
            Cb.InitialCatalog = ContractForm.DatabaseName
            Cb.IntegratedSecurity = False
            Cb.UserID = ContractForm.UserName
            Cb.Password = ContractForm.Password
            AlleAnf.ConnectionString = Cb.ConnectionString
            AlleAnf.Open()

            If ContractForm.diagnvartikelfiltercb.Checked = True Then
                ' When the article filter is checked, the selected article text is wrapped into an
                ' extra query fragment, with single quotes doubled so they survive inside the SQL
                ' literal.
                rge = StringDecoder.Decode("") + Replace(CStr(ContractForm.diagnvartikelnummercombo.SelectedItem), "'", "''") + StringDecoder.Decode("%ġ")
            End If

            ' The background fill comes first, so axes, bars and labels are drawn over it.
            g.FillRectangle(brushgrau, 0, 0, 780, 315)
            If ContractForm.diagnvjahrradio.Checked = True Then
                Dim cba As Int32
                cba = ContractForm.diagnvvonpicker.Value.Year
                begrng = ContractForm.diagnvbispicker.Value.Year
                ' One query per calendar year from the start year to the end year, both inclusive.
                ' Each bar is labelled with its year number.
                For cba = cba To begrng
                    If ContractForm.diagnvanzahlradio.Checked = True Then
                        ' The upper bound is a date parsed from a decoded fragment joined with the
                        ' year, moved one day later, and cut to the first 10 characters of its
                        ' default culture string.
                        abc = StringDecoder.Decode("") + (cba).ToString + StringDecoder.Decode("") + CDate(StringDecoder.Decode("5ĴȪ̲аԯ") + (cba).ToString).AddDays(1).ToString.Substring(0, 10) + StringDecoder.Decode("%ġ")
                        abc += rge
                    Else
                        ' This branch builds the same query text, but it also sets abc2, the
                        ' suffix appended to the axis, total and average labels.
                        abc = StringDecoder.Decode("") + (cba).ToString + StringDecoder.Decode("") + CDate(StringDecoder.Decode("5ĴȪ̲аԯ") + (cba).ToString).AddDays(1).ToString.Substring(0, 10) + StringDecoder.Decode("%ġ")
                        abc += rge
                        abc2 = StringDecoder.Decode("""↭")
                    End If
                    cmd = New SqlClient.SqlCommand(abc, AlleAnf)
                    ' The query runs again to read the value. DBNull becomes 0, so empty periods
                    ' still get a zero-height bar slot.
                    If IsDBNull(cmd.ExecuteScalar) Then
                        wert1 = 0
                    Else
                        wert1 = cmd.ExecuteScalar
                    End If
                    gesamt = gesamt + wert1
                    ' dr tracks the largest single period value. It later sets the top of the
                    ' axis.
                    If wert1 > dr Then dr = wert1
                    u = u + 1
                    wert(u) = wert1
                    bez(u) = (cba).ToString
                Next
            Else
                Dim cvon As DateTime
                cvon = ContractForm.diagnvvonpicker.Value
                ' Steps through months starting at the start picker's day, not at the first of the
                ' month. For example, a start of 15 Jan gives MonatsEnde 14 Feb, the query's upper
                ' bound 15 Feb, and the next step begins at 15 Feb.
                While cvon < ContractForm.diagnvbispicker.Value
                    MonatsEnde = cvon.AddMonths(1).AddDays(-1)
                    If ContractForm.diagnvanzahlradio.Checked = True Then
                        abc = StringDecoder.Decode("") + (cvon).ToString.Substring(0, 10) + StringDecoder.Decode("") + (MonatsEnde.AddDays(1).ToString.Substring(0, 10)) + StringDecoder.Decode("%ġ")
                        abc += rge
                    Else
                        abc = StringDecoder.Decode("") + (cvon).ToString.Substring(0, 10) + StringDecoder.Decode("") + (MonatsEnde.AddDays(1).ToString.Substring(0, 10)) + StringDecoder.Decode("%ġ")
                        abc += rge
                        abc2 = StringDecoder.Decode("""↭")
                    End If
                    cmd = New SqlClient.SqlCommand(abc, AlleAnf)
                    If IsDBNull(cmd.ExecuteScalar) Then
                        wert1 = 0
                    Else
                        wert1 = cmd.ExecuteScalar
                    End If
                    gesamt = gesamt + wert1
                    If wert1 > dr Then dr = wert1
                    u = u + 1
                    wert(u) = wert1
                    ' The label joins the month number and the last two digits of the year with a
                    ' decoded separator.
                    bez(u) = cvon.Month.ToString + StringDecoder.Decode(".") + cvon.Year.ToString.Substring(2, 2)
                    cvon = MonatsEnde.AddDays(1)
                End While
            End If
            ' summen
            gesamt = Math.Round(gesamt, 2)
            Dim uq As Decimal
            Dim fg As Int32
            Dim we As Int32
            Dim qw As Decimal
            Dim ga As String
            Dim lasch As Decimal
            ' Guards against dividing by zero when no period was queried. schrittweite is the
            ' average per period: a total of 1200 over 12 months gives 100.
            If u = 0 Then u = 1
            schrittweite = Math.Round(gesamt / u, 2)
            'maximalwert der anzahl oder summe aufrunden
            dr = Math.Round(dr, 0)
            ' Rounds the maximum up on its second digit and fills the remaining places with a
            ' decoded digit. For example, dr 57 gives fg 2, ga "5", we 8, ga "58", and no fill, so
            ' the axis top is 58.
            If dr >= 10 Then

                fg = dr.ToString.Length
                ga = dr.ToString.Substring(0, 1)
                we = CInt(dr.ToString.Substring(1, 1)) + 1
                ga = ga + we.ToString
                For i = 1 To fg - 2
                    ga = ga + StringDecoder.Decode("1")
                Next
                dr = CType(ga, Long)
            End If

            ' The axis has ten tick steps. lasch is the scale divisor and is forced to 1 when the
            ' maximum is 0, so the height formulas never divide by zero.
            qw = dr / 10
            lasch = dr
            If lasch = 0 Then lasch = 1
            ' The y axis runs at x 90 from y 20 to the baseline y 280. The usable bar height is
            ' 250 pixels.
            g.DrawLine(pen, 90, 20, 90, 280)
            g.DrawLine(pen, 86, 280, 760, 280)
            If ContractForm.SecondaryAverageCheckBox.Checked = True Then
                ' The average line sits at schrittweite times 250 divided by lasch above the
                ' baseline. For example, an average of 29 with lasch 58 draws it 125 pixels up.
                uq = (schrittweite * 250) / lasch
                g.DrawLine(penklein, 90, 280 - uq, 760, 280 - uq)
            End If
            ' Tick labels start at the axis top at y 30 and go down 25 pixels per step, with dr
            ' reduced by qw each time. The separately drawn label at y 256 marks the baseline with
            ' a decoded text.
            For stufe = 0 To 9
                g.DrawLine(pen, 86, 30 + stufe * 25, 90, 30 + stufe * 25)
                rect = New Rectangle(0, 6 + stufe * 25, 80, 30)
                Dim sf As New StringFormat
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Far
                g.DrawString(dr.ToString + abc2, ft, spr, rect, sf)
                g.DrawRectangle(Pens.Transparent, rect)
                dr = Math.Round(dr - qw, 0)
            Next
            rect = New Rectangle(0, 256, 80, 30)
            Dim sf1 As New StringFormat
            sf1.Alignment = StringAlignment.Far
            sf1.LineAlignment = StringAlignment.Far
            g.DrawString(StringDecoder.Decode("1") + abc2, ft, spr, rect, sf1)
            g.DrawRectangle(Pens.Transparent, rect)
            If u = 0 Then u = 1
            ' Bar width shares 650 pixels among u bars, leaving one pixel gap each. For u = 12,
            ' breite is CInt(53.17) = 53, so bar n starts at 91 + n + (n-1)*53 and is 52 pixels
            ' wide.
            breite = CInt((650 - u) / u)
            For anzahl = 1 To u
                uq = (wert(anzahl) * 250) / lasch
                Dim rectf As RectangleF = New RectangleF(91 + anzahl + ((anzahl - 1) * breite), 280 - uq, breite - 1, uq)
                ' Bars below the average use the second colour, and all others use the main bar
                ' colour.
                If wert(anzahl) < schrittweite Then
                    g.FillRectangle(hellblau, rectf)
                Else
                    g.FillRectangle(bb, rectf)
                End If
                ' Period and value captions are drawn only for fewer than 20 bars, because
                ' narrower bars leave no room for them.
                If u < 20 Then
                    rect = New Rectangle(91 + anzahl + (anzahl - 1) * breite, 275, breite - 1, 30)
                    Dim sf2 As New StringFormat
                    sf2.Alignment = StringAlignment.Center
                    sf2.LineAlignment = StringAlignment.Center
                    g.DrawString(bez(anzahl), ft, spr, rect, sf2)
                    g.DrawRectangle(Pens.Transparent, rect)
                    If ContractForm.diagnvwertecb.Checked = True Then
                        rect = New Rectangle(91 + anzahl + (anzahl - 1) * breite, 260, breite - 1, 22)
                        Dim sf3 As New StringFormat
                        sf3.Alignment = StringAlignment.Center
                        sf3.LineAlignment = StringAlignment.Center
                        ' Values are drawn in the background colour brush, so they appear as
                        ' cut-outs near the bottom of the bars.
                        g.DrawString(Math.Round(wert(anzahl), 2).ToString, ft, gruerase, rect, sf3)
                        g.DrawRectangle(Pens.Transparent, rect)
                    End If
                End If
            Next

            ' The two header boxes show the rounded total on the left and the per-period average
            ' on the right, each followed by the abc2 suffix.
            rect = New Rectangle(120, 5, 300, 20)
            Dim sf4 As New StringFormat
            sf4.Alignment = StringAlignment.Center
            sf4.LineAlignment = StringAlignment.Center
            g.DrawString(StringDecoder.Decode("") + (gesamt).ToString + abc2, ft, spr, rect, sf4)
            g.DrawRectangle(Pens.Transparent, rect)
            rect = New Rectangle(420, 5, 300, 20)
            Dim sf5 As New StringFormat
            sf5.Alignment = StringAlignment.Center
            sf5.LineAlignment = StringAlignment.Center
            g.DrawString(StringDecoder.Decode("") + schrittweite.ToString + abc2, ft, spr, rect, sf5)
            g.DrawRectangle(Pens.Transparent, rect)
            ' The connection is closed only on the success path, after the picture box has
            ' received the new bitmap.
            ContractForm.SecondaryDiagramBox.Image = Bitm
            AlleAnf.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs one non-query per chart setting on a single connection, in a fixed order. The settings
    ''' are the four label colours as ARGB integers, four two-way options, the article filter, and
    ''' the two picker dates. No transaction wraps them, so a failure stops the later commands while
    ''' the earlier ones stay applied.
    ''' </summary>
    Public Sub SaveDiagramSettings2()
        Try
            Dim cl As SqlClient.SqlCommand
            Dim AlleAnf As SqlClient.SqlConnection
            Dim Cb As SqlClient.SqlConnectionStringBuilder
            Dim schmarrn As String
            AlleAnf = New SqlClient.SqlConnection
            Cb = New SqlClient.SqlConnectionStringBuilder
            schmarrn = StringDecoder.Decode("")
            Cb.DataSource = ContractForm.ServerName
            Cb.InitialCatalog = ContractForm.DatabaseName
            Cb.IntegratedSecurity = False
            Cb.UserID = ContractForm.UserName
            Cb.Password = ContractForm.Password
            AlleAnf.ConnectionString = Cb.ConnectionString
            AlleAnf.Open()
            ' ToArgb stores each colour as one signed 32-bit integer, embedded as text between two
            ' decoded fragments.
            cl = New SqlClient.SqlCommand(StringDecoder.Decode("") + ContractForm.diagnvbalken1lab.BackColor.ToArgb.ToString + StringDecoder.Decode(""), AlleAnf)
            ' schmarrn is reused both as the command text and as the holder of the affected-row
            ' count, which VB converts to a string.
            schmarrn = cl.ExecuteNonQuery
            cl = New SqlClient.SqlCommand(StringDecoder.Decode("") + ContractForm.diagnvbalken2lab.BackColor.ToArgb.ToString + StringDecoder.Decode(""), AlleAnf)
            schmarrn = cl.ExecuteNonQuery
            cl = New SqlClient.SqlCommand(StringDecoder.Decode("") + ContractForm.SecondaryCaptionLabel.BackColor.ToArgb.ToString + StringDecoder.Decode(""), AlleAnf)
            schmarrn = cl.ExecuteNonQuery
            cl = New SqlClient.SqlCommand(StringDecoder.Decode("") + ContractForm.diagnvhintergrundlab.BackColor.ToArgb.ToString + StringDecoder.Decode(""), AlleAnf)
            schmarrn = cl.ExecuteNonQuery
            ' For each checkbox or radio option, one of two complete decoded commands is chosen
            ' and then executed.
            If ContractForm.diagnvmonatradio.Checked = True Then
                schmarrn = StringDecoder.Decode("")
            Else
                schmarrn = StringDecoder.Decode("")
            End If
            cl = New SqlClient.SqlCommand(schmarrn, AlleAnf)
            schmarrn = cl.ExecuteNonQuery
            If ContractForm.diagnvwertecb.Checked = True Then
                schmarrn = StringDecoder.Decode("")
            Else
                schmarrn = StringDecoder.Decode("")
            End If
            cl = New SqlClient.SqlCommand(schmarrn, AlleAnf)
            schmarrn = cl.ExecuteNonQuery
            If ContractForm.SecondaryAverageCheckBox.Checked = True Then
                schmarrn = StringDecoder.Decode("")
            Else
                schmarrn = StringDecoder.Decode("")
            End If
            cl = New SqlClient.SqlCommand(schmarrn, AlleAnf)
            schmarrn = cl.ExecuteNonQuery
            If ContractForm.diagnvsummeradio.Checked = True Then
                schmarrn = StringDecoder.Decode("")
            Else
                schmarrn = StringDecoder.Decode("")
            End If
            cl = New SqlClient.SqlCommand(schmarrn, AlleAnf)
            schmarrn = cl.ExecuteNonQuery
            ' The article value is saved only when the filter is checked and an item is actually
            ' selected. Quotes in it are doubled for the SQL literal.
            If ContractForm.diagnvartikelfiltercb.Checked = True And ContractForm.diagnvartikelnummercombo.SelectedIndex >= 0 Then
                schmarrn = StringDecoder.Decode("") + Replace(CStr(ContractForm.diagnvartikelnummercombo.SelectedItem), "'", "''") + StringDecoder.Decode("")
            Else
                schmarrn = StringDecoder.Decode("")
            End If
            cl = New SqlClient.SqlCommand(schmarrn, AlleAnf)
            schmarrn = cl.ExecuteNonQuery
            ' Each date is written as the first 10 characters of its default culture string, the
            ' same form the chart queries use.
            schmarrn = StringDecoder.Decode("") + ContractForm.diagnvvonpicker.Value.ToString.Substring(0, 10) + StringDecoder.Decode("")
            cl = New SqlClient.SqlCommand(schmarrn, AlleAnf)
            schmarrn = cl.ExecuteNonQuery
            schmarrn = StringDecoder.Decode("") + ContractForm.diagnvbispicker.Value.ToString.Substring(0, 10) + StringDecoder.Decode("")
            cl = New SqlClient.SqlCommand(schmarrn, AlleAnf)
            schmarrn = cl.ExecuteNonQuery
            AlleAnf.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

End Module
