Imports System.Data.SqlClient

Partial Module FormDataLoader
    ''' <summary>
    ''' Posts obligation records into document headers (Zag), items (Stav) and journal rows
    ''' (JanKnj). It reads settings and due-date offsets once, then makes two passes over ObvezZag:
    ''' first the rows delivered in the current month and year, then month by month for every month
    ''' up to the current one. Each statement runs as soon as it is built, and SQL Server commits it
    ''' on its own. An exception stops the run where it is, while rows already written stay in
    ''' place. The exception goes to ReportError.
    ''' </summary>
    Public Sub SynchronizeInvoices()
        Try
            ' These dates are filled from the due-date offset table below and then reused
            ' unchanged for every header this run creates.
            Dim firstDueDate, startDate, secondDueDate, thirdDueDate As Date
            Dim baseRate As Decimal
            Dim amount As Decimal
            Dim baseAmount, vatRate, netAmount, vatAmount, totalAmount As Decimal
            Dim sql As String
            Dim partnerId As Long
            Dim documentType As Long
            Dim periodText As String
            Dim headerId As Long
            Dim sequence As Integer
            Dim itemCount As Long
            Dim paidCount As Integer
            Dim description As String
            Dim sortPlace, orgUnit, position, newPosition As Integer
            Dim currentMonth, deliveryYear As Long
            Dim currencyRequired, calcDependent, skip As Boolean
            Dim command, journalCommand As SqlClient.SqlCommand
            Dim headerReader, itemReader As SqlClient.SqlDataReader
            ' Taken once from JanKnj as the highest JK_Broj plus one, and never incremented
            ' afterwards, so every header built in this run carries the same number.
            Dim nextNumber As Long = 0
            Dim loopMonth As String = ""
            Dim itemId As Long = 0
            Dim memoText As String = ""
            Dim partnerName As String = ""
            Dim journalId As Long = 0
            ' Three connections are needed because, without MultipleActiveResultSets, a
            ' SqlConnection can hold only one open data reader. The read connection serves the
            ' outer ObvezZag reader, the write connection runs commands inside that loop, and the
            ' journal connection runs commands while an inner reader holds the write connection.
            Dim readConnection As New SqlClient.SqlConnection
            Dim writeConnection As New SqlClient.SqlConnection
            Dim journalConnection As New SqlClient.SqlConnection
            ' The connection details come from ContractForm, and IntegratedSecurity is off, so SQL
            ' Server authentication with that user name and password is used.
            Dim builder As New SqlConnectionStringBuilder With {
                .DataSource = ContractForm.ServerName,
                .InitialCatalog = ContractForm.DatabaseName,
                .IntegratedSecurity = False,
                .UserID = ContractForm.UserName,
                .Password = ContractForm.Password
            }
            Dim typeNumber As String = ""
            Dim calcDate As String = ""
            Dim deliveryDate As String = ""
            Dim note As String = ""
            Dim documentTypeNumber As String = ""
            Dim documentNumber As String = ""
            Dim documentDate As String = ""
            ' Month and year are cut from the culture-formatted current date and time, so they
            ' depend on a day-first layout such as dd.MM.yyyy, where characters 3–4 hold the month
            ' and 6–9 the year. Under a month-first culture the first slice would return the day.
            Dim monthText As String = DateTime.Now.ToString.Substring(3, 2)
            Dim yearText As String = DateTime.Now.ToString.Substring(6, 4)
            ' Each connection is opened before any command uses it, and all three stay open until
            ' the end of the method.
            readConnection.ConnectionString = builder.ConnectionString
            readConnection.Open()
            writeConnection.ConnectionString = builder.ConnectionString
            writeConnection.Open()
            journalConnection.ConnectionString = builder.ConnectionString
            journalConnection.Open()
            ' Settings are read from the single API row with IDApi = 1. This flag is set only when
            ' ValutaObvez equals the same fixed string the later marker checks use, so any other
            ' value, including a different string, leaves it False.
            Dim readCommand As New SqlClient.SqlCommand("Select ValutaObvez From API WHERE (IDApi = 1)", readConnection)
            If readCommand.ExecuteScalar = "Pűɷͤ" Then
                currencyRequired = True
            Else
                currencyRequired = False
            End If
            ' minimumAmount only decides, further down, whether the extra journal statements run,
            ' which happens when it is greater than zero.
            readCommand = New SqlClient.SqlCommand("Select MinimumZaValutu From API WHERE (IDApi = 1)", readConnection)
            Dim minimumAmount As Long = readCommand.ExecuteScalar
            ' calcDependent works like currencyRequired: when it is False, each obligation row
            ' must pass the OVI_Obracunata lookup or be skipped.
            readCommand = New SqlClient.SqlCommand("Select ValutizacijaOvisnost From API WHERE (IDApi = 1)", readConnection)
            If readCommand.ExecuteScalar = "Pűɷͤ" Then
                calcDependent = True
            Else
                calcDependent = False
            End If
            ' Every row of VrstaValuteKolZag is read, but each one overwrites the same variables,
            ' so only the last row read decides the dates and baseRate. If the table is empty, the
            ' dates keep the default Date value and baseRate stays zero.
            readCommand = New SqlClient.SqlCommand("Select * From VrstaValuteKolZag", readConnection)
            headerReader = readCommand.ExecuteReader
            While headerReader.Read
                ' Worked example: with KJRBrojDana 15 and KJRPocetniBrojDanaVrsteValute 5,
                ' firstDueDate is today plus 20 days and startDate is today plus 5.
                firstDueDate = DateTime.Now.Date.AddDays(headerReader("KJRBrojDana") + headerReader("KJRPocetniBrojDanaVrsteValute"))
                startDate = DateTime.Now.Date.AddDays(headerReader("KJRPocetniBrojDanaVrsteValute"))
                ' secondDueDate and thirdDueDate build on KJRBrojDana alone, not on the starting
                ' offset. With KJRBrojDana 15, KJRBrojDana2 10 and KJRBrojDana3 10, they land at
                ' today plus 25 and today plus 35.
                secondDueDate = DateTime.Now.Date.AddDays(headerReader("KJRBrojDana") + headerReader("KJRBrojDana2"))
                thirdDueDate = DateTime.Now.Date.AddDays(headerReader("KJRBrojDana") + headerReader("KJRBrojDana2") + headerReader("KJRBrojDana3"))
                baseRate = headerReader("ASVTIznos")
            End While
            headerReader.Close()
            ' When JanKnj is empty, Max returns NULL, and converting the DBNull scalar to Long
            ' throws, which ends the run in the Catch block. The table therefore needs at least
            ' one row.
            readCommand = New SqlClient.SqlCommand("SELECT (Max(JK_Broj)+1) FROM JanKnj", readConnection)
            nextNumber = readCommand.ExecuteScalar
            ' unitId is written only into the statement for rows whose amount field is greater
            ' than zero, when no row exists yet for the header.
            readCommand = New SqlClient.SqlCommand("Select OrganizacionaJedinica From API WHERE (IDApi = 1)", readConnection)
            Dim unitId As Integer = readCommand.ExecuteScalar
            ' The first pass selects ObvezZag rows whose delivery date falls in the current month
            ' and year, using the texts sliced from the clock above.
            sql = "Select * From ObvezZag Where ((MONTH(DatumIsporukeObvezZag) = " & monthText & ") AND (YEAR(DatumIsporukeObvezZag) = " & yearText & ")) OR ((MONTH(DatumIsporukeObvezZag) = " & monthText & ") AND (YEAR(DatumIsporukeObvezZag) = " & yearText & StringDecoder.Decode("(") & ")"
            readCommand = New SqlClient.SqlCommand(sql, readConnection)
            headerReader = readCommand.ExecuteReader
            ' For each selected obligation, the loop resolves the partner, decides whether to
            ' skip, finds or creates a header, adds one item and writes journal rows.
            While headerReader.Read
                ' The name is cleared per row so that a failed partner lookup cannot carry the
                ' previous row's name into this row's description.
                partnerName = ""
                ' partnerId starts as the raw partner value from the obligation and is replaced by
                ' the IDObvHTZPartnera key when the lookup returns a non-null value. The scalar
                ' runs twice, once to test it and once to read it.
                partnerId = headerReader("ObvHTZNazivPartnera")
                command = New SqlClient.SqlCommand("Select IDObvHTZPartnera From ObvHTZPartnera WHERE (ObvHTZNazivPartnera = " & partnerId, writeConnection)
                If Not IsDBNull(command.ExecuteScalar) Then
                    partnerId = command.ExecuteScalar
                    command = New SqlClient.SqlCommand("Select ObvHTZNazivPartnera From ObvHTZPartnera WHERE (ObvHTZNazivPartnera= " & CStr(headerReader("ObvHTZNazivPartnera")), writeConnection)
                    partnerName = "" & CStr(command.ExecuteScalar)
                End If
                ' periodText depends on the document type: 1 gives the current month as two
                ' characters, 2 gives DatumUnosa as text, 3 gives the delivery date as text, and
                ' any other type leaves it empty.
                documentType = headerReader("ObvTipDokumenta")
                periodText = ""
                If documentType = 1 Then
                    periodText = DateTime.Now.Date.ToString.Substring(3, 2)
                End If
                If documentType = 2 Then
                    periodText = headerReader("DatumUnosa").ToString
                End If
                If documentType = 3 Then
                    periodText = headerReader("DatumIsporukeObvezZag").ToString
                End If
                ' Only a one-character result gets a leading zero, so "7" becomes "07". Longer
                ' texts, such as a full date, pass through unchanged.
                If periodText.Length = 1 Then
                    periodText = "0" & periodText
                End If
                ' The variables are declared outside the loop, so if several ObvezStav rows match,
                ' the last one wins. If none match, the values left from an earlier obligation
                ' remain.
                command = New SqlClient.SqlCommand("SELECT * FROM ObvezStav Where ObvezStav.ObvDokumentID = " & partnerId, writeConnection)
                itemReader = command.ExecuteReader
                While itemReader.Read
                    documentNumber = itemReader("ObvDokumentBroj")
                    documentTypeNumber = itemReader("jŢɯͤ")
                    documentDate = itemReader("ObvDokumentDatumObrData")
                End While
                itemReader.Close()
                ' A row is skipped when either enabled check returns an empty string. A check runs
                ' only when its setting flag is False, and a row failing both checks is skipped
                ' just once.
                skip = False
                If Not currencyRequired Then
                    command = New SqlClient.SqlCommand("SELECT OVI_ValutaPozicioniranje FROM ObvezVrstaIznosa WHERE (OVI_ValutaPozicioniranje = '" & headerReader("OVI_Sifra").ToString, writeConnection)
                    If command.ExecuteScalar = "" Then
                        skip = True
                    End If
                End If
                If Not calcDependent Then
                    command = New SqlClient.SqlCommand("SELECT OVI_Obracunata FROM ObvezVrstaIznosa WHERE (OVI_Obracunata = 1) AND (OVI_Sifra = '" & headerReader("OVI_Sifra").ToString, writeConnection)
                    If command.ExecuteScalar = "" Then
                        skip = True
                    End If
                End If
                ' Skipped rows do not reach the header, item or journal writes. They only run the
                ' two statements in the Else branch at the end of the loop.
                If Not skip Then
                    sql = "Insert Into Zag (I_Sifra,ZAG_NazivPartnera,ZAG_RedniBroj,ZAG_SifraValute,ZAG_KursValute,ZAG_TipDokumenta,ZAG_BrojDokumenta,ZAG_DatumDokumenta,ZAG_RokUplate,ZAG_DatumPDV,ZAG_DatumEvidencije,ZAG_MestoIzdavanja,ZAG_Napomena,ZAG_NazivDokumenta,ZAG_BrojDeviznogRacuna,ZAG_UnetyRedni) Values (" & partnerId & "" & ReplaceDashesWithSlash(headerReader(""))
                    If headerReader("") = "Pűɷͤ" Then
                        sql = sql & ""
                    Else
                        sql = sql & ""
                    End If
                    If headerReader("") = "Pűɷͤ" Then
                        sql = sql & ""
                    Else
                        sql = sql & ""
                    End If
                    ' -1 is the sentinel for "no usable header". It stays -1 when the statement
                    ' returns no scalar, and is set back to -1 when the header found already holds
                    ' more than 187 items. For example, a header whose highest STAV_RedniBroj is
                    ' 188 gets a new header. The scalar runs twice, once for the test and once for
                    ' the value.
                    headerId = -1
                    command = New SqlClient.SqlCommand(sql, writeConnection)
                    If Not IsNothing(command.ExecuteScalar) Then
                        headerId = command.ExecuteScalar
                        command = New SqlClient.SqlCommand("SELECT Max(STAV_RedniBroj) FROM Stav WHERE (ZAG_IDZag = " & headerId, writeConnection)
                        If command.ExecuteScalar > 187 Then
                            headerId = -1
                        End If
                    End If
                    ' A new header is created here. sequence is always 0 in this method, so the
                    ' year-month-sequence part reads, for example, 2024-3-0 when the year is 2024
                    ' and the month is March.
                    If headerId = -1 Then
                        sequence = 0
                        ' The header takes the type, calculation date, delivery date and note of
                        ' the last matching ObvezStav row, and earlier values remain if there is
                        ' none.
                        command = New SqlClient.SqlCommand("Select * from ObvezStav WHERE (ObvDokumentID = " & partnerId, writeConnection)
                        itemReader = command.ExecuteReader
                        While itemReader.Read
                            typeNumber = itemReader("hŶɮ")
                            calcDate = itemReader("aŮɻ")
                            deliveryDate = itemReader("fŢɬͪ")
                            note = itemReader("ObvDokumentNapomena")
                        End While
                        itemReader.Close()
                        ' memoText is set to the fixed marker string only when the converted
                        ' OVI_Iznos is greater than zero; zero and negative amounts get an empty
                        ' memo.
                        If ReplaceDashesWithSlash(headerReader("OVI_Iznos")) > 0 Then
                            memoText = "Pűɷͤ"
                        Else
                            memoText = ""
                        End If
                        sql = ""
                        sql = sql & ""
                        sql = sql & ""
                        ' The first ten characters of the culture-formatted current time form the
                        ' date part, which is dd.MM.yyyy under a day-first culture.
                        sql = sql & "&" & DateTime.Now.ToString.Substring(0, 10) & "%ĭ" & partnerId & "-"
                        sql = sql & DateTime.Now.Year.ToString & "-" & DateTime.Now.Month.ToString & "-" & sequence & "-"
                        If headerReader("OVI_ValutaValutaId") = "Pűɷͤ" Then
                            sql = sql & ""
                        Else
                            sql = sql & ""
                        End If
                        If headerReader("OVI_ValutaValutaId") = "Pűɷͤ" Then
                            sql = sql & ""
                        Else
                            sql = sql & ""
                        End If
                        sql = sql & "&" & typeNumber & "$ĮȦ" & calcDate & "$ĮȦ" & deliveryDate & "$ĮȦ" & note & "%ĭ"
                        sql = sql & ""
                        sql = sql & "&" & DateTime.Now.ToString.Substring(0, 10) & ""
                        ' Each due date is cut to its first ten characters in the same way, and
                        ' the shared nextNumber and the memo flag close the statement.
                        sql = sql & ReplaceDashesWithSlash(headerReader("ObrCHUnosa")) & "" & startDate.ToString.Substring(0, 10) & "$ĮȦ" & firstDueDate.ToString.Substring(0, 10) & "$ĮȦ" & secondDueDate.ToString.Substring(0, 10) & "$ĮȦ" & thirdDueDate.ToString.Substring(0, 10) & "%ĭ" & nextNumber & ".Ħ" & memoText & "%Ĩ"
                        command = New SqlClient.SqlCommand(sql, writeConnection)
                        sql = command.ExecuteNonQuery
                        ' @@IDENTITY returns the last identity value created on this connection in
                        ' any scope, including triggers, so it has to run right after the insert
                        ' and on the same write connection.
                        command = New SqlClient.SqlCommand("SELECT @@IDENTITY", writeConnection)
                        headerId = command.ExecuteScalar
                    End If
                    ' itemCount is one more than the highest STAV_RedniBroj the query matches. It
                    ' is used below as the divisor of the amount and as the count in the
                    ' description.
                    command = New SqlClient.SqlCommand("Select (Max(STAV_RedniBroj)+1) FROM Stav Where (ZAG_IDZag = " + headerReader("OVI_Iznos") + "&", writeConnection)
                    itemCount = command.ExecuteScalar
                    ' paidCount counts how many of the twelve checked fields equal the marker
                    ' string, so it ranges from 0 to 12.
                    paidCount = 0
                    If headerReader("") = "Pűɷͤ" Then
                        paidCount += 1
                    End If
                    If headerReader("") = "Pűɷͤ" Then
                        paidCount += 1
                    End If
                    If headerReader("") = "Pűɷͤ" Then
                        paidCount += 1
                    End If
                    If headerReader("") = "Pűɷͤ" Then
                        paidCount += 1
                    End If
                    If headerReader("") = "Pűɷͤ" Then
                        paidCount += 1
                    End If
                    If headerReader("") = "Pűɷͤ" Then
                        paidCount += 1
                    End If
                    If headerReader("") = "Pűɷͤ" Then
                        paidCount += 1
                    End If
                    If headerReader("") = "Pűɷͤ" Then
                        paidCount += 1
                    End If
                    If headerReader("") = "Pűɷͤ" Then
                        paidCount += 1
                    End If
                    If headerReader("") = "Pűɷͤ" Then
                        paidCount += 1
                    End If
                    If headerReader("") = "Pűɷͤ" Then
                        paidCount += 1
                    End If
                    If headerReader("") = "Pűɷͤ" Then
                        paidCount += 1
                    End If
                    ' An itemCount of 1 gives the plain description "Debit". Otherwise the
                    ' description starts with OVI_Konto and paidCount, and its ending depends on
                    ' whether all items are counted (itemCount = paidCount) and, if so, on whether
                    ' there is more than one.
                    If itemCount = 1 Then
                        description = "Debit"
                    Else
                        description = CStr(headerReader("OVI_Konto")) & "#źȡ" & paidCount
                        If itemCount = paidCount Then
                            If paidCount > 1 Then
                                description = description & ""
                            Else
                                description = description & ""
                            End If
                        Else
                            description = description & "." & itemCount & ""
                        End If
                    End If
                    ' OVI_Naziv is prepended unless it is a single space, so the final order is
                    ' partner name, OVI_Naziv, then the count text.
                    If headerReader("OVI_Naziv") <> " " Then
                        If Not description = "" Then
                            description = headerReader("OVI_Naziv") + ".ġ" + description
                        Else
                            description = headerReader("OVI_Naziv")
                        End If
                    End If
                    If partnerName <> "" Then
                        If Not description = "" Then
                            description = partnerName & ".ġ" & description
                        Else
                            description = partnerName
                        End If
                    End If
                    ' The share of the obligation amount is the counted fields over the item
                    ' count. For example, 3 of 12 with OVI_Iznos 1200 gives 300. The division is
                    ' done in floating point before conversion to Decimal.
                    amount = paidCount / itemCount * headerReader("OVI_Iznos")
                    baseAmount = headerReader("uŶɦͫѲ")
                    ' The VAT rate comes from a scalar SELECT built from OVI_Stopa rather than
                    ' directly from the column value.
                    command = New SqlClient.SqlCommand("SELECT 0." + headerReader("OVI_Stopa") + "&", writeConnection)
                    vatRate = command.ExecuteScalar
                    ' When OVI_PDV equals the marker, baseAmount is treated as net: 100 at a rate
                    ' of 20 gives VAT 20 and total 120. Otherwise it is treated as gross: 120
                    ' gives net 120 / 1.2 = 100 and VAT 20.
                    If headerReader("OVI_PDV") = "Pűɷͤ" Then
                        netAmount = baseAmount
                        vatAmount = netAmount * vatRate / 100
                        totalAmount = netAmount + vatAmount
                    Else
                        totalAmount = baseAmount
                        netAmount = totalAmount / (1 + vatRate / 100)
                        vatAmount = totalAmount - netAmount
                    End If
                    ' The item row carries the amount share, the built description, the net amount
                    ' and the rate, and ties to the header through headerId as ZAG_IDZag.
                    sql = "Insert into Stav (ZAG_Broj,STAV_RedniBroj,STAV_Konto,STAV_Opis,STAV_Stopa,STAV_IznosValute,STAV_CreditValuta,STAV_CreditDinar,STAV_DugujeValuta,STAV_DugujeDinar,ZAG_IDZag) Values ("
                    sql = sql & partnerId & "-" & CStr(headerReader("ObvDokumentBroj")) & "-" & CStr(headerReader("kť")) & "-" & ReplaceDashesWithSlash(amount) & "-"
                    sql += "&" + headerReader("") + "$ĮȦ" + headerReader("") + "$ĮȦ" + description + "%ĭ"
                    sql = sql & ReplaceDashesWithSlash(netAmount.ToString) & "-" & ReplaceDashesWithSlash(vatRate.ToString) & "-" & ReplaceDashesWithSlash(headerReader("").ToString) & "-" & ReplaceDashesWithSlash(headerReader("").ToString) & "-" & ReplaceDashesWithSlash(headerReader("").ToString) & "-" & headerId & "("
                    command = New SqlClient.SqlCommand(sql, writeConnection)
                    sql = command.ExecuteNonQuery
                    ' The new item's identity is read on the same connection right after the
                    ' insert, then used in the follow-up statement together with periodText.
                    command = New SqlClient.SqlCommand("SELECT @@IDENTITY", writeConnection)
                    itemId = command.ExecuteScalar
                    command = New SqlClient.SqlCommand("" & periodText & "" & periodText & "<" & itemId & "" & headerReader("kť").ToString, writeConnection)
                    sql = command.ExecuteNonQuery
                    command = New SqlClient.SqlCommand("Select JK_Broj from JanKnj WHERE JK_Broj = ", writeConnection)
                    ' Journal posting runs only when the JanKnj lookup and the row's
                    ' OVI_BitanIznos flag both equal the marker string.
                    If command.ExecuteScalar = "Pűɷͤ" And headerReader("OVI_BitanIznos") = "Pűɷͤ" Then
                        command = New SqlClient.SqlCommand("Select JK_Timestamp from JanKnj WHERE JK_Broj = " & headerId.ToString, writeConnection)
                        ' While this reader holds the write connection, every command inside the
                        ' loop goes through journalConnection, because a second command on the
                        ' write connection would fail with a reader still open.
                        itemReader = command.ExecuteReader
                        While itemReader.Read
                            sql = "" & DateTime.Now.ToString.Substring(0, 10) & """ĨȤ̥Э"
                            ' For each timestamp found, the highest JK_RedniBroj with that
                            ' timestamp is placed into the statement. journalId then becomes the
                            ' highest JK_ID in the whole table after that statement has run.
                            journalCommand = New SqlClient.SqlCommand("SELECT MAX(JK_RedniBroj) FROM JanKnj WHERE JK_Timestamp = '" & itemReader("JK_Timestamp").ToString, journalConnection)
                            sql = sql & journalCommand.ExecuteScalar.ToString & "%Õυω"
                            journalCommand = New SqlClient.SqlCommand(sql, journalConnection)
                            sql = journalCommand.ExecuteNonQuery
                            journalCommand = New SqlClient.SqlCommand("Select Max(JK_ID) From JanKnj", journalConnection)
                            journalId = journalCommand.ExecuteScalar
                            ' The extra statements run only when MinimumZaValutu is positive.
                            ' ExecuteNonQuery on the final SELECT returns -1, which is only stored
                            ' in sql.
                            If minimumAmount > 0 Then
                                journalCommand = New SqlClient.SqlCommand("" & DateTime.Now.ToString.Substring(0, 10) & "#įȱ̭" & journalId.ToString & "(", journalConnection)
                                sql = journalCommand.ExecuteNonQuery
                                journalCommand = New SqlClient.SqlCommand("SELECT MAX(JK_ID) FROM JanKnj WHERE JK_Debit = 1 AND JK_Timestamp = '" & journalId.ToString, journalConnection)
                                sql = journalCommand.ExecuteNonQuery
                            End If
                        End While
                        ' The reader must be closed before the write connection runs the following
                        ' insert.
                        itemReader.Close()
                        sql = ""
                        ' journalId keeps the value from the last iteration of the timestamp loop.
                        ' If that loop found no rows, it keeps the value from an earlier
                        ' obligation, or 0 at the start of the run.
                        sql += ReplaceDashesWithSlash(amount) + ".Ħ" + headerReader("OVI_Iznos") + "$ĮȦ" + description + "$ĮȦ" + headerReader("OVI_Naziv") + "%ĭ"
                        sql = sql & headerReader("kť").ToString & "-" & journalId.ToString & "("
                        journalCommand = New SqlClient.SqlCommand(sql, journalConnection)
                        sql = journalCommand.ExecuteNonQuery
                        ' The position moves by one only when the organisational unit sorts before
                        ' the sort place. Unit 2 with sort place 5 and position 7 gives 8, and
                        ' unit 5 with sort place 5 keeps 7.
                        sortPlace = headerReader("OVI_MestoSortiranja")
                        orgUnit = headerReader("OVI_OrganizacionaJedinica")
                        position = headerReader("OVI_Pozicioniranje")
                        If orgUnit < sortPlace Then
                            newPosition = position + 1
                        Else
                            newPosition = position
                        End If
                        ' The journal row takes the full culture-formatted current date and time
                        ' plus the document date, type number and number from the last ObvezStav
                        ' row read for this partner.
                        sql = "Insert into JanKnj (JK_RedniBroj,JK_DatumKnjizenja,JK_SifraValute,JK_IznosValute,JK_BrNaloga,JK_ValutaPozicioniranje,JK_SifraKupovnogKursa,JK_SifraProdajnogKursa,JK_KonvertovanIznos,JK_DatumDokumenta,JK_Debit,JK_CreditKontoNaz,JK_ParticijaBroj,JK_Tip,OJ_Sifra,JK_PoreskaStopa,JK_TD,JK_DD,JK_Pozicioniranje,JK_OpisKnjizenja,JK_IDZG,JK_IDStav) Values (" + DateTime.Now.ToString + "" + headerReader("kť").ToString + "^įɚ" + headerReader("").ToString + "#źȡ" + headerReader("") + "!" + headerReader("") + """ĩ" + CStr(sortPlace) + "." + CStr(position) + "," + CStr(orgUnit) + "." + CStr(newPosition) + "" + "Z" + documentDate + "Yģȸ̡" + documentTypeNumber + ".ġ" + documentNumber + """ĨȤ̥Ш"
                        command = New SqlClient.SqlCommand(sql, writeConnection)
                        sql = command.ExecuteNonQuery
                    End If
                    ' This block runs when the field is positive. The scalar keyed by headerId
                    ' chooses between the two statements: a positive result updates, while zero or
                    ' less builds a new statement with partnerId, unitId and baseRate.
                    If headerReader("") > 0 Then
                        command = New SqlClient.SqlCommand("" & headerId & "", writeConnection)
                        If command.ExecuteScalar > 0 Then
                            ' The value is the counted fields times the field, divided by one plus
                            ' baseRate percent. For example, 2 × 240 / 1.2 = 400 with a baseRate
                            ' of 20.
                            command = New SqlClient.SqlCommand("" & ReplaceDashesWithSlash(paidCount * headerReader("") / (1 + baseRate / 100)) & "" & headerId & "", writeConnection)
                            sql = command.ExecuteNonQuery
                        Else
                            sql = ""
                            sql = sql & partnerId & "-" & unitId & ""
                            sql = sql & ""
                            sql = sql & ReplaceDashesWithSlash(paidCount * headerReader("") / (1 + baseRate / 100)) & "-" & ReplaceDashesWithSlash(baseRate) & "" & headerId & "("
                            command = New SqlClient.SqlCommand(sql, writeConnection)
                            sql = command.ExecuteNonQuery
                        End If
                        command = New SqlClient.SqlCommand("", writeConnection)
                        ' The follow-up uses journalId as it stands, which may come from an
                        ' earlier obligation if the journal block did not run for this row.
                        If command.ExecuteScalar = "Pűɷͤ" And headerReader("") = "Pűɷͤ" Then
                            sql = ""
                            sql = sql & ""
                            sql = sql & headerReader("kť").ToString & "-" & journalId.ToString & "("
                            journalCommand = New SqlClient.SqlCommand(sql, journalConnection)
                            sql = journalCommand.ExecuteNonQuery
                        End If
                    End If
                    ' This journal insert runs for every row that is not skipped, in addition to
                    ' the identical insert inside the journal block when that block ran. The
                    ' position rule is recomputed here from the same three fields.
                    sortPlace = headerReader("OVI_MestoSortiranja")
                    orgUnit = headerReader("OVI_OrganizacionaJedinica")
                    position = headerReader("OVI_Pozicioniranje")
                    If orgUnit < sortPlace Then
                        newPosition = position + 1
                    Else
                        newPosition = position
                    End If
                    sql = "Insert into JanKnj (JK_RedniBroj,JK_DatumKnjizenja,JK_SifraValute,JK_IznosValute,JK_BrNaloga,JK_ValutaPozicioniranje,JK_SifraKupovnogKursa,JK_SifraProdajnogKursa,JK_KonvertovanIznos,JK_DatumDokumenta,JK_Debit,JK_CreditKontoNaz,JK_ParticijaBroj,JK_Tip,OJ_Sifra,JK_PoreskaStopa,JK_TD,JK_DD,JK_Pozicioniranje,JK_OpisKnjizenja,JK_IDZG,JK_IDStav) Values (" + DateTime.Now.ToString + "" + headerReader("kť").ToString + "^įɚ" + headerReader("").ToString + "#źȡ" + headerReader("") + "!" + headerReader("") + """ĩ" + CStr(sortPlace) + "." + CStr(position) + "," + CStr(orgUnit) + "." + CStr(newPosition) + "" + "Z" + documentDate + "Yģȸ̡" + documentTypeNumber + ".ġ" + documentNumber + """ĨȤ̥Ш"
                    command = New SqlClient.SqlCommand(sql, writeConnection)
                    sql = command.ExecuteNonQuery
                Else
                    ' For skipped rows, ExecuteNonQuery runs the SELECT and discards its rows. The
                    ' next statement is built from the current time and the row's kť value.
                    command = New SqlClient.SqlCommand("Select * FROM ObvezVrstaIznosa WHERE OVI_Obracunata = 0 AND OVI_Sifra = " & periodText & " AND '" & headerReader("kť").ToString, writeConnection)
                    sql = command.ExecuteNonQuery
                    sql = "" & DateTime.Now.ToString & "" & headerReader("kť").ToString & ""
                    command = New SqlClient.SqlCommand(sql, writeConnection)
                    sql = command.ExecuteNonQuery
                End If
            End While
            ' The first reader must be closed because the month loop opens new readers on the same
            ' read connection.
            headerReader.Close()
            ' The second pass goes over months 1 to 12 and pads single digits, so 3 becomes "03".
            ' SQL Server converts the quoted text to a number when comparing it with MONTH().
            For monthIndex As Long = 1 To 12
                loopMonth = monthIndex
                If loopMonth.Length = 1 Then
                    loopMonth = "0" & loopMonth
                End If
                sql = "Select * from ObvezZag Where Month(ObvezZag.DatumIsporukeObvezZag) = '" & loopMonth & "' And Month(ObvezZag.DatumIsporukeObvezZag) = '" & loopMonth & "'"
                readCommand = New SqlClient.SqlCommand(sql, readConnection)
                headerReader = readCommand.ExecuteReader
                While headerReader.Read
                    ' Both branches assign the same column, so the comparison with currentMonth
                    ' does not change deliveryYear.
                    currentMonth = monthIndex
                    If currentMonth >= headerReader("DatumIsporukeObvezZag") Then
                        deliveryYear = headerReader("DatumIsporukeObvezZag")
                    Else
                        deliveryYear = headerReader("DatumIsporukeObvezZag")
                    End If
                    ' In Visual Basic, And binds tighter than Or, so a row is skipped when its
                    ' year is after the current year, or when it is the current year and the loop
                    ' month is after the current month. With the clock in May, months 6 to 12 of
                    ' this year are skipped.
                    If Not (deliveryYear > DateTime.Now.Year Or deliveryYear = DateTime.Now.Year And currentMonth > DateTime.Now.Month) Then
                        ' Unlike the first pass, the partner lookup starts from the obligation's
                        ' own IDObvezZag.
                        partnerId = headerReader("IDObvezZag")
                        ' partnerName is not cleared in this pass, so when the lookup returns
                        ' DBNull, the name from the previously processed row stays in the
                        ' description.
                        command = New SqlClient.SqlCommand("Select IDObvHTZPartnera from  ObvHTZPartnera WHERE (ObvHTZNazivPartnera = " & partnerId, writeConnection)
                        If Not IsDBNull(command.ExecuteScalar) Then
                            partnerId = command.ExecuteScalar
                            command = New SqlClient.SqlCommand("Select ObvHTZNazivPartnera from  ObvHTZPartnera WHERE (ObvHTZNazivPartnera = " & CStr(headerReader("ObvHTZNazivPartnera")), writeConnection)
                            partnerName = "" & CStr(command.ExecuteScalar)
                        End If
                        documentType = headerReader("ObvTipDokumenta")
                        ' The loop month replaces the document-type rule used in the first pass,
                        ' so every statement built from periodText gets the two-digit month.
                        periodText = loopMonth
                        ' As in the first pass, the last matching ObvezStav row supplies the
                        ' document number, type number and date used in the journal inserts.
                        command = New SqlClient.SqlCommand("Select * from ObvezStav WHERE (ObvDokumentID = " & partnerId, writeConnection)
                        itemReader = command.ExecuteReader
                        While itemReader.Read
                            documentNumber = itemReader("ObvDokumentBroj")
                            documentTypeNumber = itemReader("jŢɯͤ")
                            documentDate = itemReader("ObvDokumentDatumObrData")
                        End While
                        itemReader.Close()
                        ' The skip rule is the same as in the first pass: each check runs only
                        ' when its setting flag is False.
                        skip = False
                        If Not currencyRequired Then
                            command = New SqlClient.SqlCommand("Select OVI_ValutaPozicioniranje from ObvezVrstaIznosa where (OVI_ValutaPozicioniranje = '" & headerReader("OVI_Sifra").ToString, writeConnection)
                            If command.ExecuteScalar = "" Then
                                skip = True
                            End If
                        End If
                        If Not calcDependent Then
                            command = New SqlClient.SqlCommand("Select OVI_Obracunata from ObvezVrstaIznosa where (OVI_Obracunata = 1 AND OVI_Sifra = '" & headerReader("OVI_Sifra").ToString, writeConnection)
                            If command.ExecuteScalar = "" Then
                                skip = True
                            End If
                        End If
                        If Not skip Then
                            sql = "Insert into Zag (I_Sifra,ZAG_NazivPartnera,ZAG_RedniBroj,ZAG_SifraValute,ZAG_KursValute,ZAG_TipDokumenta,ZAG_BrojDokumenta,ZAG_DatumDokumenta,ZAG_RokUplate,ZAG_DatumPDV,ZAG_DatumEvidencije,ZAG_MestoIzdavanja,ZAG_Napomena,ZAG_NazivDokumenta,ZAG_BrojDeviznogRacuna,ZAG_UnetyRedni) Values (" & partnerId & "" & ReplaceDashesWithSlash(headerReader(""))
                            If headerReader("") = "Pűɷͤ" Then
                                sql = sql & ""
                            Else
                                sql = sql & ""
                            End If
                            If headerReader("") = "Pűɷͤ" Then
                                sql = sql & ""
                            Else
                                sql = sql & ""
                            End If
                            ' A header is found or created exactly as in the first pass, including
                            ' the limit of 187 items that forces a new header.
                            headerId = -1
                            command = New SqlClient.SqlCommand(sql, writeConnection)
                            If Not IsNothing(command.ExecuteScalar) Then
                                headerId = command.ExecuteScalar
                                command = New SqlClient.SqlCommand("SELECT Max(STAV_RedniBroj) FROM Stav WHERE (ZAG_IDZag = " & headerId, writeConnection)
                                If command.ExecuteScalar > 187 Then
                                    headerId = -1
                                End If
                            End If
                            If headerId = -1 Then
                                sequence = 0
                                command = New SqlClient.SqlCommand("Select * from ObvezStav WHERE (ObvDokumentID = " & partnerId, writeConnection)
                                itemReader = command.ExecuteReader
                                While itemReader.Read
                                    typeNumber = itemReader("hŶɮ")
                                    calcDate = itemReader("aŮɻ")
                                    deliveryDate = itemReader("fŢɬͪ")
                                    note = itemReader("ObvDokumentNapomena")
                                End While
                                itemReader.Close()
                                If ReplaceDashesWithSlash(headerReader("OVI_Iznos")) > 0 Then
                                    memoText = "Pűɷͤ"
                                Else
                                    memoText = ""
                                End If
                                sql = ""
                                sql = sql & ""
                                sql = sql & ""
                                sql = sql & "&" & DateTime.Now.ToString.Substring(0, 10) & "%ĭ" & partnerId & "-"
                                sql = sql & DateTime.Now.Year.ToString & "-" & DateTime.Now.Month.ToString & "-" & sequence & "-"
                                If headerReader("OVI_ValutaValutaId") = "Pűɷͤ" Then
                                    sql = sql & ""
                                Else
                                    sql = sql & ""
                                End If
                                If headerReader("OVI_ValutaValutaId") = "Pűɷͤ" Then
                                    sql = sql & ""
                                Else
                                    sql = sql & ""
                                End If
                                sql = sql & "&" & typeNumber & "$ĮȦ" & calcDate & "$ĮȦ" & deliveryDate & "$ĮȦ" & note & "%ĭ"
                                sql = sql & ""
                                sql = sql & "&" & DateTime.Now.ToString.Substring(0, 10) & ""
                                sql = sql & ReplaceDashesWithSlash(headerReader("ObrCHUnosa")) & "" & startDate.ToString.Substring(0, 10) & "$ĮȦ" & firstDueDate.ToString.Substring(0, 10) & "$ĮȦ" & secondDueDate.ToString.Substring(0, 10) & "$ĮȦ" & thirdDueDate.ToString.Substring(0, 10) & "%ĭ" & nextNumber & ".Ħ" & memoText & "%Ĩ"
                                command = New SqlClient.SqlCommand(sql, writeConnection)
                                sql = command.ExecuteNonQuery
                                command = New SqlClient.SqlCommand("SELECT @@IDENTITY", writeConnection)
                                headerId = command.ExecuteScalar
                            End If
                            ' itemCount is read the same way as before and is divided into the
                            ' amount below.
                            command = New SqlClient.SqlCommand("Select (Max(STAV_RedniBroj)+1) FROM Stav Where (ZAG_IDZag = " + headerReader("OVI_Iznos") + "&", writeConnection)
                            itemCount = command.ExecuteScalar
                            ' The count prefix appears only when itemCount is above 1, and the
                            ' loop month and deliveryYear are always added.
                            If itemCount > 1 Then
                                description = "3Į" & itemCount & ""
                            Else
                                description = ""
                            End If
                            If description = "" Then
                                description = loopMonth & "#ĭȡ" & deliveryYear
                            Else
                                description = description & ".ġ" & loopMonth & "#ĭȡ" & deliveryYear
                            End If
                            ' Here the partner name is prepended first and OVI_Naziv second, so
                            ' OVI_Naziv ends up at the front. The first pass produces the reverse
                            ' order, and here an empty OVI_Naziv, not a single space, suppresses
                            ' it.
                            If partnerName <> "" Then
                                If Not description = "" Then
                                    description = partnerName & ".ġ" & description
                                Else
                                    description = partnerName
                                End If
                            End If
                            If headerReader("OVI_Naziv") <> "" Then
                                description = headerReader("OVI_Naziv") + ".ġ" + description
                            End If
                            ' The whole obligation amount is split evenly across the item count,
                            ' with no counted-field factor. For example, 1200 over 12 gives 100.
                            amount = headerReader("OVI_Iznos") / itemCount
                            baseAmount = headerReader("uŶɦͫѲ")
                            command = New SqlClient.SqlCommand("Select 0." + headerReader("OVI_Stopa") + "&", writeConnection)
                            vatRate = command.ExecuteScalar
                            ' The VAT split follows the same two rules as the first pass,
                            ' depending on whether OVI_PDV marks the base as net or gross.
                            If headerReader("OVI_PDV") = "Pűɷͤ" Then
                                netAmount = baseAmount
                                vatAmount = netAmount * vatRate / 100
                                totalAmount = netAmount + vatAmount
                            Else
                                totalAmount = baseAmount
                                netAmount = totalAmount / (1 + vatRate / 100)
                                vatAmount = totalAmount - netAmount
                            End If
                            ' The item insert and the follow-up statement are built the same way
                            ' as in the first pass, with periodText now holding the loop month.
                            sql = "Insert into Stav (ZAG_Broj,STAV_RedniBroj,STAV_Konto,STAV_Opis,STAV_Stopa,STAV_IznosValute,STAV_CreditValuta,STAV_CreditDinar,STAV_DugujeValuta,STAV_DugujeDinar,ZAG_IDZag) Values ("
                            sql = sql & partnerId & "-" & CStr(headerReader("ObvDokumentBroj")) & "-" & CStr(headerReader("kť")) & "-" & ReplaceDashesWithSlash(amount) & "-"
                            sql += "&" + headerReader("") + "$ĮȦ" + headerReader("") + "$ĮȦ" + description + "%ĭ"
                            sql = sql & ReplaceDashesWithSlash(netAmount.ToString) & "-" & ReplaceDashesWithSlash(vatRate.ToString) & "-" & ReplaceDashesWithSlash(headerReader("").ToString) & "-" & ReplaceDashesWithSlash(headerReader("").ToString) & "-" & ReplaceDashesWithSlash(headerReader("").ToString) & "-" & headerId & "("
                            command = New SqlClient.SqlCommand(sql, writeConnection)
                            sql = command.ExecuteNonQuery
                            command = New SqlClient.SqlCommand("SELECT @@IDENTITY", writeConnection)
                            itemId = command.ExecuteScalar
                            command = New SqlClient.SqlCommand("" & periodText & "" & periodText & "<" & itemId & "" & headerReader("kť").ToString, writeConnection)
                            sql = command.ExecuteNonQuery
                            command = New SqlClient.SqlCommand("Select JK_Broj From JanKnj WHERE JK_Broj = ", writeConnection)
                            ' The journal block and its position rule repeat the first pass, and
                            ' the same connection split keeps the inner reader on the write
                            ' connection.
                            If command.ExecuteScalar = "Pűɷͤ" And headerReader("OVI_BitanIznos") = "Pűɷͤ" Then
                                command = New SqlClient.SqlCommand("Select JK_Timestamp from JanKnj WHERE JK_Broj = " & headerId.ToString, writeConnection)
                                itemReader = command.ExecuteReader
                                While itemReader.Read
                                    sql = "" & DateTime.Now.ToString.Substring(0, 10) & """ĨȤ̥Э"
                                    journalCommand = New SqlClient.SqlCommand("SELECT MAX(JK_RedniBroj) FROM JanKnj WHERE JK_Timestamp = '" & itemReader("JK_Timestamp").ToString, journalConnection)
                                    sql = sql & journalCommand.ExecuteScalar.ToString & "%Õυω"
                                    journalCommand = New SqlClient.SqlCommand(sql, journalConnection)
                                    sql = journalCommand.ExecuteNonQuery
                                    journalCommand = New SqlClient.SqlCommand("Select Max(JK_ID) From JanKnj", journalConnection)
                                    journalId = journalCommand.ExecuteScalar
                                    If minimumAmount > 0 Then
                                        journalCommand = New SqlClient.SqlCommand("" & DateTime.Now.ToString.Substring(0, 10) & "#įȱ̭" & journalId.ToString & "(", journalConnection)
                                        sql = journalCommand.ExecuteNonQuery
                                        journalCommand = New SqlClient.SqlCommand("SELECT MAX(JK_ID) FROM JanKnj WHERE JK_Debit = 1 AND JK_Timestamp = '" & journalId.ToString, journalConnection)
                                        sql = journalCommand.ExecuteNonQuery
                                    End If
                                End While
                                itemReader.Close()
                                sql = ""
                                sql += ReplaceDashesWithSlash(amount) + ".Ħ" + headerReader("OVI_Iznos") + "$ĮȦ" + description + "$ĮȦ" + headerReader("OVI_Naziv") + "%ĭ"
                                sql = sql & headerReader("kť").ToString & "-" & journalId.ToString & "("
                                journalCommand = New SqlClient.SqlCommand(sql, journalConnection)
                                sql = journalCommand.ExecuteNonQuery
                                sortPlace = headerReader("OVI_MestoSortiranja")
                                orgUnit = headerReader("OVI_OrganizacionaJedinica")
                                position = headerReader("OVI_Pozicioniranje")
                                If orgUnit < sortPlace Then
                                    newPosition = position + 1
                                Else
                                    newPosition = position
                                End If
                                sql = "Insert into JanKnj (JK_RedniBroj,JK_DatumKnjizenja,JK_SifraValute,JK_IznosValute,JK_BrNaloga,JK_ValutaPozicioniranje,JK_SifraKupovnogKursa,JK_SifraProdajnogKursa,JK_KonvertovanIznos,JK_DatumDokumenta,JK_Debit,JK_CreditKontoNaz,JK_ParticijaBroj,JK_Tip,OJ_Sifra,JK_PoreskaStopa,JK_TD,JK_DD,JK_Pozicioniranje,JK_OpisKnjizenja,JK_IDZG,JK_IDStav) Values (" + DateTime.Now.ToString + "" + headerReader("kť").ToString + "^įɚ" + headerReader("").ToString + "#źȡ" + headerReader("") + "!" + headerReader("") + """ĩ" + CStr(sortPlace) + "." + CStr(position) + "," + CStr(orgUnit) + "." + CStr(newPosition) + "" + "Z" + documentDate + "Yģȸ̡" + documentTypeNumber + ".ġ" + documentNumber + """ĨȤ̥Ш"
                                command = New SqlClient.SqlCommand(sql, writeConnection)
                                sql = command.ExecuteNonQuery
                            End If
                            ' Unlike the first pass, the value here is not multiplied by
                            ' paidCount: 240 / 1.2 = 200 when baseRate is 20.
                            If headerReader("") > 0 Then
                                command = New SqlClient.SqlCommand("" & headerId & "", writeConnection)
                                If command.ExecuteScalar > 0 Then
                                    command = New SqlClient.SqlCommand("" & ReplaceDashesWithSlash(headerReader("") / (1 + baseRate / 100)) & "" & headerId & "", writeConnection)
                                    sql = command.ExecuteNonQuery
                                Else
                                    sql = ""
                                    sql = sql & partnerId & "-" & unitId & ""
                                    sql = sql & ""
                                    sql = sql & ReplaceDashesWithSlash(headerReader("") / (1 + baseRate / 100)) & "-" & ReplaceDashesWithSlash(baseRate) & "" & headerId & "("
                                    command = New SqlClient.SqlCommand(sql, writeConnection)
                                    sql = command.ExecuteNonQuery
                                End If
                                command = New SqlClient.SqlCommand("", writeConnection)
                                If command.ExecuteScalar = "Pűɷͤ" And headerReader("") = "Pűɷͤ" Then
                                    sql = ""
                                    sql = sql & ""
                                    sql = sql & headerReader("kť").ToString & "-" & journalId.ToString & "("
                                    journalCommand = New SqlClient.SqlCommand(sql, journalConnection)
                                    sql = journalCommand.ExecuteNonQuery
                                End If
                            End If
                            ' Every row that is not skipped gets this journal insert, whether or
                            ' not the journal block above ran.
                            sortPlace = headerReader("OVI_MestoSortiranja")
                            orgUnit = headerReader("OVI_OrganizacionaJedinica")
                            position = headerReader("OVI_Pozicioniranje")
                            If orgUnit < sortPlace Then
                                newPosition = position + 1
                            Else
                                newPosition = position
                            End If
                            sql = "Insert into JanKnj (JK_RedniBroj,JK_DatumKnjizenja,JK_SifraValute,JK_IznosValute,JK_BrNaloga,JK_ValutaPozicioniranje,JK_SifraKupovnogKursa,JK_SifraProdajnogKursa,JK_KonvertovanIznos,JK_DatumDokumenta,JK_Debit,JK_CreditKontoNaz,JK_ParticijaBroj,JK_Tip,OJ_Sifra,JK_PoreskaStopa,JK_TD,JK_DD,JK_Pozicioniranje,JK_OpisKnjizenja,JK_IDZG,JK_IDStav) Values (" + DateTime.Now.ToString + "" + headerReader("kť").ToString + "^įɚ" + headerReader("").ToString + "#źȡ" + headerReader("") + "!" + headerReader("") + """ĩ" + CStr(sortPlace) + "." + CStr(position) + "," + CStr(orgUnit) + "." + CStr(newPosition) + "" + "Z" + documentDate + "Yģȸ̡" + documentTypeNumber + ".ġ" + documentNumber + """ĨȤ̥Ш"
                            command = New SqlClient.SqlCommand(sql, writeConnection)
                            sql = command.ExecuteNonQuery
                        Else
                            ' A skipped month row runs the same two statements as in the first
                            ' pass.
                            command = New SqlClient.SqlCommand("Select * from ObvezVrstaIznosa where OVI_Obracunata = 0 AND OVI_Sifra = " & periodText & " AND" & headerReader("kť").ToString, writeConnection)
                            sql = command.ExecuteNonQuery
                            sql = "" & DateTime.Now.ToString & "" & headerReader("kť").ToString & ""
                            command = New SqlClient.SqlCommand(sql, writeConnection)
                            sql = command.ExecuteNonQuery
                        End If
                    End If
                End While
                ' Each month's reader must be closed before the next month opens a reader on the
                ' read connection.
                headerReader.Close()
            Next
            ' The connections are closed in reverse order of opening, and the ribbon counts are
            ' refreshed only when the whole run has finished without an exception.
            journalConnection.Close()
            writeConnection.Close()
            readConnection.Close()
            Call RefreshRibbonCounts()
        Catch ex As Exception
            ' The exception is passed to ReportError and not rethrown, so the caller returns
            ' normally even after a partial run.
            Call ReportError(ex)
        End Try
    End Sub
End Module
