Partial Module FormDataLoader
    Sub UpdateGridTotals()

        If My.Forms.zeefaktur.fkh = True Then
            For Each fakrgmangridzelle As DataGridViewRow In My.Forms.zeefaktur.fakrgmangrid.Rows

                'Preis ermitteln
                If CInt(fakrgmangridzelle.Cells(0).Value) = My.Forms.zeefaktur.flq Then
                    Dim preisvomy As Boolean
                    Dim platvomy As Boolean
                    If My.Forms.zeefaktur.manfakrgradio.Checked = True Then
                        preisvomy = True
                        platvomy = False
                    Else
                        If My.Forms.zeefaktur.manfakrglsbox.Checked = True Then
                            preisvomy = True
                        Else
                            preisvomy = False
                        End If
                        platvomy = True
                    End If

                    Dim ffskontoproz As String
                    If My.Forms.zeefaktur.manfaknoskontoradio.Checked = True Or CDec(My.Forms.zeefaktur.manfakskontoprozenttb.Text) = 0 Then
                        ffskontoproz = StringDecoder.Decode("")
                    Else
                        ffskontoproz = My.Forms.zeefaktur.manfakskontoprozenttb.Text
                    End If

                    fakrgmangridzelle.Cells(2).Value = CDate(My.Forms.zeefaktur.manfakrgpicker1.Value).ToString.Substring(0, 10)
                    fakrgmangridzelle.Cells(5).Value = preisvomy
                    fakrgmangridzelle.Cells(6).Value = platvomy
                    fakrgmangridzelle.Cells(4).Value = ffskontoproz
                    Try
                        Dim fapreissql As New SqlClient.SqlConnection
                        Dim fapreissqlcstr As New SqlClient.SqlConnectionStringBuilder
                        fapreissqlcstr.DataSource = My.Forms.zeefaktur.DatabaseServer
                        fapreissqlcstr.InitialCatalog = My.Forms.zeefaktur.DatabaseName
                        fapreissqlcstr.IntegratedSecurity = False
                        fapreissqlcstr.UserID = My.Forms.zeefaktur.DatabaseUser
                        fapreissqlcstr.Password = My.Forms.zeefaktur.DatabasePassword
                        fapreissql.ConnectionString = fapreissqlcstr.ConnectionString
                        fapreissql.Open()
                        Dim fagesamtbetrag As Decimal = 0
                        Dim faptcommand As New SqlClient.SqlCommand(StringDecoder.Decode("") & My.Forms.zeefaktur.flq, fapreissql)
                        Dim faptreader As SqlClient.SqlDataReader = faptcommand.ExecuteReader
                        While (faptreader.Read = True)

                            Dim faartpreisminty As Decimal = CDec(faptreader(StringDecoder.Decode("hšɭͥѤ")) * faptreader(StringDecoder.Decode("")))
                            faartpreisminty -= (faartpreisminty / 100) * faptreader(StringDecoder.Decode(""))
                            faartpreisminty -= (faartpreisminty / 100) * faptreader(StringDecoder.Decode(""))
                            faartpreisminty -= (faartpreisminty / 100) * faptreader(StringDecoder.Decode(""))
                            faartpreisminty = faartpreisminty * (1 + (faptreader(StringDecoder.Decode("")) / 100))
                            fagesamtbetrag += faartpreisminty

                        End While
                        faptreader.Close()
                        fakrgmangridzelle.Cells(7).Value = FormatCodeWithComma(CStr(Math.Round(fagesamtbetrag, 2)), 5, 2)
                        fapreissql.Close()
                    Catch ex As Exception
                        Call ReportError(ex)
                    End Try
                End If

            Next

        End If
    End Sub

    Sub LoadPositionGrid()

        My.Forms.zeefaktur.fakrgmanposgrid.Enabled = False
        Try
            Dim fapreissql As New SqlClient.SqlConnection
            Dim fapreissqlcstr As New SqlClient.SqlConnectionStringBuilder
            fapreissqlcstr.DataSource = My.Forms.zeefaktur.DatabaseServer
            fapreissqlcstr.InitialCatalog = My.Forms.zeefaktur.DatabaseName
            fapreissqlcstr.IntegratedSecurity = False
            fapreissqlcstr.UserID = My.Forms.zeefaktur.DatabaseUser
            fapreissqlcstr.Password = My.Forms.zeefaktur.DatabasePassword
            fapreissql.ConnectionString = fapreissqlcstr.ConnectionString
            fapreissql.Open()
            Dim faptcommand As New SqlClient.SqlCommand(StringDecoder.Decode("") & My.Forms.zeefaktur.flq & StringDecoder.Decode(""), fapreissql)
            Dim faptreader As SqlClient.SqlDataReader = faptcommand.ExecuteReader

            My.Forms.zeefaktur.fakrgmanposgrid.Rows.Clear()

            Dim faartpreisminty, faartpreisminty1 As Decimal

            While (faptreader.Read = True)

                faartpreisminty = CDec(faptreader(StringDecoder.Decode("hšɭͥѤ")) * faptreader(StringDecoder.Decode("")))
                faartpreisminty -= (faartpreisminty / 100) * faptreader(StringDecoder.Decode(""))
                faartpreisminty -= (faartpreisminty / 100) * faptreader(StringDecoder.Decode(""))
                faartpreisminty -= (faartpreisminty / 100) * faptreader(StringDecoder.Decode(""))
                faartpreisminty1 = faartpreisminty
                faartpreisminty = faartpreisminty * (1 + (faptreader(StringDecoder.Decode("")) / 100))

                Dim ccstr12 As String = FormatCodeWithComma(CStr(faptreader(StringDecoder.Decode("hšɭͥѤ"))), 4, 3)
                If CDec(ccstr12) = CDec(ccstr12.Substring(0, ccstr12.Length - 1)) Then
                    ccstr12 = ccstr12.Substring(0, ccstr12.Length - 1)
                End If
                If CDec(ccstr12) = CDec(ccstr12.Substring(0, ccstr12.Length - 1)) Then
                    ccstr12 = ccstr12.Substring(0, ccstr12.Length - 1)
                End If
                If CDec(CInt(ccstr12)) = CDec(ccstr12) Then
                    ccstr12 = ccstr12.Substring(0, ccstr12.Length - 2)
                End If

                My.Forms.zeefaktur.fakrgmanposgrid.Rows.Add(CStr(faptreader(StringDecoder.Decode("kť"))) _
                                                               , ccstr12 _
                                                               , faptreader(StringDecoder.Decode("")) _
                                                               , faptreader(StringDecoder.Decode("jŢɯͤ")) _
                                                               , FormatCodeWithComma(CStr(Math.Round(faartpreisminty1, 2)), 6, 2) _
                                                                , FormatCodeWithComma(CStr(Math.Round(faartpreisminty, 2)), 6, 2) _
                                                                , faptreader(StringDecoder.Decode("")) _
                                                                , faptreader(StringDecoder.Decode("")).ToString _
                                                                , faptreader(StringDecoder.Decode("")).ToString _
                                                                , faptreader(StringDecoder.Decode("")).ToString _
                                                                , faptreader(StringDecoder.Decode("")).ToString _
                                                                , faptreader(StringDecoder.Decode("")).ToString _
                                                                )

            End While
            faptreader.Close()
            fapreissql.Close()
        Catch ex As Exception

        End Try

        If My.Forms.zeefaktur.fakrgmanposgrid.Rows.Count > 0 Then
            Call ShowManualPositionControls()
            My.Forms.zeefaktur.fakrgmanposgrid.ScrollBars = ScrollBars.None
            My.Forms.zeefaktur.fakrgmanposgrid.ScrollBars = ScrollBars.Vertical
        Else
            HideManualPositionControls()
        End If
        My.Forms.zeefaktur.fakrgmanposgrid.Enabled = True

    End Sub


    Sub UpdateSelectedRows()

        Try
            Dim fapreissql As New SqlClient.SqlConnection
            Dim fapreissqlcstr As New SqlClient.SqlConnectionStringBuilder
            fapreissqlcstr.DataSource = My.Forms.zeefaktur.DatabaseServer
            fapreissqlcstr.InitialCatalog = My.Forms.zeefaktur.DatabaseName
            fapreissqlcstr.IntegratedSecurity = False
            fapreissqlcstr.UserID = My.Forms.zeefaktur.DatabaseUser
            fapreissqlcstr.Password = My.Forms.zeefaktur.DatabasePassword
            fapreissql.ConnectionString = fapreissqlcstr.ConnectionString
            fapreissql.Open()
            Dim faptcommand As New SqlClient.SqlCommand(StringDecoder.Decode("") & CStr(My.Forms.zeefaktur.fakrgmanposgrid.SelectedCells(0).Value), fapreissql)
            Dim faptreader As SqlClient.SqlDataReader = faptcommand.ExecuteReader

            Dim faartpreisminty, faartpreisminty1 As Decimal

            While (faptreader.Read = True)

                faartpreisminty = CDec(faptreader(StringDecoder.Decode("hšɭͥѤ")) * faptreader(StringDecoder.Decode("")))
                faartpreisminty -= (faartpreisminty / 100) * faptreader(StringDecoder.Decode(""))
                faartpreisminty -= (faartpreisminty / 100) * faptreader(StringDecoder.Decode(""))
                faartpreisminty -= (faartpreisminty / 100) * faptreader(StringDecoder.Decode(""))
                faartpreisminty1 = faartpreisminty
                faartpreisminty = faartpreisminty * (1 + (faptreader(StringDecoder.Decode("")) / 100))


                Dim ccstr12 As String = FormatCodeWithComma(CStr(faptreader(StringDecoder.Decode("hšɭͥѤ"))), 4, 3)
                If CDec(ccstr12) = CDec(ccstr12.Substring(0, ccstr12.Length - 1)) Then
                    ccstr12 = ccstr12.Substring(0, ccstr12.Length - 1)
                End If
                If CDec(ccstr12) = CDec(ccstr12.Substring(0, ccstr12.Length - 1)) Then
                    ccstr12 = ccstr12.Substring(0, ccstr12.Length - 1)
                End If
                If CDec(CInt(ccstr12)) = CDec(ccstr12) Then
                    ccstr12 = ccstr12.Substring(0, ccstr12.Length - 2)
                End If

                My.Forms.zeefaktur.fakrgmanposgrid.SelectedCells(1).Value = ccstr12
                My.Forms.zeefaktur.fakrgmanposgrid.SelectedCells(2).Value = faptreader(StringDecoder.Decode(""))
                My.Forms.zeefaktur.fakrgmanposgrid.SelectedCells(3).Value = faptreader(StringDecoder.Decode("jŢɯͤ"))
                My.Forms.zeefaktur.fakrgmanposgrid.SelectedCells(4).Value = FormatCodeWithComma(CStr(Math.Round(faartpreisminty1, 2)), 6, 2)
                My.Forms.zeefaktur.fakrgmanposgrid.SelectedCells(5).Value = FormatCodeWithComma(CStr(Math.Round(faartpreisminty, 2)), 6, 2)

            End While
            faptreader.Close()
            fapreissql.Close()
        Catch ex As Exception
            Call ReportError(ex)
        End Try

    End Sub

    Sub ShowDetailLabels(ByVal Byval_fakrabattnr As String)
        Try
            Dim fapreissql As New SqlClient.SqlConnection
            Dim fapreissqlcstr As New SqlClient.SqlConnectionStringBuilder
            fapreissqlcstr.DataSource = My.Forms.zeefaktur.DatabaseServer
            fapreissqlcstr.InitialCatalog = My.Forms.zeefaktur.DatabaseName
            fapreissqlcstr.IntegratedSecurity = False
            fapreissqlcstr.UserID = My.Forms.zeefaktur.DatabaseUser
            fapreissqlcstr.Password = My.Forms.zeefaktur.DatabasePassword
            fapreissql.ConnectionString = fapreissqlcstr.ConnectionString
            fapreissql.Open()
            Dim faptcommand As New SqlClient.SqlCommand(StringDecoder.Decode("") & Byval_fakrabattnr & StringDecoder.Decode("&"), fapreissql)
            Dim faptreader As SqlClient.SqlDataReader = faptcommand.ExecuteReader
            While (faptreader.Read = True)

                My.Forms.zeefaktur.KryptonLabel78.Text = faptreader(StringDecoder.Decode(""))
                My.Forms.zeefaktur.KryptonLabel82.Text = faptreader(StringDecoder.Decode("jŢɯͤ"))
                My.Forms.zeefaktur.KryptonLabel81.Text = faptreader(StringDecoder.Decode(""))
                My.Forms.zeefaktur.KryptonLabel80.Text = faptreader(StringDecoder.Decode(""))
                My.Forms.zeefaktur.KryptonLabel79.Text = faptreader(StringDecoder.Decode("oũɻ")) + StringDecoder.Decode(",") + faptreader(StringDecoder.Decode("sŮɻ")) + StringDecoder.Decode("!") + faptreader(StringDecoder.Decode("lŰɵ"))

            End While
            faptreader.Close()
            If fapreissql.State <> ConnectionState.Closed Then fapreissql.Close()
        Catch ex As Exception
            Call ReportError(ex)
        End Try
        My.Forms.zeefaktur.sdrabattespeichernbutton.Visible = True
    End Sub


    Sub ShowCustomerAddress(ByVal Byval_fakrabattnr As String)
        Try
            Dim fapreissql As New SqlClient.SqlConnection
            Dim fapreissqlcstr As New SqlClient.SqlConnectionStringBuilder
            fapreissqlcstr.DataSource = My.Forms.zeefaktur.DatabaseServer
            fapreissqlcstr.InitialCatalog = My.Forms.zeefaktur.DatabaseName
            fapreissqlcstr.IntegratedSecurity = False
            fapreissqlcstr.UserID = My.Forms.zeefaktur.DatabaseUser
            fapreissqlcstr.Password = My.Forms.zeefaktur.DatabasePassword
            fapreissql.ConnectionString = fapreissqlcstr.ConnectionString
            fapreissql.Open()
            Dim faptcommand As New SqlClient.SqlCommand(StringDecoder.Decode("") & Byval_fakrabattnr & StringDecoder.Decode("&"), fapreissql)
            Dim faptreader As SqlClient.SqlDataReader = faptcommand.ExecuteReader
            While (faptreader.Read = True)

                My.Forms.zeefaktur.kgkdnrlab.Text = faptreader(StringDecoder.Decode(""))
                My.Forms.zeefaktur.kgname1lab.Text = faptreader(StringDecoder.Decode("jŢɯͤ"))
                My.Forms.zeefaktur.kgname2lab.Text = faptreader(StringDecoder.Decode(""))
                My.Forms.zeefaktur.kgadr1lab.Text = faptreader(StringDecoder.Decode(""))
                My.Forms.zeefaktur.kgadr2lab.Text = faptreader(StringDecoder.Decode("oũɻ")) + StringDecoder.Decode(",") + faptreader(StringDecoder.Decode("sŮɻ")) + StringDecoder.Decode("!") + faptreader(StringDecoder.Decode("lŰɵ"))

            End While
            faptreader.Close()
            If fapreissql.State <> ConnectionState.Closed Then fapreissql.Close()
        Catch ex As Exception
            Call ReportError(ex)
        End Try
    End Sub

End Module
