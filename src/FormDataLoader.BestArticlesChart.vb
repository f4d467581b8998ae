Partial Module FormDataLoader
    '------------------Workaround zb Horizontalbalken-----------------------------
    Public Sub RenderDiagram()
        ' Draws a 780×315 bar chart from the rows of a query into a new Bitmap and assigns it to
        ' diagbadiagbox.Image. The colours come from the BackColor of the diagba label controls.
        ' Any exception is swallowed, and the picture box then keeps its previous image.
        Try
            Dim Diagramm As New Bitmap(780, 315)
            Dim gp As Graphics = Graphics.FromImage(Diagramm)
            Dim Hintergrundcolor As New SolidBrush(ContractForm.diagbahintergrundlab.BackColor)
            Dim Balkencolor As New SolidBrush(ContractForm.diagbabalken1lab.BackColor)
            Dim Linecolor As New Pen(ContractForm.diagbaschriftlab.BackColor, 1)
            Dim Linecolor2 As New Pen(ContractForm.diagbaschriftlab.BackColor, 0.5)
            Dim Font2 As New Font(StringDecoder.Decode(""), 7, FontStyle.Regular)
            Dim Font3 As New Font(StringDecoder.Decode(""), 7, FontStyle.Regular)
            Dim Brush2 As New SolidBrush(ContractForm.diagbaschriftlab.BackColor)
            Dim Brush3 As New SolidBrush(ContractForm.diagbahintergrundlab.BackColor)
            Dim anzahlwerte As Integer = 0
            Dim maxwert As Decimal = 0
            Dim maxwerteinheit As String = StringDecoder.Decode("")
            Dim anzahl_werte As Decimal = 0
            Dim einheitwert As String = StringDecoder.Decode("")
            Dim linienwert As Decimal = 0
            ' Rows are stored from index 1, so name and tage_ have room for 10 rows. An 11th row
            ' throws inside the read loop, and the outer catch ends the method without a new
            ' image.
            Dim werte(150) As Decimal
            Dim name(10) As String
            Dim tage_(10) As String
            Dim VerbindungD_u As New SqlClient.SqlConnection
            Dim builderD As SqlClient.SqlConnectionStringBuilder
            builderD = New SqlClient.SqlConnectionStringBuilder

            'testweise
            builderD.DataSource = ContractForm.ServerName
            builderD.InitialCatalog = ContractForm.DatabaseName
            builderD.IntegratedSecurity = False
            builderD.UserID = ContractForm.UserName
            builderD.Password = ContractForm.Password
            VerbindungD_u.ConnectionString = builderD.ConnectionString
            VerbindungD_u.Open()
            Dim titel As String = StringDecoder.Decode("")

            ' The background is filled first so that axes, bars and text are drawn on top of it.
            gp.FillRectangle(Hintergrundcolor, 0, 0, 780, 315)
            'GetDaten u. Werte bestimmen
            Dim sumwerte As Decimal = 0
            ' The three radio tests run in order, and each one that is checked overwrites titel,
            ' which is then used as the command text. Only the sum mode sets a unit suffix for the
            ' axis labels.
            If ContractForm.diagbaanzahltotalradio.Checked = True Then
                '------------------------DiagBa-Abfragen---------------------------------
                '--------------------------AntwortenTotal---------------------------------
                titel = StringDecoder.Decode("") + ContractForm.PrimaryCountComboBox.SelectedItem
                titel = titel & StringDecoder.Decode("")
                ' The dates are the first 10 characters of the picker values' ToString, and the
                ' end date is moved forward by one day. Those 10 characters only hold the date
                ' when the current culture puts it there.
                titel = titel & StringDecoder.Decode("") & ContractForm.diagbavonpicker.Value.ToString.Substring(0, 10) & StringDecoder.Decode("") & ContractForm.diagbabispicker.Value.Date.AddDays(1).ToString.Substring(0, 10) & StringDecoder.Decode("")
                titel = titel & StringDecoder.Decode("")
            End If
            If ContractForm.PrimaryCountRadio.Checked = True Then
                '--------------------------AntwortenTotal---------------------------------
                titel = StringDecoder.Decode("") + ContractForm.PrimaryCountComboBox.SelectedItem
                titel = titel & StringDecoder.Decode("")
                titel = titel & StringDecoder.Decode("") & ContractForm.diagbavonpicker.Value.ToString.Substring(0, 10) & StringDecoder.Decode("") & ContractForm.diagbabispicker.Value.Date.AddDays(1).ToString.Substring(0, 10) & StringDecoder.Decode("")
                titel = titel & StringDecoder.Decode("")
            End If

            If ContractForm.diagbasummeradio.Checked = True Then
                '--------------------------AntwortenTotal---------------------------------
                titel = StringDecoder.Decode("") + ContractForm.PrimaryCountComboBox.SelectedItem
                titel = titel & StringDecoder.Decode("")
                titel = titel & StringDecoder.Decode("") & ContractForm.diagbavonpicker.Value.ToString.Substring(0, 10) & StringDecoder.Decode("") & ContractForm.diagbabispicker.Value.Date.AddDays(1).ToString.Substring(0, 10) & StringDecoder.Decode("")
                titel = titel & StringDecoder.Decode("")
                maxwerteinheit = StringDecoder.Decode("""↭")
            End If

            '-----------------------------------------------------------------
            Dim BefehlDiag As New SqlClient.SqlCommand(titel, VerbindungD_u)
            Dim TabelleU_u As SqlClient.SqlDataReader = BefehlDiag.ExecuteReader()
            Do While TabelleU_u.Read()
                If ContractForm.diagbasummeradio.Checked = True Then
                    ' Sum mode reads a different column than the two count modes. For every row,
                    ' the value is added to sumwerte, can raise maxwert, and is stored at the next
                    ' 1-based index.
                    anzahl_werte = TabelleU_u.Item(StringDecoder.Decode("vűɮͯѤ"))
                Else
                    anzahl_werte = TabelleU_u.Item(StringDecoder.Decode(""))
                End If

                sumwerte += anzahl_werte
                If anzahl_werte > maxwert Then
                    maxwert = anzahl_werte
                End If

                anzahlwerte += 1
                werte(anzahlwerte) = anzahl_werte
                name(anzahlwerte) = TabelleU_u.Item(StringDecoder.Decode("")).ToString
                tage_(anzahlwerte) = TabelleU_u.Item(StringDecoder.Decode("jŢɯͤ")).ToString
            Loop
            TabelleU_u.Close()
            VerbindungD_u.Close()
            ' This day count is only used as the divisor of the percentage in the sum legend.
            Dim Anzahltage As Decimal = GetSumBetweenDates(ContractForm.diagbavonpicker.Value.Date, ContractForm.diagbabispicker.Value.Date)
            sumwerte = Math.Round(sumwerte, 2)
            maxwert = Math.Round(maxwert, 0)

            ' The axis top is rounded up by keeping the first digit, raising the second digit by 1
            ' and appending one fixed string per remaining digit before CLng. For example, 34
            ' gives 35. When the second digit is 9, _mod is 10, so two characters are appended at
            ' that place.
            If maxwert >= 10 Then
                Dim _lengnow As Integer = maxwert.ToString.Length
                einheitwert = maxwert.ToString.Substring(0, 1)
                Dim _mod As Integer = CInt(maxwert.ToString.Substring(1, 1)) + 1
                einheitwert += _mod.ToString
                For i = 1 To _lengnow - 2
                    einheitwert += StringDecoder.Decode("1")
                Next
                maxwert = CLng(einheitwert)
            End If

            ' Each of the ten axis steps is a tenth of the top value. With a top of 35 the step is
            ' 3.5, and rounding each label to a whole number with banker's rounding gives 35, 32,
            ' 28, 24, 20, 16, 12, 8, 4, 0.
            linienwert = maxwert / 10
            ' einheit must be captured here, because the label loop below lowers maxwert step by
            ' step. It is forced to 1 when the top is 0 so that the bar-height division never
            ' divides by zero.
            Dim einheit As Decimal = maxwert
            If einheit = 0 Then
                einheit = 1
            End If
            'Styles
            gp.DrawLine(Linecolor, 90, 80, 90, 280)  'Vert
            gp.DrawLine(Linecolor, 86, 280, 760, 280)  'Hor
            '
            'Einteilungen-----------------------------------------------------------
            Dim h As Integer = 0
            ' Ten ticks are drawn every 20 px from y=80. Each label is right-aligned in an 80 px
            ' box that ends just below its tick.
            Do Until h = 10 'Kopf u. Fuss weg
                gp.DrawLine(Linecolor, 86, 80 + (h * 20), 90, 80 + (h * 20))
                Dim r2 As New Rectangle(0, 56 + (h * 20), 80, 30)
                Dim sf2 As New StringFormat
                sf2.Alignment = StringAlignment.Far
                sf2.LineAlignment = StringAlignment.Far
                gp.DrawString(maxwert.ToString + maxwerteinheit, Font2, Brush2, r2, sf2)
                gp.DrawRectangle(Pens.Transparent, r2)
                maxwert = Math.Round(maxwert - linienwert, 0)
                h = h + 1
            Loop
            '0-Anteil
            Dim r21 As New Rectangle(0, 256, 80, 30)
            Dim sf21 As New StringFormat
            sf21.Alignment = StringAlignment.Far
            sf21.LineAlignment = StringAlignment.Far
            gp.DrawString(StringDecoder.Decode("1") + maxwerteinheit, Font2, Brush2, r21, sf21)
            gp.DrawRectangle(Pens.Transparent, r21)
            '----------------------------------------------------------------------
            If anzahlwerte = 0 Then anzahlwerte = 1
            ' The / operator yields a Double, which is rounded to even when stored in the Long.
            ' For example, 4 bars give 646/4 = 161.5, which becomes 162. The bars then start at x
            ' = 92, 255, 418 and 581 and leave a 1 px gap.
            Dim balkenbreite As Long = (650 - anzahlwerte) / anzahlwerte
            'Balkenmässig
            For i = 1 To anzahlwerte
                ' The height works out to werte*200/einheit, so a value equal to einheit fills the
                ' full 200 px between y=280 and y=80. For example, 14 against 35 gives 80 px.
                Dim wertt As Decimal = ((((werte(i) * 250) / einheit) / 5) * 4)
                Dim r3 As New System.Drawing.RectangleF(91 + i + ((i - 1) * balkenbreite), CType(280 - wertt, Single), balkenbreite - 1, CType(wertt, Single))
                gp.FillRectangle(Balkencolor, r3)
                'Balkeneinteilung
                Dim rechtEck As New Rectangle(91 + i + ((i - 1) * balkenbreite), 275, balkenbreite - 1, 30)
                Dim format As New System.Drawing.StringFormat
                'zentriert.
                format.Alignment = StringAlignment.Center
                format.LineAlignment = StringAlignment.Center
                gp.DrawString(name(i), Font2, Brush2, rechtEck, format)
                gp.DrawRectangle(Pens.Transparent, rechtEck)
                'Wert über Balken
                If ContractForm.diagbawertecb.Checked = True Then
                    Dim rechtEck2 As New Rectangle(91 + i + ((i - 1) * balkenbreite), 260, balkenbreite - 1, 22)
                    Dim format2 As New System.Drawing.StringFormat
                    'zentriert.
                    format2.Alignment = StringAlignment.Center
                    format2.LineAlignment = StringAlignment.Center
                    ' The value is drawn in the background colour at y=260, inside the lower end
                    ' of its own bar.
                    gp.DrawString(Math.Round(werte(i), 2).ToString, Font2, Brush3, rechtEck2, format2)
                    gp.DrawRectangle(Pens.Transparent, rechtEck2)
                End If
            Next
            'Legende
            If ContractForm.diagbalegendecb.Checked = True Then
                Dim legx As Long = 0
                Dim legy As Long = 0
                ' The legend splits into two columns of werr = ceiling(n/2) entries. For example,
                ' 5 rows put entries 1 to 3 at x=100 and entries 4 and 5 at x=420.
                Dim werr As Integer = Math.Ceiling(anzahlwerte / 2)
                For i = 1 To anzahlwerte
                    If legy = werr Then
                        legy = 0
                        legx = 1
                    End If
                    Dim recht5 As New Rectangle(100 + (legx * 320), 10 + (legy * 12), 300, 20)
                    Dim format5 As New System.Drawing.StringFormat
                    format5.Alignment = StringAlignment.Near
                    format5.LineAlignment = StringAlignment.Near
                    Dim wert As String = i.ToString
                    If wert.Length = 1 Then wert = StringDecoder.Decode("1") + wert
                    ' A failure to draw one legend entry is ignored, so the remaining entries are
                    ' still drawn.
                    Try
                        gp.DrawString(wert + StringDecoder.Decode("#ĸȡ") + name(i) + StringDecoder.Decode("#įȡ") + tage_(i), Font2, Brush2, recht5, format5)
                        gp.DrawRectangle(Pens.Transparent, recht5)
                    Catch 'praktisch fehler vermeiden.
                    End Try
                    legy = legy + 1
                Next
                'Summewerte Diagba>Summerun
                If ContractForm.diagbasummeradio.Checked = True Then
                    ' The sum line goes two rows below the last legend row. After 5 entries, legy
                    ' is 2 and the y position is 10+4*12 = 58.
                    Dim recht7 As New Rectangle(420, 10 + ((legy + 2) * 12), 300, 20)
                    Dim format7 As New System.Drawing.StringFormat
                    format7.Alignment = StringAlignment.Near
                    format7.LineAlignment = StringAlignment.Near
                    Dim prozent As Decimal
                    Try
                        ' Decimal division by a day count of 0 throws, and the percentage is then
                        ' shown as 0.
                        prozent = Math.Round((sumwerte / Anzahltage) * 100, 0)
                    Catch ex As Exception
                        prozent = 0
                    End Try

                    Dim wert As String = StringDecoder.Decode("") & sumwerte.ToString & StringDecoder.Decode("₨ģȿ̡") & prozent.ToString & StringDecoder.Decode("")
                    gp.DrawString(wert, Font3, Brush2, recht7, format7)
                    gp.DrawRectangle(Pens.Transparent, recht7)
                End If
            End If
            ContractForm.diagbadiagbox.Image = Diagramm
        Catch ex As Exception
        End Try
    End Sub
End Module
