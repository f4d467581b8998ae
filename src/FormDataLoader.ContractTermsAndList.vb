Imports System.Data.SqlClient

Partial Module FormDataLoader
    ''' <summary>
    ''' Rebuilds the twelve month boxes from the begin month and the duration combo. All boxes are
    ''' cleared, then every month from the begin month through SelectedIndex further months is
    ''' checked, wrapping past month 12. RecalculateContractDuration works the other way, deriving a
    ''' minimum duration from the boxes.
    ''' </summary>
    Friend Sub ApplyContractMonths()
        Dim monat_erster& = CInt(ContractForm.vertragbeginnmonatcombo.SelectedItem)
        ' The duration index is one less than the number of months, so index 0 covers only the
        ' begin month; index -1, with nothing selected, makes the loop below run zero times and
        ' leaves all boxes cleared.
        Dim dauer& = ContractForm.vertraglaufzeitdauercombo.SelectedIndex

        Dim monatcounter% = monat_erster

        ' The boxes stand for months 1 to 12 in the order they are cleared here, as the loop below
        ' sets them.
        ContractForm.PrintHeaderCheckBox.Checked = False
        ContractForm.PrintItemsCheckBox.Checked = False
        ContractForm.PrintTermsCheckBox.Checked = False
        ContractForm.PrintSignatureCheckBox.Checked = False
        ContractForm.OptionCheckBox052.Checked = False
        ContractForm.OptionCheckBox062.Checked = False
        ContractForm.OptionCheckBox072.Checked = False
        ContractForm.OptionCheckBox08.Checked = False
        ContractForm.OptionCheckBox09.Checked = False
        ContractForm.OptionCheckBox102.Checked = False
        ContractForm.OptionCheckBox11.Checked = False
        ContractForm.OptionCheckBox12.Checked = False

        ' Example: begin 11 with index 3 counts 11 to 14, which become months 11, 12, 1 and 2.
        ' Twelve is subtracted only once, so a counter above 24 matches no box.
        Do Until monatcounter > monat_erster + dauer
            Dim tempmonat% = monatcounter
            If tempmonat > 12 Then tempmonat -= 12

            If tempmonat = 1 Then ContractForm.PrintHeaderCheckBox.Checked = True
            If tempmonat = 2 Then ContractForm.PrintItemsCheckBox.Checked = True
            If tempmonat = 3 Then ContractForm.PrintTermsCheckBox.Checked = True
            If tempmonat = 4 Then ContractForm.PrintSignatureCheckBox.Checked = True
            If tempmonat = 5 Then ContractForm.OptionCheckBox052.Checked = True
            If tempmonat = 6 Then ContractForm.OptionCheckBox062.Checked = True
            If tempmonat = 7 Then ContractForm.OptionCheckBox072.Checked = True
            If tempmonat = 8 Then ContractForm.OptionCheckBox08.Checked = True
            If tempmonat = 9 Then ContractForm.OptionCheckBox09.Checked = True
            If tempmonat = 10 Then ContractForm.OptionCheckBox102.Checked = True
            If tempmonat = 11 Then ContractForm.OptionCheckBox11.Checked = True
            If tempmonat = 12 Then ContractForm.OptionCheckBox12.Checked = True
            monatcounter += 1
        Loop
    End Sub


    ''' <summary>
    ''' Works like UpdateContractDuration but on the contract tab's begin-month combo, duration
    ''' combo and month boxes, and finishes through UpdateDiscountIfUnlocked instead of
    ''' CalculateInvoice.
    ''' </summary>
    Friend Sub RecalculateContractDuration()
        ContractForm.IsCompressed = True
        Dim counterletzter& = 0
        Dim counter& = 0
        Dim monat_nvorletzter& = CInt(ContractForm.vertragbeginnmonatcombo.SelectedItem)

        ' Indexes 1 to 12 hold the months; index 0 is unused.
        Dim monatcounter(12) As Boolean

        For i& = 1 To 12
            monatcounter(i) = False
        Next
        If ContractForm.PrintHeaderCheckBox.Checked = True Then monatcounter(1) = True
        If ContractForm.PrintItemsCheckBox.Checked = True Then monatcounter(2) = True
        If ContractForm.PrintTermsCheckBox.Checked = True Then monatcounter(3) = True
        If ContractForm.PrintSignatureCheckBox.Checked = True Then monatcounter(4) = True
        If ContractForm.OptionCheckBox052.Checked = True Then monatcounter(5) = True
        If ContractForm.OptionCheckBox062.Checked = True Then monatcounter(6) = True
        If ContractForm.OptionCheckBox072.Checked = True Then monatcounter(7) = True
        If ContractForm.OptionCheckBox08.Checked = True Then monatcounter(8) = True
        If ContractForm.OptionCheckBox09.Checked = True Then monatcounter(9) = True
        If ContractForm.OptionCheckBox102.Checked = True Then monatcounter(10) = True
        If ContractForm.OptionCheckBox11.Checked = True Then monatcounter(11) = True
        If ContractForm.OptionCheckBox12.Checked = True Then monatcounter(12) = True

        ' Months are numbered by position starting at the begin month and wrapping to month 1, and
        ' counterletzter ends as the position of the last checked one. Example: begin 4 with
        ' months 6 and 1 checked numbers 4 as 1, 6 as 3 and 1 as 10, so counterletzter is 10.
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


        ' The duration is raised to index counterletzter - 1 when it is shorter, 9 in the example,
        ' and never lowered; with no month checked counterletzter is 0 and nothing changes.
        If ContractForm.vertraglaufzeitdauercombo.SelectedIndex < counterletzter& - 1 Then
            ContractForm.vertraglaufzeitdauercombo.SelectedIndex = counterletzter& - 1
        End If

        ContractForm.IsCompressed = False

        UpdateDiscountIfUnlocked()
    End Sub


    ''' <summary>
    ''' Recalculation is skipped while IsWrapped is True; otherwise it is handed to
    ''' RecalculateContractInvoice.
    ''' </summary>
    Friend Sub UpdateDiscountIfUnlocked()
        If ContractForm.IsWrapped = True Then Exit Sub
        RecalculateContractInvoice()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Recomputes the contract's article discount from how many month boxes are checked, writes it
    ''' only when it differs from the box, and then recalculates. It does nothing while IsWrapped is
    ''' True.
    ''' </summary>
    Friend Sub LookupArticleDiscount()
        If ContractForm.IsWrapped = True Then Exit Sub
        Try
            Dim sql02$ = StringDecoder.Decode("")
            Dim fuumm As Boolean = False
            Dim verbindung As New SqlConnection

            Dim verbindungs_generator As New SqlConnectionStringBuilder
            verbindungs_generator.DataSource = ContractForm.ServerName
            verbindungs_generator.InitialCatalog = ContractForm.DatabaseName
            verbindungs_generator.IntegratedSecurity = False
            verbindungs_generator.UserID = ContractForm.UserName
            verbindungs_generator.Password = ContractForm.Password
            verbindung.ConnectionString = verbindungs_generator.ConnectionString
            verbindung.Open()
            Dim vvver$ 'Artikelname
            ' The article text comes from the combo when it is visible and from the label
            ' otherwise; a visible combo with no selection fails on ToString and ends in
            ' ReportError.
            If ContractForm.vertragartikelcombo.Visible = True Then vvver$ = (ContractForm.vertragartikelcombo.SelectedItem).ToString Else vvver$ = ContractForm.vertragartikellabel.Text

            ' Only the characters before the first decoded separator are appended to sql02; once
            ' fuumm is set the rest are skipped, and text without the separator is taken whole.
            For ffz% = 0 To vvver$.Length - 1
                If fuumm = False Then
                    If vvver$.Substring(ffz%, 1) = StringDecoder.Decode("!") Then
                        fuumm = True
                    Else
                        sql02$ += vvver$.Substring(ffz%, 1)
                    End If
                End If
            Next
            Dim myScoutCommand02 As New SqlCommand("SELECT g.artikelrabatt FROM artikel a JOIN artikelgruppe g ON g.id = a.gruppe_id WHERE a.anummer = '" + sql02$ + StringDecoder.Decode("&"), verbindung)
            ' The count-based discount applies only when the first column of the article lookup
            ' equals the decoded comparison value; otherwise nothing changes.
            If myScoutCommand02.ExecuteScalar = StringDecoder.Decode("Pűɷͤ") Then 'Artikelrabatte

                Dim hhgjh& = 0

                If ContractForm.PrintHeaderCheckBox.Checked Then hhgjh& += 1
                If ContractForm.PrintItemsCheckBox.Checked Then hhgjh& += 1
                If ContractForm.PrintTermsCheckBox.Checked Then hhgjh& += 1
                If ContractForm.PrintSignatureCheckBox.Checked Then hhgjh& += 1
                If ContractForm.OptionCheckBox052.Checked Then hhgjh& += 1
                If ContractForm.OptionCheckBox062.Checked Then hhgjh& += 1
                If ContractForm.OptionCheckBox072.Checked Then hhgjh& += 1
                If ContractForm.OptionCheckBox08.Checked Then hhgjh& += 1
                If ContractForm.OptionCheckBox09.Checked Then hhgjh& += 1
                If ContractForm.OptionCheckBox102.Checked Then hhgjh& += 1
                If ContractForm.OptionCheckBox11.Checked Then hhgjh& += 1
                If ContractForm.OptionCheckBox12.Checked Then hhgjh& += 1

                ' Counts map to one of four decoded names in the same bands as UpdateDiscount: 2
                ' to 3, 4 to 5, 6 to 11 and 12 months. With 0 or 1 month vvver$ keeps the article
                ' text, but the guard below then skips the query and uses zero.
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


                ' The value is written back and recalculated only on change; box text that CDec
                ' cannot read raises an exception caught below.
                If CDec(ContractForm.vertragartikelmrabattbox.Text) <> neuerrabatt@ Then

                    ContractForm.vertragartikelmrabattbox.Text = FormatFixedLengthCode(CStr(neuerrabatt@), 5, 2)
                    RecalculateContractInvoice()
                End If
            End If
            verbindung.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Lists the customer's contracts in vertragsgrid, one row per contract not marked deleted, in
    ''' vertrag_id order and joined with article data. When no contract is found, the change,
    ''' delete, navigation and predecessor/successor controls are hidden.
    ''' </summary>
    Friend Sub LoadContractRows()
        ContractForm.vertragsgrid.Enabled = True
        ' The grid is enabled and cleared before the Try, so after an error it holds only the rows
        ' added before the error.
        ContractForm.vertragsgrid.Rows.Clear()
        Try
            Dim fuumm As Boolean = False
            Dim verbindung As New SqlConnection
            Dim counter& = 0
            Dim verbindungs_generator As New SqlConnectionStringBuilder
            verbindungs_generator.DataSource = ContractForm.ServerName
            verbindungs_generator.InitialCatalog = ContractForm.DatabaseName
            verbindungs_generator.IntegratedSecurity = False
            verbindungs_generator.UserID = ContractForm.UserName
            verbindungs_generator.Password = ContractForm.Password
            verbindung.ConnectionString = verbindungs_generator.ConnectionString
            verbindung.Open()

            Dim myScoutCommand As New SqlCommand("SELECT * FROM vertrag LEFT JOIN artikel AS ar ON ar.anummer = vertrag.artikelnummer WHERE (geloescht IS NULL OR geloescht = '0') AND kundenr = '" + ContractForm.ContractNumber + "' ORDER BY vertrag_id", verbindung)
            Dim myReader As SqlDataReader
            myReader = myScoutCommand.ExecuteReader
            Do While myReader.Read()
                ' The count restarts for every contract; it is the number of the twelve
                ' billing-month columns that equal the decoded flag value.
                counter& = 0
                If myReader("rechnungslegung01") = StringDecoder.Decode("Pűɷͤ") Then counter& += 1
                If myReader("rechnungslegung02") = StringDecoder.Decode("Pűɷͤ") Then counter& += 1
                If myReader("rechnungslegung03") = StringDecoder.Decode("Pűɷͤ") Then counter& += 1
                If myReader("rechnungslegung04") = StringDecoder.Decode("Pűɷͤ") Then counter& += 1
                If myReader("rechnungslegung05") = StringDecoder.Decode("Pűɷͤ") Then counter& += 1
                If myReader("rechnungslegung06") = StringDecoder.Decode("Pűɷͤ") Then counter& += 1

                If myReader("rechnungslegung07") = StringDecoder.Decode("Pűɷͤ") Then counter& += 1
                If myReader("rechnungslegung08") = StringDecoder.Decode("Pűɷͤ") Then counter& += 1
                If myReader("rechnungslegung09") = StringDecoder.Decode("Pűɷͤ") Then counter& += 1
                If myReader("rechnungslegung10") = StringDecoder.Decode("Pűɷͤ") Then counter& += 1
                If myReader("rechnungslegung11") = StringDecoder.Decode("Pűɷͤ") Then counter& += 1
                If myReader("rechnungslegung12") = StringDecoder.Decode("Pűɷͤ") Then counter& += 1

                ' This display text starts with that count, followed by the article number and the
                ' article name, each preceded by a decoded separator.
                Dim retard$ = counter& & StringDecoder.Decode("#źȡ") & myReader("artikelnummer").ToString & StringDecoder.Decode("!") & myReader("artikelname").ToString
                Dim col0& = myReader("beginnmonat")
                Dim col1& = myReader("endemonat")
                Dim col2& = myReader("beginnjahr")
                Dim neuerrabatt$
                ' An end month before the begin month means the contract runs into the next year,
                ' so the end is shown with year col2& + 1; that sum is numeric because + binds
                ' tighter than &. Example: begin 11, end 2, year Y shows 11 with Y, then 2 with Y
                ' + 1; equal months show a single month and year.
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
                If myReader("gekuendigt") = StringDecoder.Decode("Pűɷͤ") Then
                    brabendedatum = True
                Else
                    brabendedatum = False
                End If

                Dim beide_akt_vert As Boolean
                ' A non-null predecessor or successor column sets the two flags passed as the last
                ' grid columns.
                If IsDBNull(myReader("vorgaenger")) = False Then
                    beide_akt_vert = True
                Else
                    beide_akt_vert = False
                End If

                Dim vertrag_mit_einschr As Boolean
                If IsDBNull(myReader("nachfolger")) = False Then
                    vertrag_mit_einschr = True
                Else
                    vertrag_mit_einschr = False
                End If

                ContractForm.vertragsgrid.Rows.Add(myReader(StringDecoder.Decode("kť")).ToString,
                                                myReader("artikelname"),
                                                myReader(StringDecoder.Decode("kť")), retard$, neuerrabatt$, brabstffdatum, brabendedatum, beide_akt_vert, vertrag_mit_einschr)
            Loop
            myReader.Close()
            ' Only the empty case is handled: this method does not show the controls hidden here
            ' again when rows exist.
            If ContractForm.vertragsgrid.RowCount = 0 Then
                ContractForm.vneubutton.Text = StringDecoder.Decode("mŧɴ")
                ContractForm.vloeschenbutton.Visible = False
                ContractForm.vaendernbutton.Visible = False
                ContractForm.vertragaktivbox.Visible = False
                ContractForm.vertragsnavigator.Visible = False
                ContractForm.vertragvorgaengerbutton.Visible = False
                ContractForm.vertragnachfolgerbutton.Visible = False
            End If
            verbindung.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the nr of the customer whose nr equals eingabe$. No match gives Nothing, which
    ''' becomes 0, and an exception also leaves the default 0 after ReportError.
    ''' </summary>
    Public Function ExecuteLongQuery&(ByVal eingabe$)
        Try
            Dim verbindung As New SqlConnection

            Dim verbindungs_generator As New SqlConnectionStringBuilder
            verbindungs_generator.DataSource = ContractForm.ServerName
            verbindungs_generator.InitialCatalog = ContractForm.DatabaseName
            verbindungs_generator.IntegratedSecurity = False
            verbindungs_generator.UserID = ContractForm.UserName
            verbindungs_generator.Password = ContractForm.Password
            verbindung.ConnectionString = verbindungs_generator.ConnectionString
            verbindung.Open()

            Dim myScoutCommand As New SqlCommand("SELECT nr FROM KUNDEN WHERE nr = '" + eingabe$ + StringDecoder.Decode("&"), verbindung)
            ExecuteLongQuery& = myScoutCommand.ExecuteScalar
            verbindung.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Function


    ''' <summary>
    ''' Does the same lookup with a numeric argument and returns text; with no match the result is
    ''' Nothing, and after an exception it is the text -1.
    ''' </summary>
    Public Function ExecuteStringQuery$(ByVal eingabe%)
        Try
            Dim verbindung As New SqlConnection

            Dim verbindungs_generator As New SqlConnectionStringBuilder
            verbindungs_generator.DataSource = ContractForm.ServerName
            verbindungs_generator.InitialCatalog = ContractForm.DatabaseName
            verbindungs_generator.IntegratedSecurity = False
            verbindungs_generator.UserID = ContractForm.UserName
            verbindungs_generator.Password = ContractForm.Password
            verbindung.ConnectionString = verbindungs_generator.ConnectionString
            verbindung.Open()
            Dim myScoutCommand As New SqlCommand("SELECT nr FROM Kunden WHERE nr = " & eingabe%, verbindung)
            ExecuteStringQuery$ = myScoutCommand.ExecuteScalar
            verbindung.Close()
        Catch ex As Exception
            ExecuteStringQuery$ = -1
            ReportError(ex)
        End Try
    End Function


End Module
