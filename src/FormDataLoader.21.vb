Imports System.Data.SqlClient

Partial Module FormDataLoader
    Friend Sub ApplyContractMonths()
        Dim monat_erster& = CInt(zeefaktur.vertragbeginnmonatcombo.SelectedItem)
        Dim dauer& = zeefaktur.vertraglaufzeitdauercombo.SelectedIndex

        Dim monatcounter% = monat_erster

        zeefaktur.rlcb01.Checked = False
        zeefaktur.rlcb02.Checked = False
        zeefaktur.rlcb03.Checked = False
        zeefaktur.rlcb04.Checked = False
        zeefaktur.rlcb05.Checked = False
        zeefaktur.rlcb06.Checked = False
        zeefaktur.rlcb07.Checked = False
        zeefaktur.rlcb08.Checked = False
        zeefaktur.rlcb09.Checked = False
        zeefaktur.rlcb10.Checked = False
        zeefaktur.rlcb11.Checked = False
        zeefaktur.rlcb12.Checked = False

        Do Until monatcounter > monat_erster + dauer
            Dim tempmonat% = monatcounter
            If tempmonat > 12 Then tempmonat -= 12

            If tempmonat = 1 Then zeefaktur.rlcb01.Checked = True
            If tempmonat = 2 Then zeefaktur.rlcb02.Checked = True
            If tempmonat = 3 Then zeefaktur.rlcb03.Checked = True
            If tempmonat = 4 Then zeefaktur.rlcb04.Checked = True
            If tempmonat = 5 Then zeefaktur.rlcb05.Checked = True
            If tempmonat = 6 Then zeefaktur.rlcb06.Checked = True
            If tempmonat = 7 Then zeefaktur.rlcb07.Checked = True
            If tempmonat = 8 Then zeefaktur.rlcb08.Checked = True
            If tempmonat = 9 Then zeefaktur.rlcb09.Checked = True
            If tempmonat = 10 Then zeefaktur.rlcb10.Checked = True
            If tempmonat = 11 Then zeefaktur.rlcb11.Checked = True
            If tempmonat = 12 Then zeefaktur.rlcb12.Checked = True
            monatcounter += 1
        Loop
    End Sub


    Friend Sub RecalculateContractDuration()
        zeefaktur.UpdatingDuration = True
        Dim counterletzter& = 0
        Dim counter& = 0
        Dim monat_nvorletzter& = CInt(zeefaktur.vertragbeginnmonatcombo.SelectedItem)

        Dim monatcounter(12) As Boolean

        For i& = 1 To 12
            monatcounter(i) = False
        Next
        If zeefaktur.rlcb01.Checked = True Then monatcounter(1) = True
        If zeefaktur.rlcb02.Checked = True Then monatcounter(2) = True
        If zeefaktur.rlcb03.Checked = True Then monatcounter(3) = True
        If zeefaktur.rlcb04.Checked = True Then monatcounter(4) = True
        If zeefaktur.rlcb05.Checked = True Then monatcounter(5) = True
        If zeefaktur.rlcb06.Checked = True Then monatcounter(6) = True
        If zeefaktur.rlcb07.Checked = True Then monatcounter(7) = True
        If zeefaktur.rlcb08.Checked = True Then monatcounter(8) = True
        If zeefaktur.rlcb09.Checked = True Then monatcounter(9) = True
        If zeefaktur.rlcb10.Checked = True Then monatcounter(10) = True
        If zeefaktur.rlcb11.Checked = True Then monatcounter(11) = True
        If zeefaktur.rlcb12.Checked = True Then monatcounter(12) = True

        For i& = monat_nvorletzter& To 12
            counter += 1
            If monatcounter(i) = True Then
                counterletzter = counter
            End If
        Next

        For i& = 1 To monat_nvorletzter& - 1
            counter += 1
            If monatcounter(i) = True Then
                counterletzter = counter
            End If
        Next


        If zeefaktur.vertraglaufzeitdauercombo.SelectedIndex < counterletzter& - 1 Then
            zeefaktur.vertraglaufzeitdauercombo.SelectedIndex = counterletzter& - 1
        End If

        zeefaktur.UpdatingDuration = False

        UpdateDiscountIfUnlocked()
    End Sub


    Friend Sub UpdateDiscountIfUnlocked()
        If zeefaktur.LoadingContract = True Then Exit Sub
        RecalculateContractInvoice()
        Exit Sub
    End Sub

    Friend Sub LookupArticleDiscount()
        If zeefaktur.LoadingContract = True Then Exit Sub
        Try
            Dim sql02$ = StringDecoder.Decode("")
            Dim fuumm As Boolean = False
            Dim verbindung As New SqlConnection

            Dim verbindungs_generator As New SqlConnectionStringBuilder
            verbindungs_generator.DataSource = zeefaktur.DatabaseServer
            verbindungs_generator.InitialCatalog = zeefaktur.DatabaseName
            verbindungs_generator.IntegratedSecurity = False
            verbindungs_generator.UserID = zeefaktur.DatabaseUser
            verbindungs_generator.Password = zeefaktur.DatabasePassword
            verbindung.ConnectionString = verbindungs_generator.ConnectionString
            verbindung.Open()
            Dim vvver$ 'Artikelname
            If zeefaktur.vertragartikelcombo.Visible = True Then vvver$ = (zeefaktur.vertragartikelcombo.SelectedItem).ToString Else vvver$ = zeefaktur.vertragartikellabel.Text

            For ffz% = 0 To vvver$.Length - 1
                If fuumm = False Then
                    If vvver$.Substring(ffz%, 1) = StringDecoder.Decode("!") Then
                        fuumm = True
                    Else
                        sql02$ += vvver$.Substring(ffz%, 1)
                    End If
                End If
            Next
            Dim myScoutCommand02 As New SqlCommand(StringDecoder.Decode("") + sql02$ + StringDecoder.Decode("&"), verbindung)
            If myScoutCommand02.ExecuteScalar = StringDecoder.Decode("Pűɷͤ") Then 'Artikelrabatte

                Dim hhgjh& = 0

                If zeefaktur.rlcb01.Checked Then hhgjh& += 1
                If zeefaktur.rlcb02.Checked Then hhgjh& += 1
                If zeefaktur.rlcb03.Checked Then hhgjh& += 1
                If zeefaktur.rlcb04.Checked Then hhgjh& += 1
                If zeefaktur.rlcb05.Checked Then hhgjh& += 1
                If zeefaktur.rlcb06.Checked Then hhgjh& += 1
                If zeefaktur.rlcb07.Checked Then hhgjh& += 1
                If zeefaktur.rlcb08.Checked Then hhgjh& += 1
                If zeefaktur.rlcb09.Checked Then hhgjh& += 1
                If zeefaktur.rlcb10.Checked Then hhgjh& += 1
                If zeefaktur.rlcb11.Checked Then hhgjh& += 1
                If zeefaktur.rlcb12.Checked Then hhgjh& += 1

                If hhgjh& = 2 Or hhgjh& = 3 Then vvver$ = StringDecoder.Decode("iŢɮ̰")
                If hhgjh& = 4 Or hhgjh& = 5 Then vvver$ = StringDecoder.Decode("iŢɮ̳")
                If hhgjh& > 5 And hhgjh& < 12 Then vvver$ = StringDecoder.Decode("iŢɮ̲")
                If hhgjh& = 12 Then vvver$ = StringDecoder.Decode("iŢɮ̵")

                Dim neuerrabatt@
                If hhgjh& > 1 Then
                    Dim myScoutCommand04 As New SqlCommand(StringDecoder.Decode("") + vvver$ + StringDecoder.Decode(""), verbindung)
                    neuerrabatt@ = myScoutCommand04.ExecuteScalar
                Else
                    neuerrabatt@ = 0
                End If


                If CDec(zeefaktur.vertragartikelmrabattbox.Text) <> neuerrabatt@ Then

                    zeefaktur.vertragartikelmrabattbox.Text = FormatFixedLengthCode(CStr(neuerrabatt@), 5, 2)
                    RecalculateContractInvoice()
                End If
            End If
            verbindung.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Friend Sub LoadContractRows()
        zeefaktur.vertragsgrid.Enabled = True
        zeefaktur.vertragsgrid.Rows.Clear()
        Try
            Dim fuumm As Boolean = False
            Dim verbindung As New SqlConnection
            Dim counter& = 0
            Dim verbindungs_generator As New SqlConnectionStringBuilder
            verbindungs_generator.DataSource = zeefaktur.DatabaseServer
            verbindungs_generator.InitialCatalog = zeefaktur.DatabaseName
            verbindungs_generator.IntegratedSecurity = False
            verbindungs_generator.UserID = zeefaktur.DatabaseUser
            verbindungs_generator.Password = zeefaktur.DatabasePassword
            verbindung.ConnectionString = verbindungs_generator.ConnectionString
            verbindung.Open()

            Dim myScoutCommand As New SqlCommand(StringDecoder.Decode("") + zeefaktur.ContractNumber + StringDecoder.Decode(""), verbindung)
            Dim myReader As SqlDataReader
            myReader = myScoutCommand.ExecuteReader
            Do While myReader.Read()
                counter& = 0
                If myReader(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then counter& += 1
                If myReader(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then counter& += 1
                If myReader(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then counter& += 1
                If myReader(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then counter& += 1
                If myReader(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then counter& += 1
                If myReader(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then counter& += 1

                If myReader(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then counter& += 1
                If myReader(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then counter& += 1
                If myReader(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then counter& += 1
                If myReader(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then counter& += 1
                If myReader(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then counter& += 1
                If myReader(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then counter& += 1

                Dim retard$ = counter& & StringDecoder.Decode("#źȡ") & myReader(StringDecoder.Decode("")).ToString & StringDecoder.Decode("!") & myReader(StringDecoder.Decode("")).ToString
                Dim col0& = myReader(StringDecoder.Decode(""))
                Dim col1& = myReader(StringDecoder.Decode(""))
                Dim col2& = myReader(StringDecoder.Decode(""))
                Dim neuerrabatt$
                If col0& > col1& Then
                    neuerrabatt$ = col0& & StringDecoder.Decode(".") & col2& & StringDecoder.Decode("#įȡ") & col1& & StringDecoder.Decode(".") & col2& + 1
                Else
                    If col0& = col1& Then
                        neuerrabatt$ = col0& & StringDecoder.Decode(".") & col2&
                    Else
                        neuerrabatt$ = col0& & StringDecoder.Decode(".") & col2& & StringDecoder.Decode("#įȡ") & col1& & StringDecoder.Decode(".") & col2&
                    End If
                End If

                Dim brabstffdatum As Boolean
                If myReader(StringDecoder.Decode("důɷͫѷ")) = StringDecoder.Decode("Pűɷͤ") Then
                    brabstffdatum = True
                Else
                    brabstffdatum = False
                End If
                Dim brabendedatum As Boolean
                If myReader(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then
                    brabendedatum = True
                Else
                    brabendedatum = False
                End If

                Dim beide_akt_vert As Boolean
                If IsDBNull(myReader(StringDecoder.Decode(""))) = False Then
                    beide_akt_vert = True
                Else
                    beide_akt_vert = False
                End If

                Dim vertrag_mit_einschr As Boolean
                If IsDBNull(myReader(StringDecoder.Decode(""))) = False Then
                    vertrag_mit_einschr = True
                Else
                    vertrag_mit_einschr = False
                End If

                zeefaktur.vertragsgrid.Rows.Add(myReader(StringDecoder.Decode("kť")).ToString,
                                                myReader(StringDecoder.Decode("")),
                                                myReader(StringDecoder.Decode("kť")), retard$, neuerrabatt$, brabstffdatum, brabendedatum, beide_akt_vert, vertrag_mit_einschr)
            Loop
            myReader.Close()
            If zeefaktur.vertragsgrid.RowCount = 0 Then
                zeefaktur.vneubutton.Text = StringDecoder.Decode("mŧɴ")
                zeefaktur.vloeschenbutton.Visible = False
                zeefaktur.vaendernbutton.Visible = False
                zeefaktur.vertragaktivbox.Visible = False
                zeefaktur.vertragsnavigator.Visible = False
                zeefaktur.vertragvorgaengerbutton.Visible = False
                zeefaktur.vertragnachfolgerbutton.Visible = False
            End If
            verbindung.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Public Function ExecuteLongQuery&(ByVal eingabe$)
        Try
            Dim verbindung As New SqlConnection

            Dim verbindungs_generator As New SqlConnectionStringBuilder
            verbindungs_generator.DataSource = zeefaktur.DatabaseServer
            verbindungs_generator.InitialCatalog = zeefaktur.DatabaseName
            verbindungs_generator.IntegratedSecurity = False
            verbindungs_generator.UserID = zeefaktur.DatabaseUser
            verbindungs_generator.Password = zeefaktur.DatabasePassword
            verbindung.ConnectionString = verbindungs_generator.ConnectionString
            verbindung.Open()

            Dim myScoutCommand As New SqlCommand(StringDecoder.Decode("") + eingabe$ + StringDecoder.Decode("&"), verbindung)
            ExecuteLongQuery& = myScoutCommand.ExecuteScalar
            verbindung.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Function


    Public Function ExecuteStringQuery$(ByVal eingabe%)
        Try
            Dim verbindung As New SqlConnection

            Dim verbindungs_generator As New SqlConnectionStringBuilder
            verbindungs_generator.DataSource = zeefaktur.DatabaseServer
            verbindungs_generator.InitialCatalog = zeefaktur.DatabaseName
            verbindungs_generator.IntegratedSecurity = False
            verbindungs_generator.UserID = zeefaktur.DatabaseUser
            verbindungs_generator.Password = zeefaktur.DatabasePassword
            verbindung.ConnectionString = verbindungs_generator.ConnectionString
            verbindung.Open()
            Dim myScoutCommand As New SqlCommand(StringDecoder.Decode("") & eingabe%, verbindung)
            ExecuteStringQuery$ = myScoutCommand.ExecuteScalar
            verbindung.Close()
        Catch ex As Exception
            ExecuteStringQuery$ = -1
            ReportError(ex)
        End Try
    End Function


End Module
