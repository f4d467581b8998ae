Imports System.Data.SqlClient

Partial Module FormDataLoader


    ''' <summary>
    ''' Draws a line chart on a 780 by 315 bitmap that compares up to four article selections from
    ''' ContractForm over the range of its two date pickers, either per year or per month-long
    ''' period, and shows it in the form's picture box. For each ticked article checkbox it runs one
    ''' scalar SQL query per period on a single connection, built from the form's server, database
    ''' and login. Results go into a shared values grid, and one maximum is tracked across all
    ''' series. That maximum is then rounded up to a common y-scale, ten tick labels are drawn down
    ''' from it, and each series is drawn as line segments joining column centres. Any exception
    ''' goes to ReportError.
    ''' </summary>
    Public Sub DrawArticleChart()
        Try
            ' currentYear drives the yearly loop. valueCount counts the periods of the series
            ' being filled and is reset for each series, so after the last ticked series it holds
            ' the column count that the drawing step uses.
            Dim currentYear, valueCount As Integer
            ' seriesCount is the slot of the last series filled. Slots start at 1, so index 0 of
            ' seriesPens and of values is never used.
            Dim seriesCount As Long = 0
            ' Every coordinate drawn below assumes this 780 by 315 canvas.
            Dim chartBitmap As New Bitmap(780, 315)
            Dim g As Graphics = Graphics.FromImage(chartBitmap)
            ' unitText is appended after every y-axis label, including the bottom one.
            Dim unitText As String = StringDecoder.Decode("")
            Dim sql As String
            ' Background and text colours are read from the BackColor of labels on ContractForm,
            ' so recolouring those labels restyles the chart.
            Dim backgroundBrush As New SolidBrush(My.Forms.ContractForm.diagavahintergrundlab.BackColor)
            ' Holds five elements, 0 to 4. One pen is created per ticked series, at the index
            ' equal to that series' slot number.
            Dim seriesPens As Pen() = New Pen(4) {}
            Dim axisPen As Pen = New Pen(My.Forms.ContractForm.diagavaschriftlab.BackColor, 1)
            Dim thinPen As Pen = New Pen(My.Forms.ContractForm.diagavaschriftlab.BackColor, 0.5)
            Dim labelFont As Font = New Font(StringDecoder.Decode(""), 7, FontStyle.Regular)
            Dim textBrush As New SolidBrush(My.Forms.ContractForm.diagavaschriftlab.BackColor)
            Dim fillBrush As New SolidBrush(My.Forms.ContractForm.diagavahintergrundlab.BackColor)
            ' maxValue starts at zero, so negative results never raise it. If every result is zero
            ' or null it stays zero, which scaleMax handles further down.
            Dim maxValue As New Decimal
            Dim value As New Decimal
            Dim maxText As String = StringDecoder.Decode("")
            Dim stepValue As New Decimal
            ' Rows 1 to 4 are series slots and columns 1 to 150 are periods. A range that yields
            ' more than 150 periods indexes past the end and raises, which ends in the Catch.
            Dim values As Decimal(,) = New Decimal(4, 150) {}
            ' All series share these labels. Each series rewrites them from index 1, and since
            ' every series walks the same picker range, the final labels are the same whichever
            ' series wrote them last.
            Dim columnLabels As String() = New String(150) {}
            Dim connection As New SqlConnection
            Dim builder As New SqlConnectionStringBuilder
            Dim command As SqlCommand

            ' Uses a SQL login rather than integrated security, with every value taken from
            ' ContractForm. The connection is opened once and reused by every query below.
            builder.DataSource = My.Forms.ContractForm.ServerName
            builder.InitialCatalog = My.Forms.ContractForm.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = My.Forms.ContractForm.UserName
            builder.Password = My.Forms.ContractForm.Password
            connection.ConnectionString = builder.ConnectionString
            connection.Open()

            'Rechteck für Diagramm
            g.FillRectangle(backgroundBrush, 0, 0, 780, 315)


            ' First series. A series block increments seriesCount only when its checkbox is
            ' ticked, so slots are packed in the order of ticked boxes: if only box 3 is ticked,
            ' it fills slot 1 with the colour of label 3.
            If My.Forms.ContractForm.diagavaartikelnummer1cb.Checked = True Then
                seriesCount = seriesCount + 1
                seriesPens(seriesCount) = New Pen(My.Forms.ContractForm.diagavaartikelnummer1label.BackColor, 2)
                ' Resets the column counter so this series' values start at column 1.
                valueCount = 0

                Dim queryParts As String()
                Dim monthStart, monthEnd As Date

                ' The year radio selects one column per calendar year. Otherwise the range is
                ' split into month-long periods starting at the "from" picker's day.
                If (My.Forms.ContractForm.diagavajahrradio.Checked = True) Then
                    'Auswertung nach Jahren
                    For currentYear = My.Forms.ContractForm.diagavavonpicker.Value.Year To My.Forms.ContractForm.diagavabispicker.Value.Year
                        'Rechnungsbetrag ausrechnen
                        queryParts = New String(4) {}
                        ' The yearly query is five parts joined in order: decoded text, the year,
                        ' decoded text, a date derived from the year, and decoded text. The
                        ' article filter is appended afterwards.
                        queryParts(0) = StringDecoder.Decode("")
                        queryParts(1) = currentYear.ToString
                        queryParts(2) = StringDecoder.Decode("")
                        ' CDate parses the decoded prefix joined with the year under the current
                        ' culture. After AddDays(1), the first 10 characters of ToString keep only
                        ' the date part, which relies on the culture's date form being ten
                        ' characters long.
                        queryParts(3) = CDate(StringDecoder.Decode("5ĴȪ̲аԯ") & currentYear.ToString).AddDays(+1).ToString.Substring(0, 10)
                        queryParts(4) = StringDecoder.Decode("%ġ")
                        ' Next the selected combo item is appended with each single quote doubled,
                        ' so it stays inside one SQL string literal. If the combo has no
                        ' selection, SelectedItem is Nothing and ToString throws, which lands in
                        ' the Catch.
                        sql = String.Concat(queryParts)
                        'Artikelnummer / Suchtext einsetzen für Such - In
                        sql = sql & StringDecoder.Decode("") & My.Forms.ContractForm.diagavaartikelnummer1combo.SelectedItem.ToString.Replace("'", "''") & StringDecoder.Decode("&")
                        command = New SqlClient.SqlCommand(sql, connection)
                        ' A DBNull result is stored as zero so the period still gets a column. If
                        ' no row comes back, ExecuteScalar gives Nothing, which IsDBNull rejects,
                        ' and CDec turns that into 0 as well.
                        If (IsDBNull(command.ExecuteScalar)) Then
                            value = 0
                        Else
                            value = CDec(command.ExecuteScalar)
                        End If

                        'Falls neues Maximum erreicht, diese setzten
                        If (value > maxValue) Then

                            ' This maximum is shared by all four series blocks, so every series is
                            ' drawn against one common y-scale.
                            maxValue = value
                        End If

                        'Alle Werte zwischenspeichern
                        valueCount = valueCount + 1
                        ' Stores the value at [slot, column] with columns numbered from 1, and
                        ' labels the column with the year.
                        values(seriesCount, valueCount) = value
                        columnLabels(valueCount) = currentYear.ToString
                    Next
                Else
                    'Monatsauswertung
                    monthStart = My.Forms.ContractForm.diagavavonpicker.Value
                    ' Runs while the period start is before the "to" picker value, time of day
                    ' included, so the last period may extend past the "to" date.
                    Do While monthStart < My.Forms.ContractForm.diagavabispicker.Value
                        ' A period ends one day before the same day of the next month, and the
                        ' next one starts the day after. A start on the 15th covers through the
                        ' 14th of the next month. A start on the 31st before a 28-day month is
                        ' clamped by AddMonths to the 28th, so the period ends on the 27th and
                        ' later periods start on the 28th.
                        monthEnd = monthStart.AddMonths(1).AddDays(-1)
                        'Rechnungsbetrag ausrechnen
                        queryParts = New String(4) {}
                        ' The monthly query has the same five-part shape as the yearly one. Its
                        ' bounds are the period start and the day after the period end, each cut
                        ' to the first 10 characters of ToString.
                        queryParts(0) = StringDecoder.Decode(vbLf & "ĝț̓ЖԀٓ܁ࠄझੇଞంടข༞ကᄇሉጃᐋᕊᘎᜇ" & ChrW(&H180F) & "ᤇᨺ᭷ᱽᴚḉἕ—ⅸ∧⌹␦┽☧✻⠾⤾⨪⬠Ɑⴅ⸅⼄「ㄚ㉧㌌㐊㔍㘍㝢㠳㤥㩜㭖㱓㵉㹕㽝䁜䅖䈗䍹䑻䔔䙃䝝䡂䥙䩛䭇䱂䵂乎佄倇党剂卅呍啊噖坌塆奓婶孺尠嵮幾役恱慶扢捸摲敱晽朼桸楴樯歙汅浉湙潏瀩煬牦獲瑰畩瘽眿砦")
                        queryParts(1) = monthStart.ToString.Substring(0, 10)
                        queryParts(2) = StringDecoder.Decode("")
                        ' The upper bound is the day after monthEnd, which equals the next
                        ' period's start, so consecutive periods meet without a gap.
                        queryParts(3) = monthEnd.AddDays(+1).ToString.Substring(0, 10)
                        queryParts(4) = StringDecoder.Decode("%ġ")
                        sql = String.Concat(queryParts)
                        'Artikelnummer / Suchtext einsetzen für Such - In

                        sql = sql & StringDecoder.Decode("") & My.Forms.ContractForm.diagavaartikelnummer1combo.SelectedItem.ToString.Replace("'", "''") & StringDecoder.Decode("&")
                        command = New SqlClient.SqlCommand(sql, connection)

                        If (IsDBNull(command.ExecuteScalar)) Then
                            value = 0
                        Else
                            value = CDec(command.ExecuteScalar)
                        End If

                        'Falls neues Maximum erreicht, diese setzten
                        If (value > maxValue) Then

                            maxValue = value
                        End If

                        'Alle Werte zwischenspeichern
                        valueCount = valueCount + 1
                        values(seriesCount, valueCount) = value
                        ' The label is the month number without a leading zero, a decoded
                        ' separator, and the year's last two digits; March gives "3", the
                        ' separator, then the two-digit year.
                        columnLabels(valueCount) = monthStart.Month.ToString & StringDecoder.Decode(".") & monthStart.Year.ToString.Substring(2, 2)
                        ' Advancing from monthEnd rather than adding a month to monthStart keeps
                        ' the periods contiguous, even after the day-of-month clamping described
                        ' above.
                        monthStart = monthEnd.AddDays(1)
                    Loop
                End If
            End If

            ' Second series: same steps as the first, using combo 2 and label 2. Its slot is 1 or
            ' 2, depending on whether box 1 was ticked.
            If My.Forms.ContractForm.diagavaartikelnummer2cb.Checked = True Then
                seriesCount = seriesCount + 1
                seriesPens(seriesCount) = New Pen(My.Forms.ContractForm.diagavaartikelnummer2label.BackColor, 2)
                valueCount = 0

                'Weiter gehts mit dem Checkbox 2
                Dim queryParts As String()
                Dim monthStart, monthEnd As Date
                If (My.Forms.ContractForm.diagavajahrradio.Checked = True) Then
                    'Auswertung nach Jahren
                    For currentYear = My.Forms.ContractForm.diagavavonpicker.Value.Year To My.Forms.ContractForm.diagavabispicker.Value.Year
                        'Rechnungsbetrag ausrechnen
                        queryParts = New String(4) {}
                        queryParts(0) = StringDecoder.Decode("")
                        queryParts(1) = currentYear.ToString
                        queryParts(2) = StringDecoder.Decode("")
                        queryParts(3) = CDate(StringDecoder.Decode("5ĴȪ̲аԯ") & currentYear.ToString).AddDays(+1).ToString.Substring(0, 10)
                        queryParts(4) = StringDecoder.Decode("%ġ")
                        sql = String.Concat(queryParts)
                        'Artikelnummer / Suchtext einsetzen für Such - In
                        sql = sql & StringDecoder.Decode("") & My.Forms.ContractForm.diagavaartikelnummer2combo.SelectedItem.ToString.Replace("'", "''") & StringDecoder.Decode("&")

                        command = New SqlClient.SqlCommand(sql, connection)

                        If (IsDBNull(command.ExecuteScalar)) Then
                            value = 0
                        Else
                            value = CDec(command.ExecuteScalar)
                        End If

                        'Falls neues Maximum erreicht, diese setzten
                        If (value > maxValue) Then

                            maxValue = value
                        End If

                        'Alle Werte zwischenspeichern
                        valueCount = valueCount + 1
                        values(seriesCount, valueCount) = value
                        columnLabels(valueCount) = currentYear.ToString
                    Next
                Else
                    'Monatsauswertung
                    monthStart = My.Forms.ContractForm.diagavavonpicker.Value
                    Do While monthStart < My.Forms.ContractForm.diagavabispicker.Value
                        monthEnd = monthStart.AddMonths(1).AddDays(-1)
                        'Rechnungsbetrag ausrechnen
                        queryParts = New String(4) {}
                        queryParts(0) = StringDecoder.Decode(vbLf & "ĝț̓ЖԀٓ܁ࠄझੇଞంടข༞ကᄇሉጃᐋᕊᘎᜇ" & ChrW(&H180F) & "ᤇᨺ᭷ᱽᴚḉἕ—ⅸ∧⌹␦┽☧✻⠾⤾⨪⬠Ɑⴅ⸅⼄「ㄚ㉧㌌㐊㔍㘍㝢㠳㤥㩜㭖㱓㵉㹕㽝䁜䅖䈗䍹䑻䔔䙃䝝䡂䥙䩛䭇䱂䵂乎佄倇党剂卅呍啊噖坌塆奓婶孺尠嵮幾役恱慶扢捸摲敱晽朼桸楴樯歙汅浉湙潏瀩煬牦獲瑰畩瘽眿砦")
                        queryParts(1) = monthStart.ToString.Substring(0, 10)
                        queryParts(2) = StringDecoder.Decode("")
                        queryParts(3) = monthEnd.AddDays(+1).ToString.Substring(0, 10)
                        queryParts(4) = StringDecoder.Decode("%ġ")
                        sql = String.Concat(queryParts)
                        'Artikelnummer / Suchtext einsetzen für Such - In
                        sql = sql & StringDecoder.Decode("") & My.Forms.ContractForm.diagavaartikelnummer2combo.SelectedItem.ToString.Replace("'", "''") & StringDecoder.Decode("&")

                        command = New SqlClient.SqlCommand(sql, connection)

                        If (IsDBNull(command.ExecuteScalar)) Then
                            value = 0
                        Else
                            value = CDec(command.ExecuteScalar)
                        End If

                        'Falls neues Maximum erreicht, diese setzten
                        If (value > maxValue) Then

                            maxValue = value
                        End If

                        'Alle Werte zwischenspeichern
                        valueCount = valueCount + 1
                        values(seriesCount, valueCount) = value
                        columnLabels(valueCount) = monthStart.Month.ToString & StringDecoder.Decode(".") & monthStart.Year.ToString.Substring(2, 2)
                        monthStart = monthEnd.AddDays(1)
                    Loop
                End If
            End If

            ' Third series, using combo 3 and label 3. It lands in slot 1, 2 or 3, depending on
            ' how many earlier boxes were ticked.
            If My.Forms.ContractForm.diagavaartikelnummer3cb.Checked = True Then
                seriesCount = seriesCount + 1
                seriesPens(seriesCount) = New Pen(My.Forms.ContractForm.diagavaartikelnummer3label.BackColor, 2)
                valueCount = 0

                'Weiter gehts mit dem Checkbox 3
                Dim queryParts As String()
                Dim monthStart, monthEnd As Date
                If (My.Forms.ContractForm.diagavajahrradio.Checked = True) Then
                    'Auswertung nach Jahren
                    For currentYear = My.Forms.ContractForm.diagavavonpicker.Value.Year To My.Forms.ContractForm.diagavabispicker.Value.Year
                        'Rechnungsbetrag ausrechnen
                        queryParts = New String(4) {}
                        queryParts(0) = StringDecoder.Decode("")
                        queryParts(1) = currentYear.ToString
                        queryParts(2) = StringDecoder.Decode("")
                        queryParts(3) = CDate(StringDecoder.Decode("5ĴȪ̲аԯ") & currentYear.ToString).AddDays(+1).ToString.Substring(0, 10)
                        queryParts(4) = StringDecoder.Decode("%ġ")
                        sql = String.Concat(queryParts)
                        'Artikelnummer / Suchtext einsetzen für Such - In
                        sql = sql & StringDecoder.Decode("") & My.Forms.ContractForm.diagavaartikelnummer3combo.SelectedItem.ToString.Replace("'", "''") & StringDecoder.Decode("&")

                        command = New SqlClient.SqlCommand(sql, connection)

                        If (IsDBNull(command.ExecuteScalar)) Then
                            value = 0
                        Else
                            value = CDec(command.ExecuteScalar)
                        End If

                        'Falls neues Maximum erreicht, diese setzten
                        If (value > maxValue) Then

                            maxValue = value
                        End If

                        'Alle Werte zwischenspeichern
                        valueCount = valueCount + 1
                        values(seriesCount, valueCount) = value
                        columnLabels(valueCount) = currentYear.ToString
                    Next
                Else
                    'Monatsauswertung
                    monthStart = My.Forms.ContractForm.diagavavonpicker.Value
                    Do While monthStart < My.Forms.ContractForm.diagavabispicker.Value
                        monthEnd = monthStart.AddMonths(1).AddDays(-1)
                        'Rechnungsbetrag ausrechnen
                        queryParts = New String(4) {}
                        queryParts(0) = StringDecoder.Decode(vbLf & "ĝț̓ЖԀٓ܁ࠄझੇଞంടข༞ကᄇሉጃᐋᕊᘎᜇ" & ChrW(&H180F) & "ᤇᨺ᭷ᱽᴚḉἕ—ⅸ∧⌹␦┽☧✻⠾⤾⨪⬠Ɑⴅ⸅⼄「ㄚ㉧㌌㐊㔍㘍㝢㠳㤥㩜㭖㱓㵉㹕㽝䁜䅖䈗䍹䑻䔔䙃䝝䡂䥙䩛䭇䱂䵂乎佄倇党剂卅呍啊噖坌塆奓婶孺尠嵮幾役恱慶扢捸摲敱晽朼桸楴樯歙汅浉湙潏瀩煬牦獲瑰畩瘽眿砦")
                        queryParts(1) = monthStart.ToString.Substring(0, 10)
                        queryParts(2) = StringDecoder.Decode("")
                        queryParts(3) = monthEnd.AddDays(+1).ToString.Substring(0, 10)
                        queryParts(4) = StringDecoder.Decode("%ġ")
                        sql = String.Concat(queryParts)
                        'Artikelnummer / Suchtext einsetzen für Such - In
                        sql = sql & StringDecoder.Decode("") & My.Forms.ContractForm.diagavaartikelnummer3combo.SelectedItem.ToString.Replace("'", "''") & StringDecoder.Decode("&")

                        command = New SqlClient.SqlCommand(sql, connection)

                        If (IsDBNull(command.ExecuteScalar)) Then
                            value = 0
                        Else
                            value = CDec(command.ExecuteScalar)
                        End If

                        'Falls neues Maximum erreicht, diese setzten
                        If (value > maxValue) Then

                            maxValue = value
                        End If

                        'Alle Werte zwischenspeichern
                        valueCount = valueCount + 1
                        values(seriesCount, valueCount) = value
                        columnLabels(valueCount) = monthStart.Month.ToString & StringDecoder.Decode(".") & monthStart.Year.ToString.Substring(2, 2)
                        monthStart = monthEnd.AddDays(1)
                    Loop
                End If
            End If

            ' Fourth series, using combo 4 and label 4. It can reach slot 4, the last row of the
            ' values grid and the last pen index.
            If My.Forms.ContractForm.diagavaartikelnummer4cb.Checked = True Then
                seriesCount = seriesCount + 1
                seriesPens(seriesCount) = New Pen(My.Forms.ContractForm.diagavaartikelnummer4label.BackColor, 2)
                valueCount = 0

                'Weiter gehts mit dem Checkbox 4
                Dim queryParts As String()
                Dim monthStart, monthEnd As Date
                If (My.Forms.ContractForm.diagavajahrradio.Checked = True) Then
                    'Auswertung nach Jahren
                    For currentYear = My.Forms.ContractForm.diagavavonpicker.Value.Year To My.Forms.ContractForm.diagavabispicker.Value.Year
                        'Rechnungsbetrag ausrechnen
                        queryParts = New String(4) {}
                        queryParts(0) = StringDecoder.Decode("")
                        queryParts(1) = currentYear.ToString
                        queryParts(2) = StringDecoder.Decode("")
                        queryParts(3) = CDate(StringDecoder.Decode("5ĴȪ̲аԯ") & currentYear.ToString).AddDays(+1).ToString.Substring(0, 10)
                        queryParts(4) = StringDecoder.Decode("%ġ")
                        sql = String.Concat(queryParts)
                        'Artikelnummer / Suchtext einsetzen für Such - In
                        sql = sql & StringDecoder.Decode("") & My.Forms.ContractForm.diagavaartikelnummer4combo.SelectedItem.ToString.Replace("'", "''") & StringDecoder.Decode("&")

                        command = New SqlClient.SqlCommand(sql, connection)

                        If (IsDBNull(command.ExecuteScalar)) Then
                            value = 0
                        Else
                            value = CDec(command.ExecuteScalar)
                        End If

                        'Falls neues Maximum erreicht, diese setzten
                        If (value > maxValue) Then

                            maxValue = value
                        End If

                        'Alle Werte zwischenspeichern
                        valueCount = valueCount + 1
                        values(seriesCount, valueCount) = value
                        columnLabels(valueCount) = currentYear.ToString
                    Next
                Else
                    'Monatsauswertung
                    monthStart = My.Forms.ContractForm.diagavavonpicker.Value
                    Do While monthStart < My.Forms.ContractForm.diagavabispicker.Value
                        monthEnd = monthStart.AddMonths(1).AddDays(-1)
                        'Rechnungsbetrag ausrechnen
                        queryParts = New String(4) {}
                        queryParts(0) = StringDecoder.Decode(vbLf & "ĝț̓ЖԀٓ܁ࠄझੇଞంടข༞ကᄇሉጃᐋᕊᘎᜇ" & ChrW(&H180F) & "ᤇᨺ᭷ᱽᴚḉἕ—ⅸ∧⌹␦┽☧✻⠾⤾⨪⬠Ɑⴅ⸅⼄「ㄚ㉧㌌㐊㔍㘍㝢㠳㤥㩜㭖㱓㵉㹕㽝䁜䅖䈗䍹䑻䔔䙃䝝䡂䥙䩛䭇䱂䵂乎佄倇党剂卅呍啊噖坌塆奓婶孺尠嵮幾役恱慶扢捸摲敱晽朼桸楴樯歙汅浉湙潏瀩煬牦獲瑰畩瘽眿砦")
                        queryParts(1) = monthStart.ToString.Substring(0, 10)
                        queryParts(2) = StringDecoder.Decode("")
                        queryParts(3) = monthEnd.AddDays(+1).ToString.Substring(0, 10)
                        queryParts(4) = StringDecoder.Decode("%ġ")
                        sql = String.Concat(queryParts)
                        'Artikelnummer / Suchtext einsetzen für Such - In
                        sql = sql & StringDecoder.Decode("") & My.Forms.ContractForm.diagavaartikelnummer4combo.SelectedItem.ToString.Replace("'", "''") & StringDecoder.Decode("&")

                        command = New SqlClient.SqlCommand(sql, connection)

                        If (IsDBNull(command.ExecuteScalar)) Then
                            value = 0
                        Else
                            value = CDec(command.ExecuteScalar)
                        End If

                        'Falls neues Maximum erreicht, diese setzten
                        If (value > maxValue) Then

                            maxValue = value
                        End If

                        'Alle Werte zwischenspeichern
                        valueCount = valueCount + 1
                        values(seriesCount, valueCount) = value
                        columnLabels(valueCount) = monthStart.Month.ToString & StringDecoder.Decode(".") & monthStart.Year.ToString.Substring(2, 2)
                        monthStart = monthEnd.AddDays(1)
                    Loop
                End If
            End If

            'Maximumzahlen auf noch eine Kommerstelle und dann ganz runden
            If valueCount = 0 Then
                ' With no ticked series, or a range that yields no period, valueCount is 0.
                ' Forcing it to 1 keeps the later division by valueCount valid.
                valueCount = 1
            End If

            ' Rounds to a whole number. Decimal rounding here goes to the even neighbour at .5, so
            ' 12.5 becomes 12 and 13.5 becomes 14.
            maxValue = Math.Round(maxValue, 0)

            'Maximalzahl auf Nächst höhren auf ganze Zahl übernehmen
            If maxValue >= 10 Then
                ' Counts the digits of the rounded maximum, which the loop below uses to restore
                ' the number's length.
                Dim digitCount As Integer = maxValue.ToString.Length


                ' Takes the first two digits and adds one. For 4567 the digit count is 4 and "45"
                ' becomes 46, and the loop then appends the decoded text 4 - 2 = 2 times. If the
                ' first two digits are 99, this gives 100 and the result gains a digit.
                Dim leadingDigits As Integer = CInt(maxValue.ToString.Substring(0, 2)) + 1
                maxText = leadingDigits.ToString

                Dim digitIndex As Integer

                For digitIndex = 1 To digitCount - 2
                    maxText = maxText & StringDecoder.Decode("1")
                Next

                ' The assembled text is parsed as Long and becomes the new top of the scale. A
                ' maximum below 10 skips this block and keeps its rounded value.
                maxValue = CLng(maxText)
            End If

            ' The step is one tenth of the top label, so a top of 100 gives labels 100, 90, … 10
            ' on the ten ticks.
            stepValue = maxValue / 10
            ' scaleMax copies the top before the tick loop counts maxValue down, so plotting must
            ' use this copy. Setting it to 1 when zero avoids dividing by zero when every value is
            ' zero.
            Dim scaleMax As Decimal = maxValue
            If scaleMax = 0 Then
                scaleMax = 1
            End If

            'Längeneinteilungen machen
            g.DrawLine(axisPen, 90, 20, 90, 280)
            ' The y-axis runs at x=90 from y 20 to 280, and the x-axis at y=280 from x 86 to 760.
            ' The plot uses 250 px above the axis, so a value equal to scaleMax lands at y=30, the
            ' top tick.
            g.DrawLine(axisPen, 86, 280, 760, 280)

            Dim tick As Integer
            Dim labelRect As Rectangle
            Dim labelFormat As StringFormat

            ' Ten ticks at y = 30, 55, … 255, spaced 25 px apart, which is 250 divided by 10.
            For tick = 0 To 9


                g.DrawLine(axisPen, 86, 30 + (tick * 25), 90, 30 + (tick * 25))

                'Bezeichnungstext einfügen
                labelRect = New Rectangle(0, 6 + (tick * 25), 80, 30)
                ' Each label box is 80 px wide, left of the axis, with its bottom edge at 36 +
                ' tick*25. Right and bottom alignment put the text just beside its tick.
                labelFormat = New StringFormat

                labelFormat.Alignment = StringAlignment.Far
                labelFormat.LineAlignment = StringAlignment.Far

                ' Prints the current value of maxValue plus the unit. maxValue is then lowered for
                ' the next tick.
                g.DrawString(maxValue.ToString & unitText, labelFont, textBrush, labelRect, labelFormat)
                ' Drawn with a transparent pen, so it leaves no visible mark.
                g.DrawRectangle(Pens.Transparent, labelRect)
                ' Each label is one step lower, rounded to a whole number, so steps that aren't
                ' whole drift. A top of 46 gives step 4.6 and labels 46, 41, 36, 31, 26, 21, 16,
                ' 11, 6, 1.
                maxValue = Math.Round(maxValue - stepValue, 0)

            Next


            'Bezeichnungstext einfügen
            labelRect = New Rectangle(0, 256, 80, 30)
            ' The bottom label box ends at y 286, level with the x-axis, and shows the decoded
            ' text plus the unit.
            labelFormat = New StringFormat

            labelFormat.Alignment = StringAlignment.Far
            labelFormat.LineAlignment = StringAlignment.Far

            g.DrawString(StringDecoder.Decode("1") & unitText, labelFont, textBrush, labelRect, labelFormat)
            g.DrawRectangle(Pens.Transparent, labelRect)
            Dim columnWidth As Long
            Dim series, column As Integer
            Dim pointHeight As Decimal
            If valueCount = 0 Then
                valueCount = 1
            End If
            ' Splits 650 px among the columns, less one pixel per column. For 12 periods, 638 / 12
            ' = 53.17, which CInt makes 53.
            columnWidth = CInt((650 - valueCount) / valueCount)

            ' Draws slots 1 to seriesCount. With none ticked, only the axes and labels appear.
            For series = 1 To seriesCount
                For column = 1 To valueCount
                    pointHeight = (values(series, column) * 250) / scaleMax
                    'Durch Li Linie bzw. Komma doppelt wiegeben X, Y, X, Y
                    'y-achse
                    If column < valueCount Then

                        ' Joins the centre of column c to the centre of column c+1. Centre x is 91
                        ' + c + (c-1)*w + CInt(w/2), and y is 280 - value*250/scaleMax. With w=53,
                        ' CInt(26.5) is 26, so column 1 sits at x 118 and column 2 at x 172. The
                        ' end formula equals the next column's centre. The last column has no
                        ' successor, so a one-period series draws nothing.
                        g.DrawLine(seriesPens(series), 91 + column + ((column - 1) * columnWidth) + CInt(columnWidth / 2), 280 - (((values(series, column) * 250) / scaleMax)), 92 + column + (column * columnWidth) + CInt(columnWidth / 2), 280 - (values(series, column + 1) * 250) / scaleMax)
                    End If

                    'Text unter die einzelnen datenwerte einfügen
                    If valueCount < 20 Then

                        ' X labels are drawn only when there are fewer than 20 columns. Each box
                        ' starts at its column's left edge, is w-1 wide, and starts at y 275
                        ' across the axis. The same text is redrawn in place for every series.
                        labelRect = New Rectangle(91 + column + ((column - 1) * columnWidth), 275, columnWidth - 1, 30)
                        labelFormat = New StringFormat

                        labelFormat.Alignment = StringAlignment.Center
                        labelFormat.LineAlignment = StringAlignment.Center

                        g.DrawString(columnLabels(column), labelFont, textBrush, labelRect, labelFormat)
                        g.DrawRectangle(Pens.Transparent, labelRect)
                    End If
                Next

            Next

            ' The finished bitmap goes to the picture box only here, after all drawing; each call
            ' creates a new bitmap.
            My.Forms.ContractForm.diagavadiagbox.Image = chartBitmap

            connection.Close()
        Catch ex As Exception
            ' Connection, query, conversion and index failures all arrive here. A failure before
            ' the image is assigned leaves the previous chart in the picture box.
            ReportError(ex)
        End Try
    End Sub


End Module
