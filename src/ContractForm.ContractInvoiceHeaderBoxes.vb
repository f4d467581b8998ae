Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit
Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' After a Yes answer, goes through every customer with rrr=1 and clears that customer's
    ''' rechnungenauto1 table. Matching rows are first removed from the numbered tables by rechid.
    ''' Then invoices are synchronized and the forms are refreshed.
    ''' </summary>
    Private Sub ImportBankData(sender As Object, e As EventArgs) Handles KryptonButton68.Click

        FormDataLoader.ResetSearchBox()

        If KryptonMessageBox.Show("alle automatisch gespeicherten rechnungen aller kunden löschen ?", "!", MessageBoxButtons.YesNo) = DialogResult.Yes Then
            Try


                ' There are three connections because the customer reader and the per-customer
                ' reader stay open while other commands run. Without MARS, a SqlConnection allows
                ' only one open reader at a time.
                Dim verbinddingks As New SqlConnection
                Dim verbinddinggf As New SqlConnection
                Dim verbinddingsf As New SqlConnection

                Dim SV As New SqlConnectionStringBuilder
                SV.DataSource = ServerName
                SV.InitialCatalog = DatabaseName
                SV.IntegratedSecurity = False
                SV.UserID = UserName
                SV.Password = Password

                ' verbind met database
                verbinddingks.ConnectionString = SV.ConnectionString
                verbinddingks.Open()

                verbinddinggf.ConnectionString = SV.ConnectionString
                verbinddinggf.Open()

                verbinddingsf.ConnectionString = SV.ConnectionString
                verbinddingsf.Open()


                Dim befehl As New SqlCommand("select * from kunden where rrr=1", verbinddingks)
                Dim degfff As SqlDataReader = befehl.ExecuteReader


                Dim abc As SqlCommand
                Dim sungf As SqlCommand
                Dim degb As String


                Dim kde As Long
                Do While degfff.Read
                    ' Each customer has a separate table whose name is "rechnungenauto1" followed
                    ' by the kundenr value.
                    degb = "select * from rechnungenauto1" & CStr(degfff("kundenr"))
                    abc = New SqlCommand(degb, verbinddinggf)
                    Dim degfd As SqlDataReader = abc.ExecuteReader

                    Do While degfd.Read

                        If Not IsDBNull(degfd("rechid")) Then
                            kde = degfd("rechid")
                            ' aufräumen rechnungenauto aller kunden

                            Dim i As Integer
                            Dim str As String


                            ' Single-digit values get a "1" in front, so i = 1…9 gives tables
                            ' 11…19, and i = 10, 11, 12 give 10, 11, 12. Tables 11 and 12 are
                            ' visited twice.
                            For i = 1 To 12

                                str = i.ToString
                                If str.Length = 1 Then
                                    str = "1" + str
                                End If
                                sungf = New SqlCommand("select * from " & str & " where rechid=" & kde, verbinddingsf)
                                ' ExecuteScalar returns the first column of the first row. A row
                                ' is deleted only when that value is not DBNull and equals the
                                ' current rechid.
                                If Not IsDBNull(sungf.ExecuteScalar) Then
                                    If sungf.ExecuteScalar = degfd("rechid") Then

                                        sungf = New SqlCommand("delete from " & str & " where " & str & ".rechid=" & kde, verbinddingsf)
                                        Dim Dimd As String = sungf.ExecuteNonQuery

                                    End If
                                End If
                            Next

                        End If

                        ' This delete runs on the third connection while degfd is still reading
                        ' the same table on the second one. kde keeps its previous value when a
                        ' row's rechid is DBNull.
                        sungf = New SqlCommand("delete from rechnungenauto1" & CStr(degfff("kundenr")) & " where rechid=" & kde, verbinddingsf)
                        Dim Dimer As String = sungf.ExecuteNonQuery
                    Loop
                    degfd.Close()

                    ' After the per-row deletes, the whole customer table is emptied regardless of
                    ' what the loop matched.
                    sungf = New SqlCommand("delete from rechnungenauto1" & CStr(degfff("kundenr")), verbinddingsf)
                    Dim dimee As String = sungf.ExecuteNonQuery

                Loop
                degfff.Close()
                verbinddingsf.Close()
                verbinddinggf.Close()
                verbinddingks.Close()


                ' FormDataLoader.SynchronizeInvoices runs before the ribbon counts and invoice
                ' forms are refreshed.
                FormDataLoader.SynchronizeInvoices()
                FormDataLoader.RefreshRibbonCounts()
                FormDataLoader.InitializeInvoiceForms()

            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            End Try


        End If

    End Sub

    ''' <summary>
    ''' When focus leaves the box, the text is passed through FormDataLoader.RemoveAmpersands. The
    ''' footer box and the four bank boxes below follow the same pattern.
    ''' </summary>
    Private Sub OnNoteBoxChanged(sender As Object, e As EventArgs) Handles autofakbembox.Leave
        autofakbembox.Text = FormDataLoader.RemoveAmpersands(autofakbembox.Text)
    End Sub

    Private Sub OnFootNoteBoxChanged(sender As Object, e As EventArgs) Handles autofakfussbox.Leave
        autofakfussbox.Text = FormDataLoader.RemoveAmpersands(autofakfussbox.Text)
    End Sub


    ''' <summary>
    ''' Recomputes the later dates from the first one, using the day offsets in termineanzahlungen.
    ''' AutoRefresh is cleared first, so the ValueChanged handlers of the other pickers do nothing
    ''' while their values are set here.
    ''' </summary>
    Private Sub RecalculateDatesFromFirst(sender As Object, e As EventArgs) Handles autofakrgpicker1.ValueChanged
        If AutoRefresh = True Then

            AutoRefresh = False

            Try

                ' verbinddung
                Dim verbinddingz4 As New SqlConnection

                Dim SV As New SqlConnectionStringBuilder
                SV.DataSource = ServerName
                SV.InitialCatalog = DatabaseName
                SV.IntegratedSecurity = False
                SV.UserID = UserName
                SV.Password = Password

                ' verbind met database
                verbinddingz4.ConnectionString = SV.ConnectionString
                verbinddingz4.Open()


                Dim befehlz10 As New SqlCommand("select * from termineanzahlungen", verbinddingz4)
                Dim degz10 As SqlDataReader = befehlz10.ExecuteReader
                Do While degz10.Read

                    ' Example: with anzahlungstage 14 and anzahlunstaeinbe 30 and the first date
                    ' on day D, picker 2 becomes D+14, pickers 3 and 4 become D+44, and picker 5
                    ' becomes D+74. If the table has several rows, the last one read wins.
                    autofakrgpicker2.Value = autofakrgpicker1.Value.AddDays(degz10("anzahlungstage"))

                    autofakrgpicker3.Value = autofakrgpicker1.Value.AddDays(degz10("anzahlungstage") + degz10("anzahlunstaeinbe"))
                    autofakrgpicker4.Value = autofakrgpicker1.Value.AddDays(degz10("anzahlungstage") + degz10("anzahlunstaeinbe"))
                    autofakrgpicker5.Value = autofakrgpicker1.Value.AddDays(degz10("anzahlungstage") + degz10("anzahlunstaeinbe") + degz10("anzahlunstaeinbe"))

                Loop
                degz10.Close()
                verbinddingz4.Close()

            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            End Try

            ' AutoRefresh is restored after the Try block, so it comes back even when the query
            ' fails, and the save button marks the change.
            AutoRefresh = True
            autofakspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Starts the chain from the second date and leaves the first unchanged. Example:
    ''' anzahlunstaeinbe 30 and picker 2 on day D give pickers 3 and 4 D+30 and picker 5 D+60.
    ''' </summary>
    Private Sub RecalculateDatesFromSecond(sender As Object, e As EventArgs) Handles autofakrgpicker2.ValueChanged

        If AutoRefresh = True Then

            AutoRefresh = False

            Try

                ' verbinddung
                Dim verbinddingz4 As New SqlConnection

                Dim SV As New SqlConnectionStringBuilder
                SV.DataSource = ServerName
                SV.InitialCatalog = DatabaseName
                SV.IntegratedSecurity = False
                SV.UserID = UserName
                SV.Password = Password

                ' verbind met database
                verbinddingz4.ConnectionString = SV.ConnectionString
                verbinddingz4.Open()


                Dim befehlz10 As New SqlCommand("select * from termineanzahlungen", verbinddingz4)
                Dim degz10 As SqlDataReader = befehlz10.ExecuteReader
                Do While degz10.Read
                    autofakrgpicker3.Value = autofakrgpicker2.Value.AddDays(degz10("anzahlunstaeinbe"))
                    autofakrgpicker4.Value = autofakrgpicker2.Value.AddDays(degz10("anzahlunstaeinbe"))
                    autofakrgpicker5.Value = autofakrgpicker2.Value.AddDays(degz10("anzahlunstaeinbe") + degz10("anzahlunstaeinbe"))

                Loop
                degz10.Close()
                verbinddingz4.Close()

            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            End Try

            AutoRefresh = True
            autofakspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' A change to the third date only marks the form as changed; nothing is recalculated.
    ''' </summary>
    Private Sub ShowSaveAfterFirstDates(sender As Object, e As EventArgs) Handles autofakrgpicker3.ValueChanged
        If AutoRefresh = True Then
            autofakspeichernbutton.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Only the last date follows the fourth: picker 5 becomes picker 4 plus anzahlunstaeinbe days,
    ''' with the same re-entry guard as the other date handlers.
    ''' </summary>
    Private Sub RecalculateDatesFromFourth(sender As Object, e As EventArgs) Handles autofakrgpicker4.ValueChanged

        If AutoRefresh = True Then
            AutoRefresh = False
            Try

                ' verbinddung
                Dim verbinddingz4 As New SqlConnection

                Dim SV As New SqlConnectionStringBuilder
                SV.DataSource = ServerName
                SV.InitialCatalog = DatabaseName
                SV.IntegratedSecurity = False
                SV.UserID = UserName
                SV.Password = Password

                ' verbind met database
                verbinddingz4.ConnectionString = SV.ConnectionString
                verbinddingz4.Open()


                Dim befehlz10 As New SqlCommand("select * from termineanzahlungen", verbinddingz4)
                Dim degz10 As SqlDataReader = befehlz10.ExecuteReader
                Do While degz10.Read
                    autofakrgpicker5.Value = autofakrgpicker4.Value.AddDays(degz10("anzahlunstaeinbe"))

                Loop
                degz10.Close()
                verbinddingz4.Close()

            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            End Try


            AutoRefresh = True
            autofakspeichernbutton.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' As with the third date, a change to the last date only shows the save button.
    ''' </summary>
    Private Sub ShowSaveAfterFourthDate(sender As Object, e As EventArgs) Handles autofakrgpicker5.ValueChanged
        If AutoRefresh = True Then
            autofakspeichernbutton.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' The plain invoice choice hides every bank-data control, including the button that loads the
    ''' customer's account details.
    ''' </summary>
    Private Sub OnRegularRadioChecked(sender As Object, e As EventArgs) Handles autofakrgradio.CheckedChanged

        If autofakrgradio.Checked = True Then
            DirectDebitCheckBox.Visible = False
            AccountNumberBox.Visible = False
            autofakbanktb.Visible = False
            BankCodeBox.Visible = False
            autofakinhabertb.Visible = False
            autofakinhaberlab.Visible = False
            autofakbanklab.Visible = False
            autofakblzlab.Visible = False
            autofakktonrlab.Visible = False
            autofakbankdatenbutton.Visible = False
        End If

        If AutoRefresh = True Then
            autofakspeichernbutton.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Runs on the other payment radio's CheckedChanged but tests autofakrgradio. Whenever that
    ''' radio is unchecked, the bank-data controls are shown again.
    ''' </summary>
    Private Sub OnRegularRadioUnchecked(sender As Object, e As EventArgs) Handles autofaklsradio.CheckedChanged

        If autofakrgradio.Checked = False Then
            DirectDebitCheckBox.Visible = True
            AccountNumberBox.Visible = True
            autofakbanktb.Visible = True
            BankCodeBox.Visible = True
            autofakinhabertb.Visible = True
            autofakinhaberlab.Visible = True
            autofakbanklab.Visible = True
            autofakblzlab.Visible = True
            autofakktonrlab.Visible = True
            autofakbankdatenbutton.Visible = True
        End If

        If AutoRefresh = True Then
            autofakspeichernbutton.Visible = True
        End If

    End Sub


    Private Sub ShowSaveAfterRegularChange(sender As Object, e As EventArgs) Handles DirectDebitCheckBox.CheckedChanged
        If AutoRefresh = True Then
            autofakspeichernbutton.Visible = True
        End If
    End Sub
    Private Sub OnAccountNumberBoxChanged(sender As Object, e As EventArgs) Handles AccountNumberBox.Leave
        AccountNumberBox.Text = FormDataLoader.RemoveAmpersands(AccountNumberBox.Text)
    End Sub

    Private Sub OnBankNameBoxChanged(sender As Object, e As EventArgs) Handles autofakbanktb.Leave
        autofakbanktb.Text = FormDataLoader.RemoveAmpersands(autofakbanktb.Text)
    End Sub

    Private Sub OnAccountHolderBoxChanged(sender As Object, e As EventArgs) Handles autofakinhabertb.Leave
        autofakinhabertb.Text = FormDataLoader.RemoveAmpersands(autofakinhabertb.Text)
    End Sub

    Private Sub OnBankCodeBoxChanged(sender As Object, e As EventArgs) Handles BankCodeBox.Leave
        BankCodeBox.Text = FormDataLoader.RemoveAmpersands(BankCodeBox.Text)
    End Sub

    ''' <summary>
    ''' The no-discount choice hides the percentage and days boxes with their labels. Their text
    ''' stays as it is.
    ''' </summary>
    Private Sub OnNoDiscountRadioChanged(sender As Object, e As EventArgs) Handles autofaknoskontoradio.CheckedChanged

        If autofaknoskontoradio.Checked = True Then
            autofakskontoprozenttb.Visible = False
            autofakskontotagetb.Visible = False
            autofakskontolab2.Visible = False
            autofakskontolab3.Visible = False
            autofakskontolab1.Visible = False
        End If

        If AutoRefresh = True Then
            autofakspeichernbutton.Visible = True
        End If

    End Sub
    Private Sub OnDiscountRadioChanged(sender As Object, e As EventArgs) Handles autofakskontoradio.CheckedChanged

        If autofakskontoradio.Checked = True Then
            autofakskontoprozenttb.Visible = True
            autofakskontotagetb.Visible = True
            autofakskontolab2.Visible = True
            autofakskontolab3.Visible = True
            autofakskontolab1.Visible = True


            ' Defaults are loaded only when the percentage box holds zero, so a value already
            ' entered is kept. Values come from konfiguration, and the last row read wins.
            If CDec(autofakskontoprozenttb.Text) = 0 Then

                Try


                    ' verbinddung
                    Dim verbinddingz7 As New SqlConnection

                    Dim SV As New SqlConnectionStringBuilder
                    SV.DataSource = ServerName
                    SV.InitialCatalog = DatabaseName
                    SV.IntegratedSecurity = False
                    SV.UserID = UserName
                    SV.Password = Password

                    ' verbind met database
                    verbinddingz7.ConnectionString = SV.ConnectionString
                    verbinddingz7.Open()


                    Dim befehlz13 As New SqlCommand("select * from konfiguration", verbinddingz7)
                    Dim degz13 As SqlDataReader = befehlz13.ExecuteReader
                    Do While degz13.Read
                        autofakskontoprozenttb.Text = degz13("skontoprozent")
                        autofakskontotagetb.Text = degz13("skontotage")
                    Loop
                    degz13.Close()
                    verbinddingz7.Close()

                Catch ex As Exception
                    FormDataLoader.ReportError(ex)
                End Try
            End If
        End If

        If AutoRefresh = True Then
            autofakspeichernbutton.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' The text is first passed through FormatFixedLengthCode with 3 and 2. Anything above 99 is
    ''' then capped, so an entry of 150 becomes "99.99".
    ''' </summary>
    Private Sub ClampDiscountPercent(sender As Object, e As EventArgs) Handles autofakskontoprozenttb.Leave

        autofakskontoprozenttb.Text = FormDataLoader.FormatFixedLengthCode(autofakskontoprozenttb.Text, 3, 2)
        If CDec(autofakskontoprozenttb.Text) > 99 Then
            autofakskontoprozenttb.Text = "99.99"
        End If

    End Sub

    ''' <summary>
    ''' Only the digits key is kept, and any value below 1 is written as "0".
    ''' </summary>
    Private Sub NormalizeDiscountDays(sender As Object, e As EventArgs) Handles autofakskontotagetb.Leave
        Dim abcd As String = FormDataLoader.ExtractDigitsKey(autofakskontotagetb.Text)
        If CInt(abcd) < 1 Then
            abcd = "0"

        End If
        autofakskontotagetb.Text = abcd
    End Sub

    Private Sub LoadAccountDetails(sender As Object, e As EventArgs) Handles autofakbankdatenbutton.Click

        FormDataLoader.ResetSearchBox()

        Try

            ' The customer number is whatever follows the first 15 characters of the label. A
            ' label shorter than 15 characters throws inside the Try and is reported.
            Dim ralso As String = AutoInvoicingCustomerNumberLabel.Text.Substring(15, AutoInvoicingCustomerNumberLabel.Text.Length - 15)
            ' verbinddung
            Dim verbinddingz16 As New SqlConnection

            Dim SV As New SqlConnectionStringBuilder
            SV.DataSource = ServerName
            SV.InitialCatalog = DatabaseName
            SV.IntegratedSecurity = False
            SV.UserID = UserName
            SV.Password = Password

            ' verbind met database
            verbinddingz16.ConnectionString = SV.ConnectionString
            verbinddingz16.Open()


            ' Only customers with rrr=1 are matched. The four bank boxes are filled from kdkto,
            ' kdblz, kdbank and kdinhaber, and the last row read wins.
            Dim befehlz19 As New SqlCommand("select * from kunden where kundenr=@kundenr and rrr=1", verbinddingz16)
            befehlz19.Parameters.AddWithValue("@kundenr", ralso)
            Dim degz19 As SqlDataReader = befehlz19.ExecuteReader
            Do While degz19.Read

                AccountNumberBox.Text = degz19("kdkto")

                BankCodeBox.Text = degz19("kdblz")

                autofakbanktb.Text = degz19("kdbank")

                autofakinhabertb.Text = degz19("kdinhaber")

            Loop
            degz19.Close()
            verbinddingz16.Close()

        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try

        If AutoRefresh = True Then
            autofakspeichernbutton.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Every selection change in fakrgautoposgrid reloads the position, including each change made
    ''' while AddArticlePositions selects all rows.
    ''' </summary>
    Private Sub OnRefreshClick2(sender As Object, e As EventArgs) Handles fakrgautoposgrid.SelectionChanged
        LoadSelectedPosition()
    End Sub
End Class
