Partial Module FormDataLoader
    ''' <summary>
    ''' Copies the edited manual-invoice settings back into the list-grid row whose cell 0 equals
    ''' CurrentInvoiceId, then recomputes that row's total from the stored positions. Like
    ''' SaveInvoiceRecord2, it runs only when IsReadOnly is True and uses the same branch rules for
    ''' the two flags.
    ''' </summary>
    Sub UpdateGridTotals()

        If My.Forms.ContractForm.IsReadOnly = True Then
            For Each fakrgmangridzelle As DataGridViewRow In My.Forms.ContractForm.fakrgmangrid.Rows

                'Preis ermitteln
                If CInt(fakrgmangridzelle.Cells(0).Value) = My.Forms.ContractForm.CurrentInvoiceId Then
                    Dim preisvomy As Boolean
                    Dim platvomy As Boolean
                    ' With manfakrgradio checked, the flags are True and False. Otherwise the
                    ' first flag follows RuleCheckBox and the second is True.
                    If My.Forms.ContractForm.manfakrgradio.Checked = True Then
                        preisvomy = True
                        platvomy = False
                    Else
                        If My.Forms.ContractForm.RuleCheckBox.Checked = True Then
                            preisvomy = True
                        Else
                            preisvomy = False
                        End If
                        platvomy = True
                    End If

                    Dim ffskontoproz As String
                    ' Or evaluates both conditions, so a non-numeric percentage throws here even
                    ' when the no-skonto radio is checked. That exception lies outside the inner
                    ' Try and leaves this method. A percentage of 0 counts as no skonto.
                    If My.Forms.ContractForm.manfaknoskontoradio.Checked = True Or CDec(My.Forms.ContractForm.manfakskontoprozenttb.Text) = 0 Then
                        ffskontoproz = StringDecoder.Decode("")
                    Else
                        ffskontoproz = My.Forms.ContractForm.manfakskontoprozenttb.Text
                    End If

                    ' Cell 2 receives the first 10 characters of the first date's culture text,
                    ' and cells 5, 6 and 4 receive the flags and skonto value. All of this happens
                    ' before the database is touched, so these cells stay updated even if the
                    ' total fails.
                    fakrgmangridzelle.Cells(2).Value = CDate(My.Forms.ContractForm.manfakrgpicker1.Value).ToString.Substring(0, 10)
                    fakrgmangridzelle.Cells(5).Value = preisvomy
                    fakrgmangridzelle.Cells(6).Value = platvomy
                    fakrgmangridzelle.Cells(4).Value = ffskontoproz
                    Try
                        Dim fapreissql As New SqlClient.SqlConnection
                        Dim fapreissqlcstr As New SqlClient.SqlConnectionStringBuilder
                        fapreissqlcstr.DataSource = My.Forms.ContractForm.ServerName
                        fapreissqlcstr.InitialCatalog = My.Forms.ContractForm.DatabaseName
                        fapreissqlcstr.IntegratedSecurity = False
                        fapreissqlcstr.UserID = My.Forms.ContractForm.UserName
                        fapreissqlcstr.Password = My.Forms.ContractForm.Password
                        fapreissql.ConnectionString = fapreissqlcstr.ConnectionString
                        fapreissql.Open()
                        Dim fagesamtbetrag As Decimal = 0
                        ' The invoice id is appended to a query text produced by StringDecoder.
                        Dim faptcommand As New SqlClient.SqlCommand(StringDecoder.Decode("") & My.Forms.ContractForm.CurrentInvoiceId, fapreissql)
                        Dim faptreader As SqlClient.SqlDataReader = faptcommand.ExecuteReader
                        While (faptreader.Read = True)

                            ' Each row multiplies two columns, reduces the result three times in
                            ' turn by a percentage column, then raises it by a fourth percentage.
                            ' Only the sum is rounded and then formatted with FormatDecimal(…, 5,
                            ' 2) into cell 7.
                            Dim faartpreisminty As Decimal = CDec(faptreader(StringDecoder.Decode("hšɭͥѤ")) * faptreader(StringDecoder.Decode("")))
                            faartpreisminty -= (faartpreisminty / 100) * faptreader(StringDecoder.Decode(""))
                            faartpreisminty -= (faartpreisminty / 100) * faptreader(StringDecoder.Decode(""))
                            faartpreisminty -= (faartpreisminty / 100) * faptreader(StringDecoder.Decode(""))
                            faartpreisminty = faartpreisminty * (1 + (faptreader(StringDecoder.Decode("")) / 100))
                            fagesamtbetrag += faartpreisminty

                        End While
                        faptreader.Close()
                        fakrgmangridzelle.Cells(7).Value = FormatDecimal(CStr(Math.Round(fagesamtbetrag, 2)), 5, 2)
                        fapreissql.Close()
                    Catch ex As Exception
                        Call ReportError(ex)
                    End Try
                End If

            Next

        End If
    End Sub

    ''' <summary>
    ''' Reloads fakrgmanposgrid with the positions of CurrentInvoiceId, computing a net and a gross
    ''' amount for each, then shows or hides the position controls by row count. The grid is
    ''' disabled while loading and re-enabled at the end, even after an error.
    ''' </summary>
    Sub LoadPositionGrid()

        My.Forms.ContractForm.fakrgmanposgrid.Enabled = False
        Try
            Dim fapreissql As New SqlClient.SqlConnection
            Dim fapreissqlcstr As New SqlClient.SqlConnectionStringBuilder
            fapreissqlcstr.DataSource = My.Forms.ContractForm.ServerName
            fapreissqlcstr.InitialCatalog = My.Forms.ContractForm.DatabaseName
            fapreissqlcstr.IntegratedSecurity = False
            fapreissqlcstr.UserID = My.Forms.ContractForm.UserName
            fapreissqlcstr.Password = My.Forms.ContractForm.Password
            fapreissql.ConnectionString = fapreissqlcstr.ConnectionString
            fapreissql.Open()
            Dim faptcommand As New SqlClient.SqlCommand(StringDecoder.Decode("") & My.Forms.ContractForm.CurrentInvoiceId & StringDecoder.Decode(""), fapreissql)
            Dim faptreader As SqlClient.SqlDataReader = faptcommand.ExecuteReader

            My.Forms.ContractForm.fakrgmanposgrid.Rows.Clear()

            Dim faartpreisminty, faartpreisminty1 As Decimal

            While (faptreader.Read = True)

                ' faartpreisminty1 keeps the amount after the three percentage reductions (net);
                ' faartpreisminty then adds the last percentage (gross). Example: 4 × 25 = 100;
                ' reductions of 10, 0 and 0 give a net of 90; 7 on top gives a gross of 96.3.
                faartpreisminty = CDec(faptreader(StringDecoder.Decode("hšɭͥѤ")) * faptreader(StringDecoder.Decode("")))
                faartpreisminty -= (faartpreisminty / 100) * faptreader(StringDecoder.Decode(""))
                faartpreisminty -= (faartpreisminty / 100) * faptreader(StringDecoder.Decode(""))
                faartpreisminty -= (faartpreisminty / 100) * faptreader(StringDecoder.Decode(""))
                faartpreisminty1 = faartpreisminty
                faartpreisminty = faartpreisminty * (1 + (faptreader(StringDecoder.Decode("")) / 100))

                ' Shortens the formatted factor. Each of the first two checks drops the last
                ' character when that leaves the numeric value unchanged, and the third drops two
                ' more characters when the value is whole. A text such as 3.000 becomes 3.00, then
                ' 3.0, then 3, while 2.500 stops at 2.5.
                Dim ccstr12 As String = FormatDecimal(CStr(faptreader(StringDecoder.Decode("hšɭͥѤ"))), 4, 3)
                If CDec(ccstr12) = CDec(ccstr12.Substring(0, ccstr12.Length - 1)) Then
                    ccstr12 = ccstr12.Substring(0, ccstr12.Length - 1)
                End If
                If CDec(ccstr12) = CDec(ccstr12.Substring(0, ccstr12.Length - 1)) Then
                    ccstr12 = ccstr12.Substring(0, ccstr12.Length - 1)
                End If
                If CDec(CInt(ccstr12)) = CDec(ccstr12) Then
                    ccstr12 = ccstr12.Substring(0, ccstr12.Length - 2)
                End If

                ' Row layout is id, the shortened factor, reader columns, net and gross in cells 4
                ' and 5, then more reader columns. LoadCustomerRows and UpdateSelectedRows address
                ' these cells by index, so the order must stay as it is.
                My.Forms.ContractForm.fakrgmanposgrid.Rows.Add(CStr(faptreader(StringDecoder.Decode("kť"))) _
                                                               , ccstr12 _
                                                               , faptreader(StringDecoder.Decode("")) _
                                                               , faptreader(StringDecoder.Decode("jŢɯͤ")) _
                                                               , FormatDecimal(CStr(Math.Round(faartpreisminty1, 2)), 6, 2) _
                                                                , FormatDecimal(CStr(Math.Round(faartpreisminty, 2)), 6, 2) _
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

        ' Loading errors are swallowed without ReportError. The grid keeps whatever rows were
        ' added before the failure, and the row-count branch below still runs.
        If My.Forms.ContractForm.fakrgmanposgrid.Rows.Count > 0 Then
            Call ShowManualPositionControls()
            ' Setting ScrollBars to None and back to Vertical reapplies the vertical bar after the
            ' rows have changed.
            My.Forms.ContractForm.fakrgmanposgrid.ScrollBars = ScrollBars.None
            My.Forms.ContractForm.fakrgmanposgrid.ScrollBars = ScrollBars.Vertical
        Else
            HideManualPositionControls()
        End If
        My.Forms.ContractForm.fakrgmanposgrid.Enabled = True

    End Sub


    ''' <summary>
    ''' Re-reads the position whose id is in the first selected cell and overwrites selected cells 1
    ''' to 5 with its factor, two further columns, net and gross. This relies on the selection
    ''' holding one row's cells in column order, as laid out by LoadPositionGrid. With no selection,
    ''' SelectedCells(0) throws and the error is reported.
    ''' </summary>
    Sub UpdateSelectedRows()

        Try
            Dim fapreissql As New SqlClient.SqlConnection
            Dim fapreissqlcstr As New SqlClient.SqlConnectionStringBuilder
            fapreissqlcstr.DataSource = My.Forms.ContractForm.ServerName
            fapreissqlcstr.InitialCatalog = My.Forms.ContractForm.DatabaseName
            fapreissqlcstr.IntegratedSecurity = False
            fapreissqlcstr.UserID = My.Forms.ContractForm.UserName
            fapreissqlcstr.Password = My.Forms.ContractForm.Password
            fapreissql.ConnectionString = fapreissqlcstr.ConnectionString
            fapreissql.Open()
            Dim faptcommand As New SqlClient.SqlCommand(StringDecoder.Decode("") & CStr(My.Forms.ContractForm.fakrgmanposgrid.SelectedCells(0).Value), fapreissql)
            Dim faptreader As SqlClient.SqlDataReader = faptcommand.ExecuteReader

            Dim faartpreisminty, faartpreisminty1 As Decimal

            While (faptreader.Read = True)

                ' Same net, gross and factor-shortening steps as LoadPositionGrid, so the two
                ' methods must be changed together.
                faartpreisminty = CDec(faptreader(StringDecoder.Decode("hšɭͥѤ")) * faptreader(StringDecoder.Decode("")))
                faartpreisminty -= (faartpreisminty / 100) * faptreader(StringDecoder.Decode(""))
                faartpreisminty -= (faartpreisminty / 100) * faptreader(StringDecoder.Decode(""))
                faartpreisminty -= (faartpreisminty / 100) * faptreader(StringDecoder.Decode(""))
                faartpreisminty1 = faartpreisminty
                faartpreisminty = faartpreisminty * (1 + (faptreader(StringDecoder.Decode("")) / 100))


                Dim ccstr12 As String = FormatDecimal(CStr(faptreader(StringDecoder.Decode("hšɭͥѤ"))), 4, 3)
                If CDec(ccstr12) = CDec(ccstr12.Substring(0, ccstr12.Length - 1)) Then
                    ccstr12 = ccstr12.Substring(0, ccstr12.Length - 1)
                End If
                If CDec(ccstr12) = CDec(ccstr12.Substring(0, ccstr12.Length - 1)) Then
                    ccstr12 = ccstr12.Substring(0, ccstr12.Length - 1)
                End If
                If CDec(CInt(ccstr12)) = CDec(ccstr12) Then
                    ccstr12 = ccstr12.Substring(0, ccstr12.Length - 2)
                End If

                ' If the query returns more than one row, the last one's values remain.
                My.Forms.ContractForm.fakrgmanposgrid.SelectedCells(1).Value = ccstr12
                My.Forms.ContractForm.fakrgmanposgrid.SelectedCells(2).Value = faptreader(StringDecoder.Decode(""))
                My.Forms.ContractForm.fakrgmanposgrid.SelectedCells(3).Value = faptreader(StringDecoder.Decode("jŢɯͤ"))
                My.Forms.ContractForm.fakrgmanposgrid.SelectedCells(4).Value = FormatDecimal(CStr(Math.Round(faartpreisminty1, 2)), 6, 2)
                My.Forms.ContractForm.fakrgmanposgrid.SelectedCells(5).Value = FormatDecimal(CStr(Math.Round(faartpreisminty, 2)), 6, 2)

            End While
            faptreader.Close()
            fapreissql.Close()
        Catch ex As Exception
            Call ReportError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Fills five labels from the rows matching Byval_fakrabattnr, with the last row winning, and
    ''' closes the connection only if it is still open. The save button is shown after the Try, so
    ''' it appears even when loading failed.
    ''' </summary>
    Sub ShowDetailLabels(ByVal Byval_fakrabattnr As String)
        Try
            Dim fapreissql As New SqlClient.SqlConnection
            Dim fapreissqlcstr As New SqlClient.SqlConnectionStringBuilder
            fapreissqlcstr.DataSource = My.Forms.ContractForm.ServerName
            fapreissqlcstr.InitialCatalog = My.Forms.ContractForm.DatabaseName
            fapreissqlcstr.IntegratedSecurity = False
            fapreissqlcstr.UserID = My.Forms.ContractForm.UserName
            fapreissqlcstr.Password = My.Forms.ContractForm.Password
            fapreissql.ConnectionString = fapreissqlcstr.ConnectionString
            fapreissql.Open()
            Dim faptcommand As New SqlClient.SqlCommand(StringDecoder.Decode("") & Byval_fakrabattnr & StringDecoder.Decode("&"), fapreissql)
            Dim faptreader As SqlClient.SqlDataReader = faptcommand.ExecuteReader
            While (faptreader.Read = True)

                My.Forms.ContractForm.KryptonLabel78.Text = faptreader(StringDecoder.Decode(""))
                My.Forms.ContractForm.KryptonLabel82.Text = faptreader(StringDecoder.Decode("jŢɯͤ"))
                My.Forms.ContractForm.KryptonLabel81.Text = faptreader(StringDecoder.Decode(""))
                My.Forms.ContractForm.KryptonLabel80.Text = faptreader(StringDecoder.Decode(""))
                ' Three address columns are joined into a single label with decoded separators.
                My.Forms.ContractForm.KryptonLabel79.Text = faptreader(StringDecoder.Decode("oũɻ")) + StringDecoder.Decode(",") + faptreader(StringDecoder.Decode("sŮɻ")) + StringDecoder.Decode("!") + faptreader(StringDecoder.Decode("lŰɵ"))

            End While
            faptreader.Close()
            If fapreissql.State <> ConnectionState.Closed Then fapreissql.Close()
        Catch ex As Exception
            Call ReportError(ex)
        End Try
        My.Forms.ContractForm.sdrabattespeichernbutton.Visible = True
    End Sub


    ''' <summary>
    ''' Shows the Kunden row whose HAUPTNUMMER equals Byval_fakrabattnr in the customer labels. The
    ''' number is wrapped in quotes as a string literal, and with several matches the last row
    ''' remains.
    ''' </summary>
    Sub ShowCustomerAddress(ByVal Byval_fakrabattnr As String)
        Try
            Dim fapreissql As New SqlClient.SqlConnection
            Dim fapreissqlcstr As New SqlClient.SqlConnectionStringBuilder
            fapreissqlcstr.DataSource = My.Forms.ContractForm.ServerName
            fapreissqlcstr.InitialCatalog = My.Forms.ContractForm.DatabaseName
            fapreissqlcstr.IntegratedSecurity = False
            fapreissqlcstr.UserID = My.Forms.ContractForm.UserName
            fapreissqlcstr.Password = My.Forms.ContractForm.Password
            fapreissql.ConnectionString = fapreissqlcstr.ConnectionString
            fapreissql.Open()
            Dim faptcommand As New SqlClient.SqlCommand("SELECT * FROM Kunden WHERE HAUPTNUMMER = '" & Byval_fakrabattnr & StringDecoder.Decode("&"), fapreissql)
            Dim faptreader As SqlClient.SqlDataReader = faptcommand.ExecuteReader
            While (faptreader.Read = True)

                My.Forms.ContractForm.CustomerNumberLabel.Text = faptreader("HAUPTNUMMER")
                My.Forms.ContractForm.kgname1lab.Text = faptreader(StringDecoder.Decode("jŢɯͤ"))
                My.Forms.ContractForm.kgname2lab.Text = faptreader("VORNAME")
                My.Forms.ContractForm.kgadr1lab.Text = faptreader("strasse")
                ' The address line is built from the same three columns and separators as in
                ' ShowDetailLabels.
                My.Forms.ContractForm.kgadr2lab.Text = faptreader(StringDecoder.Decode("oũɻ")) + StringDecoder.Decode(",") + faptreader(StringDecoder.Decode("sŮɻ")) + StringDecoder.Decode("!") + faptreader(StringDecoder.Decode("lŰɵ"))

            End While
            faptreader.Close()
            If fapreissql.State <> ConnectionState.Closed Then fapreissql.Close()
        Catch ex As Exception
            Call ReportError(ex)
        End Try
    End Sub

End Module
