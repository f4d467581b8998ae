Partial Module FormDataLoader
    Public Sub CalculateInvoice()
        Dim agvfaktor, agvbrutto, agvnetto As Decimal
        Dim agvmwstzahl As Decimal = CType(zeefaktur.agvmwstlab.Text.Substring(0, zeefaktur.agvmwstlab.Text.Length - 1).Trim(), Decimal)
        Dim agvartikelanzahl As Long = CInt(zeefaktur.agvanzahltb.Text)
        Dim agvpreis As Decimal = CType(zeefaktur.agvpreistb.Text, Decimal)
        Dim agvarabatt As Decimal = CType(zeefaktur.agvarabatttb.Text, Decimal)
        Dim agvsrabatt As Decimal = CType(zeefaktur.agvsrabatttb.Text, Decimal)
        Dim agvmrabatt As Decimal = CType(zeefaktur.agvmrabatttb.Text, Decimal)
        Dim agvversandt As Decimal = CType(zeefaktur.agvversandtb.Text, Decimal)
        Dim agvsum1, agvsum2, agvsum3, agvsum4 As Decimal
        Try

            Dim agvcon As New SqlClient.SqlConnection
            Dim agvcom As SqlClient.SqlCommand
            Dim agvconstring As New SqlClient.SqlConnectionStringBuilder
            Dim agvartikel As String = StringDecoder.Decode("")
            Dim agvMaxAnzahl As Integer
            Dim agvlzebool As Boolean = False
            Dim agvVarLaufzeit As Integer
            Dim agvAnzahlPos As Integer

            agvconstring.DataSource = zeefaktur.DatabaseServer
            agvconstring.InitialCatalog = zeefaktur.DatabaseName
            agvconstring.IntegratedSecurity = False
            agvconstring.UserID = zeefaktur.DatabaseUser
            agvconstring.Password = zeefaktur.DatabasePassword
            agvcon.ConnectionString = agvconstring.ConnectionString
            agvcon.Open()

            agvartikel = zeefaktur.agvartikelcombo.SelectedItem.ToString
            agvAnzahlPos = 0

            agvcom = New SqlClient.SqlCommand(StringDecoder.Decode("") & agvartikel.Replace("'", "''") & StringDecoder.Decode("&"), agvcon)
            agvMaxAnzahl = agvcom.ExecuteScalar()

            If zeefaktur.agvrlcb01.Checked = True Then agvAnzahlPos += 1
            If zeefaktur.agvrlcb02.Checked = True Then agvAnzahlPos += 1
            If zeefaktur.agvrlcb03.Checked = True Then agvAnzahlPos += 1
            If zeefaktur.agvrlcb04.Checked = True Then agvAnzahlPos += 1
            If zeefaktur.agvrlcb05.Checked = True Then agvAnzahlPos += 1
            If zeefaktur.agvrlcb06.Checked = True Then agvAnzahlPos += 1
            If zeefaktur.agvrlcb07.Checked = True Then agvAnzahlPos += 1
            If zeefaktur.agvrlcb08.Checked = True Then agvAnzahlPos += 1
            If zeefaktur.agvrlcb09.Checked = True Then agvAnzahlPos += 1
            If zeefaktur.agvrlcb10.Checked = True Then agvAnzahlPos += 1
            If zeefaktur.agvrlcb11.Checked = True Then agvAnzahlPos += 1
            If zeefaktur.agvrlcb12.Checked = True Then agvAnzahlPos += 1

            agvfaktor = agvAnzahlPos / agvMaxAnzahl
            agvsum1 = agvartikelanzahl * agvpreis * agvfaktor
            zeefaktur.agvsum1lab.Text = FormatFixedLengthCode(agvsum1.ToString, 5, 2)
            agvsum2 = agvsum1 * agvarabatt / 100
            zeefaktur.agvsum2lab.Text = StringDecoder.Decode("/ġ") & FormatFixedLengthCode(agvsum2, 5, 2)
            agvsum3 = (agvsum1 - agvsum2) * agvsrabatt / 100
            zeefaktur.agvsum3lab.Text = StringDecoder.Decode("/ġ") & FormatFixedLengthCode(agvsum3, 5, 2)
            agvsum4 = (agvsum1 - agvsum2 - agvsum3) * agvmrabatt / 100
            zeefaktur.agvsum4lab.Text = StringDecoder.Decode("/ġ") & FormatFixedLengthCode(agvsum4, 5, 2)
            agvversandt = agvversandt * agvAnzahlPos
            zeefaktur.agvsum5lab.Text = FormatFixedLengthCode(agvversandt, 5, 2)


            If zeefaktur.agvnettolab1.Text = StringDecoder.Decode("") Then
                agvnetto = System.Math.Round(agvsum1 - agvsum2 - agvsum3 - agvsum4 + (agvversandt / (1 + (zeefaktur.flj / 100))), 2)
                zeefaktur.agvsumlabn.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                agvbrutto = System.Math.Round((agvsum1 - agvsum2 - agvsum3 - agvsum4) * (1 + (agvmwstzahl / 100)) + agvversandt, 2)
                zeefaktur.agvsumlabb.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
            Else
                agvnetto = (agvsum1 - agvsum2 - agvsum3 - agvsum4) / (1 + (agvmwstzahl / 100)) + (agvversandt / (1 + (zeefaktur.flj / 100)))
                zeefaktur.agvsumlabn.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                agvbrutto = (agvsum1 - agvsum2 - agvsum3 - agvsum4) + agvversandt
                zeefaktur.agvsumlabb.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
            End If

            zeefaktur.agvrlnettolab13.Text = zeefaktur.agvsumlabn.Text
            zeefaktur.agvrlbruttolab13.Text = zeefaktur.agvsumlabb.Text

            'laufzeit//////////////////////////////
            agvVarLaufzeit = zeefaktur.agvbeginnmonatcombo.SelectedIndex + 1 + zeefaktur.agvlaufzeitdauercombo.SelectedIndex

            If agvVarLaufzeit > 12 Then agvVarLaufzeit = agvVarLaufzeit - 12

            zeefaktur.agvrlnettolab01.Text = StringDecoder.Decode("4įȲ̱")
            zeefaktur.agvrlnettolab02.Text = StringDecoder.Decode("4įȲ̱")
            zeefaktur.agvrlnettolab03.Text = StringDecoder.Decode("4įȲ̱")
            zeefaktur.agvrlnettolab04.Text = StringDecoder.Decode("4įȲ̱")
            zeefaktur.agvrlnettolab05.Text = StringDecoder.Decode("4įȲ̱")
            zeefaktur.agvrlnettolab06.Text = StringDecoder.Decode("4įȲ̱")
            zeefaktur.agvrlnettolab07.Text = StringDecoder.Decode("4įȲ̱")
            zeefaktur.agvrlnettolab08.Text = StringDecoder.Decode("4įȲ̱")
            zeefaktur.agvrlnettolab09.Text = StringDecoder.Decode("4įȲ̱")
            zeefaktur.agvrlnettolab10.Text = StringDecoder.Decode("4įȲ̱")
            zeefaktur.agvrlnettolab11.Text = StringDecoder.Decode("4įȲ̱")
            zeefaktur.agvrlnettolab12.Text = StringDecoder.Decode("4įȲ̱")

            zeefaktur.agvrlbruttolab01.Text = StringDecoder.Decode("4įȲ̱")
            zeefaktur.agvrlbruttolab02.Text = StringDecoder.Decode("4įȲ̱")
            zeefaktur.agvrlbruttolab03.Text = StringDecoder.Decode("4įȲ̱")
            zeefaktur.agvrlbruttolab04.Text = StringDecoder.Decode("4įȲ̱")
            zeefaktur.agvrlbruttolab05.Text = StringDecoder.Decode("4įȲ̱")
            zeefaktur.agvrlbruttolab06.Text = StringDecoder.Decode("4įȲ̱")
            zeefaktur.agvrlbruttolab07.Text = StringDecoder.Decode("4įȲ̱")
            zeefaktur.agvrlbruttolab08.Text = StringDecoder.Decode("4įȲ̱")
            zeefaktur.agvrlbruttolab09.Text = StringDecoder.Decode("4įȲ̱")
            zeefaktur.agvrlbruttolab10.Text = StringDecoder.Decode("4įȲ̱")
            zeefaktur.agvrlbruttolab11.Text = StringDecoder.Decode("4įȲ̱")
            zeefaktur.agvrlbruttolab12.Text = StringDecoder.Decode("4įȲ̱")

            If zeefaktur.agvrechnungslegungscombo.SelectedIndex = 0 Then

                Select Case Date.Now.Date.ToString.Substring(3, 2)
                    Case StringDecoder.Decode("2İ")
                        zeefaktur.agvrlnettolab01.Visible = True
                        zeefaktur.agvrlnettolab01.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                        zeefaktur.agvrlbruttolab01.Visible = True
                        zeefaktur.agvrlbruttolab01.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End Select

                Select Case Date.Now.Date.ToString.Substring(3, 2)
                    Case StringDecoder.Decode("2ĳ")
                        zeefaktur.agvrlnettolab02.Visible = True
                        zeefaktur.agvrlnettolab02.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                        zeefaktur.agvrlbruttolab02.Visible = True
                        zeefaktur.agvrlbruttolab02.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End Select

                Select Case Date.Now.Date.ToString.Substring(3, 2)
                    Case StringDecoder.Decode("2Ĳ")
                        zeefaktur.agvrlnettolab03.Visible = True
                        zeefaktur.agvrlnettolab03.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                        zeefaktur.agvrlbruttolab03.Visible = True
                        zeefaktur.agvrlbruttolab03.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End Select

                Select Case Date.Now.Date.ToString.Substring(3, 2)
                    Case StringDecoder.Decode("2ĵ")
                        zeefaktur.agvrlnettolab04.Visible = True
                        zeefaktur.agvrlnettolab04.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                        zeefaktur.agvrlbruttolab04.Visible = True
                        zeefaktur.agvrlbruttolab04.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End Select

                Select Case Date.Now.Date.ToString.Substring(3, 2)
                    Case StringDecoder.Decode("2Ĵ")
                        zeefaktur.agvrlnettolab05.Visible = True
                        zeefaktur.agvrlnettolab05.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                        zeefaktur.agvrlbruttolab05.Visible = True
                        zeefaktur.agvrlbruttolab05.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End Select

                Select Case Date.Now.Date.ToString.Substring(3, 2)
                    Case StringDecoder.Decode("2ķ")
                        zeefaktur.agvrlnettolab06.Visible = True
                        zeefaktur.agvrlnettolab06.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                        zeefaktur.agvrlbruttolab06.Visible = True
                        zeefaktur.agvrlbruttolab06.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End Select


                Select Case Date.Now.Date.ToString.Substring(3, 2)
                    Case StringDecoder.Decode("2Ķ")
                        zeefaktur.agvrlnettolab07.Visible = True
                        zeefaktur.agvrlnettolab07.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                        zeefaktur.agvrlbruttolab07.Visible = True
                        zeefaktur.agvrlbruttolab07.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End Select


                Select Case Date.Now.Date.ToString.Substring(3, 2)
                    Case StringDecoder.Decode("2Ĺ")
                        zeefaktur.agvrlnettolab08.Visible = True
                        zeefaktur.agvrlnettolab08.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                        zeefaktur.agvrlbruttolab08.Visible = True
                        zeefaktur.agvrlbruttolab08.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End Select

                Select Case Date.Now.Date.ToString.Substring(3, 2)
                    Case StringDecoder.Decode("2ĸ")
                        zeefaktur.agvrlnettolab09.Visible = True
                        zeefaktur.agvrlnettolab09.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                        zeefaktur.agvrlbruttolab09.Visible = True
                        zeefaktur.agvrlbruttolab09.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End Select
                Select Case Date.Now.Date.ToString.Substring(3, 2)
                    Case StringDecoder.Decode("3ı")
                        zeefaktur.agvrlnettolab10.Visible = True
                        zeefaktur.agvrlnettolab10.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                        zeefaktur.agvrlbruttolab10.Visible = True
                        zeefaktur.agvrlbruttolab10.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End Select
                Select Case Date.Now.Date.ToString.Substring(3, 2)
                    Case StringDecoder.Decode("3İ")
                        zeefaktur.agvrlnettolab11.Visible = True
                        zeefaktur.agvrlnettolab11.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                        zeefaktur.agvrlbruttolab11.Visible = True
                        zeefaktur.agvrlbruttolab11.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End Select
                Select Case Date.Now.Date.ToString.Substring(3, 2)
                    Case StringDecoder.Decode("3ĳ")
                        zeefaktur.agvrlnettolab12.Visible = True
                        zeefaktur.agvrlnettolab12.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                        zeefaktur.agvrlbruttolab12.Visible = True
                        zeefaktur.agvrlbruttolab12.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End Select

            ElseIf zeefaktur.agvrechnungslegungscombo.SelectedIndex = 1 Then
                If zeefaktur.agvbeginnmonatcombo.SelectedItem = StringDecoder.Decode("2İ") Then
                    zeefaktur.agvrlnettolab01.Visible = True
                    zeefaktur.agvrlnettolab01.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                    zeefaktur.agvrlbruttolab01.Visible = True
                    zeefaktur.agvrlbruttolab01.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End If
                If zeefaktur.agvbeginnmonatcombo.SelectedItem = StringDecoder.Decode("2ĳ") Then
                    zeefaktur.agvrlnettolab02.Visible = True
                    zeefaktur.agvrlnettolab02.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                    zeefaktur.agvrlbruttolab02.Visible = True
                    zeefaktur.agvrlbruttolab02.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End If
                If zeefaktur.agvbeginnmonatcombo.SelectedItem = StringDecoder.Decode("2Ĳ") Then
                    zeefaktur.agvrlnettolab03.Visible = True
                    zeefaktur.agvrlnettolab03.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                    zeefaktur.agvrlbruttolab03.Visible = True
                    zeefaktur.agvrlbruttolab03.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End If
                If zeefaktur.agvbeginnmonatcombo.SelectedItem = StringDecoder.Decode("2ĵ") Then
                    zeefaktur.agvrlnettolab04.Visible = True
                    zeefaktur.agvrlnettolab04.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                    zeefaktur.agvrlbruttolab04.Visible = True
                    zeefaktur.agvrlbruttolab04.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End If
                If zeefaktur.agvbeginnmonatcombo.SelectedItem = StringDecoder.Decode("2Ĵ") Then
                    zeefaktur.agvrlnettolab05.Visible = True
                    zeefaktur.agvrlnettolab05.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                    zeefaktur.agvrlbruttolab05.Visible = True
                    zeefaktur.agvrlbruttolab05.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End If
                If zeefaktur.agvbeginnmonatcombo.SelectedItem = StringDecoder.Decode("2ķ") Then
                    zeefaktur.agvrlnettolab06.Visible = True
                    zeefaktur.agvrlnettolab06.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                    zeefaktur.agvrlbruttolab06.Visible = True
                    zeefaktur.agvrlbruttolab06.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End If
                If zeefaktur.agvbeginnmonatcombo.SelectedItem = StringDecoder.Decode("2Ķ") Then
                    zeefaktur.agvrlnettolab07.Visible = True
                    zeefaktur.agvrlnettolab07.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                    zeefaktur.agvrlbruttolab07.Visible = True
                    zeefaktur.agvrlbruttolab07.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End If
                If zeefaktur.agvbeginnmonatcombo.SelectedItem = StringDecoder.Decode("2Ĺ") Then
                    zeefaktur.agvrlnettolab08.Visible = True
                    zeefaktur.agvrlnettolab08.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                    zeefaktur.agvrlbruttolab08.Visible = True
                    zeefaktur.agvrlbruttolab08.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End If
                If zeefaktur.agvbeginnmonatcombo.SelectedItem = StringDecoder.Decode("2ĸ") Then
                    zeefaktur.agvrlnettolab09.Visible = True
                    zeefaktur.agvrlnettolab09.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                    zeefaktur.agvrlbruttolab09.Visible = True
                    zeefaktur.agvrlbruttolab09.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End If
                If zeefaktur.agvbeginnmonatcombo.SelectedItem = StringDecoder.Decode("3ı") Then
                    zeefaktur.agvrlnettolab10.Visible = True
                    zeefaktur.agvrlnettolab10.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                    zeefaktur.agvrlbruttolab10.Visible = True
                    zeefaktur.agvrlbruttolab10.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End If
                If zeefaktur.agvbeginnmonatcombo.SelectedItem = StringDecoder.Decode("3İ") Then
                    zeefaktur.agvrlnettolab11.Visible = True
                    zeefaktur.agvrlnettolab11.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                    zeefaktur.agvrlbruttolab11.Visible = True
                    zeefaktur.agvrlbruttolab11.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End If
                If zeefaktur.agvbeginnmonatcombo.SelectedItem = StringDecoder.Decode("3ĳ") Then
                    zeefaktur.agvrlnettolab12.Visible = True
                    zeefaktur.agvrlnettolab12.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                    zeefaktur.agvrlbruttolab12.Visible = True
                    zeefaktur.agvrlbruttolab12.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
                End If

            ElseIf zeefaktur.agvrechnungslegungscombo.SelectedIndex = 3 Then

                If zeefaktur.agvrlcb01.Checked = True Then
                    zeefaktur.agvrlnettolab01.Text = FormatFixedLengthCode((agvnetto / agvAnzahlPos), 5, 2)
                    zeefaktur.agvrlbruttolab01.Text = FormatFixedLengthCode((agvbrutto / agvAnzahlPos), 5, 2)
                End If
                If zeefaktur.agvrlcb02.Checked = True Then
                    zeefaktur.agvrlnettolab02.Text = FormatFixedLengthCode((agvnetto / agvAnzahlPos), 5, 2)
                    zeefaktur.agvrlbruttolab02.Text = FormatFixedLengthCode((agvbrutto / agvAnzahlPos), 5, 2)
                End If
                If zeefaktur.agvrlcb03.Checked = True Then
                    zeefaktur.agvrlnettolab03.Text = FormatFixedLengthCode((agvnetto / agvAnzahlPos), 5, 2)
                    zeefaktur.agvrlbruttolab03.Text = FormatFixedLengthCode((agvbrutto / agvAnzahlPos), 5, 2)
                End If
                If zeefaktur.agvrlcb04.Checked = True Then
                    zeefaktur.agvrlnettolab04.Text = FormatFixedLengthCode((agvnetto / agvAnzahlPos), 5, 2)
                    zeefaktur.agvrlbruttolab04.Text = FormatFixedLengthCode((agvbrutto / agvAnzahlPos), 5, 2)
                End If
                If zeefaktur.agvrlcb05.Checked = True Then
                    zeefaktur.agvrlnettolab05.Text = FormatFixedLengthCode((agvnetto / agvAnzahlPos), 5, 2)
                    zeefaktur.agvrlbruttolab05.Text = FormatFixedLengthCode((agvbrutto / agvAnzahlPos), 5, 2)
                End If
                If zeefaktur.agvrlcb06.Checked = True Then
                    zeefaktur.agvrlnettolab06.Text = FormatFixedLengthCode((agvnetto / agvAnzahlPos), 5, 2)
                    zeefaktur.agvrlbruttolab06.Text = FormatFixedLengthCode((agvbrutto / agvAnzahlPos), 5, 2)
                End If
                If zeefaktur.agvrlcb07.Checked = True Then
                    zeefaktur.agvrlnettolab07.Text = FormatFixedLengthCode((agvnetto / agvAnzahlPos), 5, 2)
                    zeefaktur.agvrlbruttolab07.Text = FormatFixedLengthCode((agvbrutto / agvAnzahlPos), 5, 2)
                End If
                If zeefaktur.agvrlcb08.Checked = True Then
                    zeefaktur.agvrlnettolab08.Text = FormatFixedLengthCode((agvnetto / agvAnzahlPos), 5, 2)
                    zeefaktur.agvrlbruttolab08.Text = FormatFixedLengthCode((agvbrutto / agvAnzahlPos), 5, 2)
                End If
                If zeefaktur.agvrlcb09.Checked = True Then
                    zeefaktur.agvrlnettolab09.Text = FormatFixedLengthCode((agvnetto / agvAnzahlPos), 5, 2)
                    zeefaktur.agvrlbruttolab09.Text = FormatFixedLengthCode((agvbrutto / agvAnzahlPos), 5, 2)
                End If
                If zeefaktur.agvrlcb10.Checked = True Then
                    zeefaktur.agvrlnettolab10.Text = FormatFixedLengthCode((agvnetto / agvAnzahlPos), 5, 2)
                    zeefaktur.agvrlbruttolab10.Text = FormatFixedLengthCode((agvbrutto / agvAnzahlPos), 5, 2)
                End If
                If zeefaktur.agvrlcb11.Checked = True Then
                    zeefaktur.agvrlnettolab11.Text = FormatFixedLengthCode((agvnetto / agvAnzahlPos), 5, 2)
                    zeefaktur.agvrlbruttolab11.Text = FormatFixedLengthCode((agvbrutto / agvAnzahlPos), 5, 2)
                End If
                If zeefaktur.agvrlcb12.Checked = True Then
                    zeefaktur.agvrlnettolab12.Text = FormatFixedLengthCode((agvnetto / agvAnzahlPos), 5, 2)
                    zeefaktur.agvrlbruttolab12.Text = FormatFixedLengthCode((agvbrutto / agvAnzahlPos), 5, 2)
                End If

            ElseIf agvVarLaufzeit = 1 Then
                zeefaktur.agvrlnettolab01.Visible = True
                zeefaktur.agvrlnettolab01.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                zeefaktur.agvrlbruttolab01.Visible = True
                zeefaktur.agvrlbruttolab01.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
            ElseIf agvVarLaufzeit = 2 Then
                zeefaktur.agvrlnettolab02.Visible = True
                zeefaktur.agvrlnettolab02.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                zeefaktur.agvrlbruttolab02.Visible = True
                zeefaktur.agvrlbruttolab02.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
            ElseIf agvVarLaufzeit = 3 Then
                zeefaktur.agvrlnettolab03.Visible = True
                zeefaktur.agvrlnettolab03.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                zeefaktur.agvrlbruttolab03.Visible = True
                zeefaktur.agvrlbruttolab03.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
            ElseIf agvVarLaufzeit = 4 Then
                zeefaktur.agvrlnettolab04.Visible = True
                zeefaktur.agvrlnettolab04.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                zeefaktur.agvrlbruttolab04.Visible = True
                zeefaktur.agvrlbruttolab04.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
            ElseIf agvVarLaufzeit = 5 Then
                zeefaktur.agvrlnettolab05.Visible = True
                zeefaktur.agvrlnettolab05.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                zeefaktur.agvrlbruttolab05.Visible = True
                zeefaktur.agvrlbruttolab05.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
            ElseIf agvVarLaufzeit = 6 Then
                zeefaktur.agvrlnettolab06.Visible = True
                zeefaktur.agvrlnettolab06.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                zeefaktur.agvrlbruttolab06.Visible = True
                zeefaktur.agvrlbruttolab06.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
            ElseIf agvVarLaufzeit = 7 Then
                zeefaktur.agvrlnettolab07.Visible = True
                zeefaktur.agvrlnettolab07.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                zeefaktur.agvrlbruttolab07.Visible = True
                zeefaktur.agvrlbruttolab07.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
            ElseIf agvVarLaufzeit = 8 Then
                zeefaktur.agvrlnettolab08.Visible = True
                zeefaktur.agvrlnettolab08.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                zeefaktur.agvrlbruttolab08.Visible = True
                zeefaktur.agvrlbruttolab08.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
            ElseIf agvVarLaufzeit = 9 Then
                zeefaktur.agvrlnettolab09.Visible = True
                zeefaktur.agvrlnettolab09.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                zeefaktur.agvrlbruttolab09.Visible = True
                zeefaktur.agvrlbruttolab09.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
            ElseIf agvVarLaufzeit = 10 Then
                zeefaktur.agvrlnettolab10.Visible = True
                zeefaktur.agvrlnettolab10.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                zeefaktur.agvrlbruttolab10.Visible = True
                zeefaktur.agvrlbruttolab10.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
            ElseIf agvVarLaufzeit = 11 Then
                zeefaktur.agvrlnettolab11.Visible = True
                zeefaktur.agvrlnettolab11.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                zeefaktur.agvrlbruttolab11.Visible = True
                zeefaktur.agvrlbruttolab11.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
            ElseIf agvVarLaufzeit = 12 Then
                zeefaktur.agvrlnettolab12.Visible = True
                zeefaktur.agvrlnettolab12.Text = FormatFixedLengthCode(agvnetto, 5, 2)
                zeefaktur.agvrlbruttolab12.Visible = True
                zeefaktur.agvrlbruttolab12.Text = FormatFixedLengthCode(agvbrutto, 5, 2)
            End If

            If zeefaktur.agvrlcb01.Checked = False And zeefaktur.agvrlnettolab01.Text = StringDecoder.Decode("4įȲ̱") Then
                zeefaktur.agvrlnettolab01.Visible = False
                zeefaktur.agvrlbruttolab01.Visible = False
            End If
            If zeefaktur.agvrlcb02.Checked = False And zeefaktur.agvrlnettolab02.Text = StringDecoder.Decode("4įȲ̱") Then
                zeefaktur.agvrlnettolab02.Visible = False
                zeefaktur.agvrlbruttolab02.Visible = False
            End If
            If zeefaktur.agvrlcb03.Checked = False And zeefaktur.agvrlnettolab03.Text = StringDecoder.Decode("4įȲ̱") Then
                zeefaktur.agvrlnettolab03.Visible = False
                zeefaktur.agvrlbruttolab03.Visible = False
            End If
            If zeefaktur.agvrlcb04.Checked = False And zeefaktur.agvrlnettolab04.Text = StringDecoder.Decode("4įȲ̱") Then
                zeefaktur.agvrlnettolab04.Visible = False
                zeefaktur.agvrlbruttolab04.Visible = False
            End If
            If zeefaktur.agvrlcb05.Checked = False And zeefaktur.agvrlnettolab05.Text = StringDecoder.Decode("4įȲ̱") Then
                zeefaktur.agvrlnettolab05.Visible = False
                zeefaktur.agvrlbruttolab05.Visible = False
            End If
            If zeefaktur.agvrlcb06.Checked = False And zeefaktur.agvrlnettolab06.Text = StringDecoder.Decode("4įȲ̱") Then
                zeefaktur.agvrlnettolab06.Visible = False
                zeefaktur.agvrlbruttolab06.Visible = False
            End If
            If zeefaktur.agvrlcb07.Checked = False And zeefaktur.agvrlnettolab07.Text = StringDecoder.Decode("4įȲ̱") Then
                zeefaktur.agvrlnettolab07.Visible = False
                zeefaktur.agvrlbruttolab07.Visible = False
            End If
            If zeefaktur.agvrlcb08.Checked = False And zeefaktur.agvrlnettolab08.Text = StringDecoder.Decode("4įȲ̱") Then
                zeefaktur.agvrlnettolab08.Visible = False
                zeefaktur.agvrlbruttolab08.Visible = False
            End If
            If zeefaktur.agvrlcb09.Checked = False And zeefaktur.agvrlnettolab09.Text = StringDecoder.Decode("4įȲ̱") Then
                zeefaktur.agvrlnettolab09.Visible = False
                zeefaktur.agvrlbruttolab09.Visible = False
            End If
            If zeefaktur.agvrlcb10.Checked = False And zeefaktur.agvrlnettolab10.Text = StringDecoder.Decode("4įȲ̱") Then
                zeefaktur.agvrlnettolab10.Visible = False
                zeefaktur.agvrlbruttolab10.Visible = False
            End If
            If zeefaktur.agvrlcb11.Checked = False And zeefaktur.agvrlnettolab11.Text = StringDecoder.Decode("4įȲ̱") Then
                zeefaktur.agvrlnettolab11.Visible = False
                zeefaktur.agvrlbruttolab11.Visible = False
            End If
            If zeefaktur.agvrlcb12.Checked = False And zeefaktur.agvrlnettolab12.Text = StringDecoder.Decode("4įȲ̱") Then
                zeefaktur.agvrlnettolab12.Visible = False
                zeefaktur.agvrlbruttolab12.Visible = False
            End If

            agvcon.Close()

        Catch ex As Exception

        End Try
    End Sub
End Module
