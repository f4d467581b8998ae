Imports System.Data.SqlClient
Partial Module FormDataLoader

    ''' <summary>
    ''' Fills agkgrid with the AgghRgKopf headers dated within the picker range, keeps those whose
    ''' document flags pass the three three-state filters, and adds a computed total to each row.
    ''' </summary>
    Sub LoadInvoices()
        Try
            Dim connection As New SqlConnection()
            Dim connectionString As New SqlConnectionStringBuilder()
            Dim command As SqlCommand
            Dim read As SqlDataReader
            Dim strabs As String = ""
            Dim cmd As String
            connectionString.DataSource = My.Forms.ContractForm.ServerName
            connectionString.InitialCatalog = My.Forms.ContractForm.DatabaseName
            connectionString.IntegratedSecurity = False
            connectionString.UserID = My.Forms.ContractForm.UserName
            connectionString.Password = My.Forms.ContractForm.Password
            connection.ConnectionString = connectionString.ConnectionString
            connection.Open()
            My.Forms.ContractForm.agkgrid.Rows.Clear()
            ' Both bounds are the first ten characters of the culture-formatted date. bis lies one
            ' day past the picked end, so entries with a time later on the end day still pass the
            ' <= test; a value at exactly midnight of the following day passes too.
            Dim von As String = My.Forms.ContractForm.agkvonpicker.Value.ToString.Substring(0, 10)
            Dim bis As String = My.Forms.ContractForm.agkbispicker.Value.AddDays(1).ToString.Substring(0, 10)
            ' The LEFT JOIN keeps headers without a matching KunKunden row, with null customer
            ' columns. ISNULL turns null RgNachwort and RgKopfzahlen into empty text, and the
            ' newest RgKopfID comes first.
            cmd = "SELECT RgkID, RgkKundenID, RgNummer, RgDatum, RgEndpreis, RgMwstTxt, RgBrutto, RgMwst, RgSkontoTage, RgSkontoProzent, RgTextKopf, RgTextEnde, RgBemerkungen, RgVersendet, RgBezahlt, RgNetto, RgSkonto, RgGesprochen, RgBriefVorlage, RgHbmID, RgKtoID, RgLnwID, RgKdnlstID, RgUntergruppe, RgUntergruppeName, ISNULL(RgNachwort, '') AS RgNachwort, ISNULL(RgKopfzahlen, '') AS RgKopfzahlen, KunNachname, KunPLZ, KunOrt, KunLand FROM AgghRgKopf LEFT JOIN KunKunden ON KunID = RgkID WHERE  (RgDatum>='" + von + "' AND RgDatum<='" + bis
            cmd = cmd + "') ORDER BY RgKopfID DESC"
            command = New SqlCommand(cmd, connection)
            read = command.ExecuteReader

            Do While read.Read()
                ' Each header row opens its own connection and runs three COUNT queries in
                ' GetDocumentFlags2, plus one more connection in CalculateTotal.
                Dim anr As String = GetDocumentFlags2(CLng(read("RgkID")))

                ' Each filter checkbox has three states. Checked requires its letter in anr,
                ' Unchecked requires it to be absent, and Indeterminate ignores it. A row is added
                ' only when all three filters pass; the letters tested are S, M and @.
                If ((My.Forms.ContractForm.InvoiceCreatedCheckBox.CheckState = CheckState.Checked And anr.Contains("S")) Or
                        (My.Forms.ContractForm.InvoiceCreatedCheckBox.CheckState = CheckState.Unchecked And Not anr.Contains("S")) Or
                        (My.Forms.ContractForm.InvoiceCreatedCheckBox.CheckState = CheckState.Indeterminate)) And
                        ((My.Forms.ContractForm.DeliveryNoteCreatedCheckBox.CheckState = CheckState.Checked And anr.Contains("M")) Or
                        (My.Forms.ContractForm.DeliveryNoteCreatedCheckBox.CheckState = CheckState.Unchecked And Not anr.Contains("M")) Or
                        (My.Forms.ContractForm.DeliveryNoteCreatedCheckBox.CheckState = CheckState.Indeterminate)) And
                        ((My.Forms.ContractForm.OrderCreatedCheckBox.CheckState = CheckState.Checked And anr.Contains("@")) Or
                        (My.Forms.ContractForm.OrderCreatedCheckBox.CheckState = CheckState.Unchecked And Not anr.Contains("@")) Or
                        (My.Forms.ContractForm.OrderCreatedCheckBox.CheckState = CheckState.Indeterminate)) Then


                    ' The description joins customer and header fields with fixed separators. A
                    ' null customer column from the outer join raises here and ends the load
                    ' through ReportError.
                    strabs = read("KunNachname") + "-" + read("RgNachwort") + "-" + read("RgKopfzahlen") + "-" + read("KunPLZ") + "," + read("KunOrt") + "!" + read("KunLand")


                    ' RgkID fills both the text key column read later by LoadPositions2 and a
                    ' numeric column; the last column is CalculateTotal's result.
                    My.Forms.ContractForm.agkgrid.Rows.Add(read("RgkID").ToString, anr, CDbl(read("RgkID")), read("RgDatum"), strabs, Convert.ToDouble(CalculateTotal(CType(read("RgkID"), Long))))
                End If

            Loop
            read.Close()
            connection.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Returns flag letters for a header id. C is added when zefa_anfragekopf has rows with that
    ''' agknr, M when any related zefa_anfragetext row has lsnr set, and S when any has rgnr set.
    ''' The letters come in that order, so all three give CMS.
    ''' </summary>
    Function GetDocumentFlags2(elf As Long) As String
        Dim erg As String = ""
        Try
            Dim verbindung As New SqlConnection()
            Dim verbindungString As New SqlConnectionStringBuilder()
            Dim commando As SqlCommand


            verbindungString.DataSource = My.Forms.ContractForm.ServerName
            verbindungString.InitialCatalog = My.Forms.ContractForm.DatabaseName
            verbindungString.IntegratedSecurity = False
            verbindungString.UserID = My.Forms.ContractForm.UserName
            verbindungString.Password = My.Forms.ContractForm.Password
            verbindung.ConnectionString = verbindungString.ConnectionString
            verbindung.Open()


            commando = New SqlCommand("SELECT COUNT(*) FROM zefa_anfragekopf WHERE agknr = " + CStr(elf), verbindung)
            ' ExecuteScalar returns the count as Object, and late binding compares it with zero.
            If commando.ExecuteScalar > 0 Then
                erg = erg + "C"
            End If

            commando = New SqlCommand("SELECT COUNT(*) FROM zefa_anfragetext WHERE lsnr IS NOT NULL AND anr IN (SELECT anr FROM zefa_anfragekopf WHERE agknr = " + CStr(elf) + ")", verbindung)
            If commando.ExecuteScalar > 0 Then
                erg = erg + "M"
            End If

            commando = New SqlCommand("SELECT COUNT(*) FROM zefa_anfragetext WHERE rgnr IS NOT NULL AND anr IN (SELECT anr FROM zefa_anfragekopf WHERE agknr = " + CStr(elf) + ")", verbindung)
            If commando.ExecuteScalar > 0 Then
                erg = erg + "S"
            End If

            verbindung.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try
        ' After an error, the letters found so far are returned, and the error has already been
        ' reported.
        Return erg
    End Function


    ''' <summary>
    ''' Sums the gross of each AgghRgPos position of the header. Each position is price per counter
    ''' times factor, with three compounding discounts and then tax applied.
    ''' </summary>
    Function CalculateTotal(elf As Long) As Decimal
        Try
            Dim commando As SqlCommand
            Dim read As SqlDataReader
            Dim verbindung As New SqlConnection()
            Dim verbindungString As New SqlConnectionStringBuilder()
            Dim ganzerpreis As Decimal = 0
            verbindungString.DataSource = My.Forms.ContractForm.ServerName
            verbindungString.InitialCatalog = My.Forms.ContractForm.DatabaseName
            verbindungString.IntegratedSecurity = False
            verbindungString.UserID = My.Forms.ContractForm.UserName
            verbindungString.Password = My.Forms.ContractForm.Password
            verbindung.ConnectionString = verbindungString.ConnectionString
            verbindung.Open()


            commando = New SqlCommand("SELECT * FROM AgghRgPos WHERE AhPostRgkID = " + CStr(elf), verbindung)
            read = commando.ExecuteReader

            Dim gesamt As Decimal

            Do While read.Read
                gesamt = read("AhPostPreisProZaehler") * read("AhPostFaktor")
                gesamt = gesamt - ((gesamt / 100) * read("AhPostRabatt1Prozent"))
                gesamt = gesamt - ((gesamt / 100) * read("AhPostRabatt2Prozent"))
                gesamt = gesamt - ((gesamt / 100) * read("AhPostRabatt3Prozent"))

                gesamt = gesamt * (1 + (read("AhPostSteuerSatz") / 100))

                ' Rounding each position to cents before adding can make the total differ from
                ' rounding the sum, as LoadInvoiceGrid does. Three positions of 0.334 give 0.99
                ' here, but 1.00 from 1.002.
                gesamt = Math.Round(gesamt, 2)


                ganzerpreis = ganzerpreis + gesamt

            Loop
            read.Close()
            verbindung.Close()

            CalculateTotal = ganzerpreis

        Catch ex As Exception
            ' On this path the function result is never assigned, so after reporting the function
            ' returns 0.
            ReportError(ex)
        End Try

    End Function

    ''' <summary>
    ''' Shows a KunKunden record in the agk customer controls. AutoRefresh stays False meanwhile, so
    ''' SaveInvoice and RefreshGridTotals do nothing while the fields change.
    ''' </summary>
    Sub LoadCustomer(elf As Long)
        My.Forms.ContractForm.AutoRefresh = False
        Try
            Dim commando As SqlCommand
            Dim read As SqlDataReader
            Dim verbindung As New SqlConnection()
            Dim verbindungString As New SqlConnectionStringBuilder()
            Dim cmd As String = ""
            verbindungString.DataSource = My.Forms.ContractForm.ServerName
            verbindungString.InitialCatalog = My.Forms.ContractForm.DatabaseName
            verbindungString.IntegratedSecurity = False
            verbindungString.UserID = My.Forms.ContractForm.UserName
            verbindungString.Password = My.Forms.ContractForm.Password
            verbindung.ConnectionString = verbindungString.ConnectionString
            verbindung.Open()
            cmd = "SELECT * FROM KunKunden WHERE KunID='" + elf.ToString + "'"
            commando = New SqlCommand(cmd, verbindung)
            read = commando.ExecuteReader
            ' With several matches the last one wins; with none, the controls keep their old
            ' values.
            Do While read.Read()

                My.Forms.ContractForm.agkkundennummerlab.Text = read("KunIDExtern")
                My.Forms.ContractForm.agknamelab.Text = read("KunNachname")
                My.Forms.ContractForm.agkvornamelab.Text = read("KunVorname")
                My.Forms.ContractForm.agkanschriftlab.Text = read("KunStrasse")
                My.Forms.ContractForm.agkortlab.Text = read("KunPLZ") + "," + read("KunOrt") + "!" + read("KunLand")

                My.Forms.ContractForm.agkdatumpicker.Value = read("KunDatumKundeSeit")
                My.Forms.ContractForm.agkbemerkungentb.Text = read("KunBemerkung")
                My.Forms.ContractForm.AccountTextBox.Text = read("KunAltKdnnr")

                ' A zero KunSkontoProzent selects the no-discount radio and hides the percent and
                ' days boxes with their three labels. Both boxes are still set to 1, so they hold
                ' a number.
                If CDec(read("KunSkontoProzent")) = 0 Then
                    My.Forms.ContractForm.agkkeinskontoradio.Checked = True
                    My.Forms.ContractForm.agkskontoprozenttb.Visible = False
                    My.Forms.ContractForm.agkskontotagetb.Visible = False
                    My.Forms.ContractForm.agkskontolab1.Visible = False
                    My.Forms.ContractForm.agkskontolab2.Visible = False
                    My.Forms.ContractForm.agkskontolab3.Visible = False

                    My.Forms.ContractForm.agkskontoprozenttb.Text = "1"
                    My.Forms.ContractForm.agkskontotagetb.Text = "1"
                Else
                    ' Otherwise the boxes and labels are shown and filled with the stored percent
                    ' and days.
                    My.Forms.ContractForm.agkskontoradio.Checked = True

                    My.Forms.ContractForm.agkskontoprozenttb.Visible = True
                    My.Forms.ContractForm.agkskontotagetb.Visible = True
                    My.Forms.ContractForm.agkskontolab1.Visible = True
                    My.Forms.ContractForm.agkskontolab2.Visible = True
                    My.Forms.ContractForm.agkskontolab3.Visible = True
                    My.Forms.ContractForm.agkskontoprozenttb.Text = read("KunSkontoProzent").ToString
                    My.Forms.ContractForm.agkskontotagetb.Text = read("KunSkontoTage").ToString
                End If

            Loop
            read.Close()
            verbindung.Close()


        Catch ex As Exception
            ReportError(ex)
        End Try
        ' AutoRefresh is restored after the Try block, so it is set again even when loading fails.
        My.Forms.ContractForm.AutoRefresh = True
    End Sub

    ''' <summary>
    ''' Loads the AgghRgPos positions of the header selected in agkgrid into PositionGrid, with
    ''' IsReady False for the duration of the load.
    ''' </summary>
    Sub LoadPositions2()
        My.Forms.ContractForm.IsReady = False
        Try
            Dim commando As SqlCommand
            Dim read As SqlDataReader
            Dim verbindung As New SqlConnection()
            Dim verbindungString As New SqlConnectionStringBuilder()
            ' The header id comes from the first selected cell of agkgrid, where LoadInvoices
            ' wrote the key. With no selection this raises, and the load ends quietly.
            Dim nummer As Long = My.Forms.ContractForm.agkgrid.SelectedCells(0).Value

            verbindungString.DataSource = My.Forms.ContractForm.ServerName
            verbindungString.InitialCatalog = My.Forms.ContractForm.DatabaseName
            verbindungString.IntegratedSecurity = False
            verbindungString.UserID = My.Forms.ContractForm.UserName
            verbindungString.Password = My.Forms.ContractForm.Password
            verbindung.ConnectionString = verbindungString.ConnectionString
            verbindung.Open()

            ' The aliases give several AgghRgPos columns the names read further down, and SELECT *
            ' keeps the original names as well.
            commando = New SqlCommand("SELECT *, id AS RgkID, AhPostSteuerSatz AS Kostenstelle, AhPostRabatt3Prozent AS Personen, AhPostRabatt1Prozent AS Wohneinheit, AhPostRabatt2Prozent AS Velegart, AhPostFaktor AS Heizungsart FROM AgghRgPos WHERE AhPostRgkID = " + CStr(nummer) + " ORDER BY id", verbindung)
            read = commando.ExecuteReader


            My.Forms.ContractForm.PositionGrid.Rows.Clear()


            Do While read.Read()
                ' münma is the net after the three compounding discounts and mituma the gross
                ' after AhPostSteuerSatz. This is the CalculateTotal formula, rounded only for
                ' display.
                Dim anze As Decimal = read("AhPostPreisProZaehler") * read("AhPostFaktor")

                anze = anze - ((anze / 100) * read("AhPostRabatt1Prozent"))
                anze = anze - ((anze / 100) * read("AhPostRabatt2Prozent"))
                anze = anze - ((anze / 100) * read("AhPostRabatt3Prozent"))
                Dim münma As Decimal = anze


                anze = anze * (1 + (read("AhPostSteuerSatz") / 100))
                Dim mituma As Decimal = anze

                ' The price text is trimmed by the same three checks as in LoadAutoPositions, so
                ' 7.250 becomes 7.25 and 7.000 becomes 7.
                Dim strmengegeliefert As String = FormatDecimal(CStr(read("AhPostPreisProZaehler")), 4, 3)

                If CDec(strmengegeliefert) = CDec(strmengegeliefert.Substring(0, strmengegeliefert.Length - 1)) Then
                    strmengegeliefert = strmengegeliefert.Substring(0, strmengegeliefert.Length - 1)
                End If
                If CDec(strmengegeliefert) = CDec(strmengegeliefert.Substring(0, strmengegeliefert.Length - 1)) Then
                    strmengegeliefert = strmengegeliefert.Substring(0, strmengegeliefert.Length - 1)
                End If
                If CInt(strmengegeliefert) = CDec(strmengegeliefert) Then
                    strmengegeliefert = strmengegeliefert.Substring(0, strmengegeliefert.Length - 2)
                End If


                My.Forms.ContractForm.PositionGrid.Rows.Add(CStr(read("RgkID")), strmengegeliefert, read("AhPostRabattPosProzent"), read("KunNachname"), FormatDecimal(CStr(Math.Round(münma, 2)), 6, 2), FormatDecimal(CStr(Math.Round(mituma, 2)), 6, 2), "", read("Gebäudenummer"), read("Kostenstelle").ToString, read("Personen").ToString, read("Wohneinheit").ToString, read("Velegart").ToString, read("Heizungsart").ToString)
            Loop
            read.Close()
            verbindung.Close()
        Catch ex As Exception
        End Try

        ' Errors above are swallowed without a report, so the group's visibility depends only on
        ' the rows added before any failure.
        If My.Forms.ContractForm.PositionGrid.Rows.Count > 0 Then
            My.Forms.ContractForm.agkposuntengroup.Visible = True
            ' Turning the scroll bars off and on again makes the grid recompute its vertical
            ' scroll bar for the new row count.
            My.Forms.ContractForm.PositionGrid.ScrollBars = ScrollBars.None
            My.Forms.ContractForm.PositionGrid.ScrollBars = ScrollBars.Vertical
        Else
            My.Forms.ContractForm.agkposuntengroup.Visible = False
        End If

        ' IsReady is set back to True in every case, including after a failed load.
        My.Forms.ContractForm.IsReady = True
    End Sub

End Module
