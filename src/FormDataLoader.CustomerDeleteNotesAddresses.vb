Imports ComponentFactory.Krypton.Toolkit
Partial Module FormDataLoader

    ''' <summary>
    ''' Runs a chain of lookups for the customer id that belongs to the current contract number and
    ''' keeps a code in ender. Every check overwrites ender instead of adding to it, so the last
    ''' check that fires decides the outcome. For example, if the checks at 29 and 42 both fire,
    ''' ender ends as 4 and only the case 4 message is shown. The database is changed only when
    ''' ender stays 0 and the user confirms.
    ''' </summary>
    Public Sub CheckInvoiceState()
        Try
            ' Holds the id returned by the first lookup; every later command except the one at 47
            ' appends it to its text.
            Dim zweitenummer As Integer
            ' Accumulator: each of the first two checks sums the results of two scalar queries
            ' before comparing the total with zero.
            Dim zweitenamefehlererkennung As Integer
            Dim verbindung As New SqlClient.SqlConnection
            Dim verbindungstring As New SqlClient.SqlConnectionStringBuilder
            ' Outcome code: 0 means no check fired, and 1 to 8 name the last check that fired.
            Dim ender As Long = 0
            ' The connection uses a SQL login built from the server, database, user and password
            ' held on ContractForm. SaveNote and ExportInvoiceLines repeat the same setup.
            verbindungstring.DataSource = ContractForm.ServerName
            verbindungstring.InitialCatalog = ContractForm.DatabaseName
            verbindungstring.IntegratedSecurity = False
            verbindungstring.UserID = ContractForm.UserName
            verbindungstring.Password = ContractForm.Password
            verbindung.ConnectionString = verbindungstring.ConnectionString
            verbindung.Open()

            ' The contract number is placed between two decoded text pieces. The scalar result is
            ' converted implicitly to Integer: a Nothing result becomes 0, while a DBNull result
            ' throws and ends in ReportError.
            Dim sql_befehleins As New SqlClient.SqlCommand(StringDecoder.Decode("œĂɇό҆՘ۊފब") + ContractForm.ContractNumber + StringDecoder.Decode("&"), verbindung)
            zweitenummer = sql_befehleins.ExecuteScalar

            Dim sql_befehlezwei As New SqlClient.SqlCommand(StringDecoder.Decode("œĂɇό҆՘ۊފब") & zweitenummer, verbindung)
            zweitenamefehlererkennung = sql_befehlezwei.ExecuteScalar

            Dim sql_befehleteil3 As New SqlClient.SqlCommand(StringDecoder.Decode("œĂɇό҆՘ۊފब") & zweitenummer, verbindung)
            zweitenamefehlererkennung += sql_befehleteil3.ExecuteScalar

            If (zweitenamefehlererkennung > 0) Then ender = 1
            ' The accumulator is reassigned here, not added to, so the second pair of results is
            ' judged without the first pair's total.
            Dim sql_befehlezwei2 As New SqlClient.SqlCommand(StringDecoder.Decode("œĂɇό҆՘ۊފब") & zweitenummer, verbindung)
            zweitenamefehlererkennung = sql_befehlezwei2.ExecuteScalar

            Dim sql_befehleteil4 As New SqlClient.SqlCommand(StringDecoder.Decode("œĂɇό҆՘ۊފब") & zweitenummer, verbindung)
            zweitenamefehlererkennung += sql_befehleteil4.ExecuteScalar

            If (zweitenamefehlererkennung > 0) Then ender = 2

            Dim sql_befehleteil5 As New SqlClient.SqlCommand(StringDecoder.Decode("œĂɇό҆՘ۊފब") & zweitenummer, verbindung)
            ' This check asks only whether any row came back, because ExecuteScalar returns
            ' Nothing when the query yields no rows.
            If (Not IsNothing(sql_befehleteil5.ExecuteScalar)) Then ender = 3

            Dim sql_befehleteil6 As New SqlClient.SqlCommand(StringDecoder.Decode("œĂɇό҆՘ۊފब") & zweitenummer, verbindung)
            If (sql_befehleteil6.ExecuteScalar > 0) Then ender = 4

            Dim sql_befehleteil7 As New SqlClient.SqlCommand(StringDecoder.Decode("œĂɇό҆՘ۊފब") & zweitenummer, verbindung)
            If (sql_befehleteil7.ExecuteScalar > 0) Then ender = 5

            ' This command gets no id appended. Its single value is compared with zweitenummer,
            ' and the DBNull test keeps the comparison from running against a null value.
            Dim sql_befehleteil8 As New SqlClient.SqlCommand(StringDecoder.Decode("œĂɇό҆՘ۊފब"), verbindung)
            If (Not IsDBNull(sql_befehleteil8.ExecuteScalar)) Then
                If (sql_befehleteil8.ExecuteScalar = zweitenummer) Then ender = 6
            End If

            Dim sql_befehleteil9 As New SqlClient.SqlCommand(StringDecoder.Decode("œĂɇό҆՘ۊފब") & zweitenummer, verbindung)
            If (sql_befehleteil9.ExecuteScalar > 0) Then ender = 7

            Dim sql_befehleteil10 As New SqlClient.SqlCommand(StringDecoder.Decode("œĂɇό҆՘ۊފब") & zweitenummer, verbindung)
            If (sql_befehleteil10.ExecuteScalar > 0) Then ender = 8

            ' Only code 0 leads to database changes; codes 1 to 8 each just show their own message
            ' with an OK button.
            Select Case ender
                Case 0
                    ' Answering No leaves everything unchanged. Answering Yes runs two non-query
                    ' commands for the id, shows a confirmation and then saves the invoice record.
                    If KryptonMessageBox.Show(StringDecoder.Decode("Қ՘ڈबग्चऊ०।ॠললর৸੮੧੤੹ଅ看প೪೛࿻호箉頂ꖄ똘"), StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = DialogResult.Yes Then
                        Dim sql_befehleteil11 As New SqlClient.SqlCommand(StringDecoder.Decode("œĂเڒ৪ভയై") & zweitenummer, verbindung)
                        ' ExecuteNonQuery returns the number of affected rows, which is stored
                        ' here as a String.
                        Dim schalter As String = sql_befehleteil11.ExecuteNonQuery()
                        Dim sql_befehleteil12 As New SqlClient.SqlCommand(StringDecoder.Decode("œĂϴҖআ९࡝๹พำ࿷ูடᢧᄹ⍻﮼啽秽门編") & zweitenummer, verbindung)
                        schalter = sql_befehleteil12.ExecuteNonQuery
                        KryptonMessageBox.Show(StringDecoder.Decode("Ϣԗڍहॵж३৭৬੯଩๷ธ௯ඥຨ༮༯ཷཫ཭ྂhŤꖖ礟곻"), StringDecoder.Decode("Ǣ»="), MessageBoxButtons.OK)
                        ' The changes are done before SaveInvoiceRecord runs. When QueryNextNumber
                        ' returns 0 afterwards, ResetCustomerForm is called.
                        SaveInvoiceRecord()
                        If QueryNextNumber() = 0 Then
                            ResetCustomerForm()
                        End If
                    End If
                Case 1
                    KryptonMessageBox.Show(StringDecoder.Decode("Қڊীঀରਛ୿ก༧ཀྵྴၘᘸ᠅ᠴ᠉᠊ᠨ᠏⠹〇⼉⼜⼫㕾㵱㿃㿂䰀䱷䳨䳬䳱䳦䳫䳳䶚鎙顈﴾"), StringDecoder.Decode("Ɲ¦ï"), MessageBoxButtons.OK)
                Case 2
                    KryptonMessageBox.Show(StringDecoder.Decode("Қڊীঀରਛୁ७ধซฉษອิผྱࡪጓ⿄㿑㿘㿇䳷䴽䵉䴿䴹䵃䳴䳶䳼悼諉"), StringDecoder.Decode("ƟªÌ"), MessageBoxButtons.OK)
                Case 3
                    KryptonMessageBox.Show(StringDecoder.Decode("Қڊীঀରਛୁ७ধซำᙺᓯ᠍⊶⼕㿜㿚䴴䲽䴴䵆䴼䳴䳱夳"), StringDecoder.Decode("ƟªÌ"), MessageBoxButtons.OK)
                Case 4
                    KryptonMessageBox.Show(StringDecoder.Decode("Қڊীঀରਛੁ༣ྵྣྼᙌᓱ᠏⊤㿂䱷䰽䴸䴿䳲䳦䳴懳虙"), StringDecoder.Decode("ƟªÌ"), MessageBoxButtons.OK)
                Case 5
                    KryptonMessageBox.Show(StringDecoder.Decode("Қڊীঀରਛੁଧ୩࡝ฏำษᙓᑚᠸ⊻㿈䱾䰿䴿䴶䳻䳵䳼懰"), StringDecoder.Decode("ƟªÌ"), MessageBoxButtons.OK)
                Case 6
                    KryptonMessageBox.Show(StringDecoder.Decode("Қڊীঀରਛୁଧ୩ର।࿼࿳༇ྵྰᄘႲᄤᆰᘮᙩᓿᘧ᠁᠋ᠣ᠈᠖᠙᠎⋁〄㿑䰽䳾䳹䳰䳸虷鑮聻﩯"), StringDecoder.Decode("²l"), MessageBoxButtons.OK)
                Case 7
                    KryptonMessageBox.Show(StringDecoder.Decode("Қڊীঀରਛୁଧ୩ର।෌ෑला๭฻๷๺եկշլշայշ๫ฮษෆ૯ଡ଼்ம௩௿௽௬௺ൎᐜ᙮ჾ჻頩陻鈨稣椾Dzë×ÌDZďíÌÌÆÖ"), StringDecoder.Decode("²l"), MessageBoxButtons.OK)
                Case 8
                    KryptonMessageBox.Show(StringDecoder.Decode("Қڊীঀରਛୁଧ୩ର।෌ෑला๭฻๷๺եյըյյղշթ໬frỉỉặợ "), StringDecoder.Decode("²l"), MessageBoxButtons.OK)
            End Select
            verbindung.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Looks up the customer id for the current contract number and writes NotizBox1's text with a
    ''' command built for that id. After the write it resets the notes page caption and hides the
    ''' save button. Only when no command throws is the log entry written, using the number shown in
    ''' KryptonLabel34, which ShowCustomerInvoices fills.
    ''' </summary>
    Public Sub SaveNote()
        Try
            Dim verbindung As New SqlClient.SqlConnection
            Dim verbindungstring As New SqlClient.SqlConnectionStringBuilder()
            verbindungstring.DataSource = ContractForm.ServerName
            verbindungstring.InitialCatalog = ContractForm.DatabaseName
            verbindungstring.IntegratedSecurity = False
            verbindungstring.UserID = ContractForm.UserName
            verbindungstring.Password = ContractForm.Password
            verbindung.ConnectionString = verbindungstring.ConnectionString
            verbindung.Open()

            Dim vsl_befehlla As New SqlClient.SqlCommand(StringDecoder.Decode("œĂɇό҆՘ۊފब") + ContractForm.ContractNumber + StringDecoder.Decode("&"), verbindung)
            Dim kundennummers As Integer = vsl_befehlla.ExecuteScalar
            ' The note text goes through SqlText, so each apostrophe is doubled before it is
            ' embedded in the command. For example, O'Neil becomes O''Neil. The customer id is
            ' appended at the end.
            Dim meldara_befehlzwei As New SqlClient.SqlCommand(StringDecoder.Decode("ųÇɑ˜ΓΘ҈Ր؏ܚފबपअদть୩கರාྭྦྷྊྚ࿅ၻᄾᙕឆ᠔ᠴᡠ᤟ᤘᤚᤝᤖ᥋ᥝ᥾᦭ᨾᰵ℻Ⅹ") + SqlText(ContractForm.NotizBox1.Text) + StringDecoder.Decode("΅") & kundennummers, verbindung)
            Dim rückgabe As String = meldara_befehlzwei.ExecuteNonQuery
            ContractForm.kdnotizenpage.Text = StringDecoder.Decode("")
            ContractForm.kdnotizenspeichernbutton.Visible = False
            verbindung.Close()
            InsertLogEntry(StringDecoder.Decode("ÓÎÉÊÅÏÌÄÅÒÔÅ ÎÏÔÉÚ") + ContractForm.KryptonLabel34.Text)
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens two connections to the same database. Commands that must run while a data reader is
    ''' still open on quelle are sent through ziel, because a SqlConnection without multiple active
    ''' result sets allows no other command while one of its readers is open. The export runs in
    ''' this order: find the customer, run a command for each row of the first reader, write every
    ''' InvoiceRecord in the chain, then run a command for each row of the second reader.
    ''' </summary>
    Public Sub ExportInvoiceLines()
        Try
            Dim Table As String
            'Variable für Kundennummer
            Dim ku As Integer
            Dim ausgabe As System.Data.SqlClient.SqlDataReader

            Dim quelle, ziel As SqlClient.SqlConnection
            Dim verbstring As New SqlClient.SqlConnectionStringBuilder
            quelle = New SqlClient.SqlConnection
            ziel = New SqlClient.SqlConnection
            verbstring.DataSource = ContractForm.ServerName
            verbstring.InitialCatalog = ContractForm.DatabaseName
            verbstring.IntegratedSecurity = False
            verbstring.UserID = ContractForm.UserName
            verbstring.Password = ContractForm.Password
            quelle.ConnectionString = verbstring.ConnectionString
            quelle.Open()
            ziel.ConnectionString = verbstring.ConnectionString
            ziel.Open()

            Dim sql_befehl1 As New SqlClient.SqlCommand(StringDecoder.Decode("œĂɇό҆՘ۊފब") + ContractForm.ContractNumber + StringDecoder.Decode("&"), quelle)
            ' ku is the customer id for the contract. It is appended to several commands below and
            ' into each record's field list.
            ku = sql_befehl1.ExecuteScalar

            Dim sql_befehl2 As New SqlClient.SqlCommand(StringDecoder.Decode("œĂώґতਢࠐႎᄔᆥᝢឣᠥᤱᨾ℻") + ContractForm.CurrentInvoiceNumber.ToString, quelle)
            Table = sql_befehl2.ExecuteNonQuery

            ' This reader stays open on quelle until 156. That is why the command built for each
            ' row, from one column value plus CurrentInvoiceNumber, runs on ziel.
            Dim sql_befehl3 As New SqlClient.SqlCommand(StringDecoder.Decode("œĂκԕভয়ೣᛒᡢ⋣⏥⑰ⓣ㕼ๆ") & ku, quelle)
            ausgabe = sql_befehl3.ExecuteReader

            Dim sql_befehl4 As SqlClient.SqlCommand

            Do While ausgabe.Read
                sql_befehl4 = New SqlClient.SqlCommand(StringDecoder.Decode("œĂϴҖআ९ࠐॗভ஼օつ౯ුั໋༫ཀྵྴ࿛ဘႲᄤįលᡧ᤟᤟ᥒ᧶᧤") + ausgabe(StringDecoder.Decode("kť")).ToString + StringDecoder.Decode("-") & ContractForm.CurrentInvoiceNumber.ToString & StringDecoder.Decode("("), ziel)
                Table = sql_befehl4.ExecuteNonQuery
            Loop
            ausgabe.Close()

            ' Walks back from CurrentRecord to the head of the chain, so the loop below visits
            ' every record from first to last whichever record is current.
            Dim varteil As InvoiceRecord
            varteil = ContractForm.CurrentRecord
            Do While Not IsNothing(varteil.Previous)
                varteil = varteil.Previous
            Loop

            'Zu beachten sind die Teil Container
            Do While Not IsNothing(varteil)
                ' A record whose Number is 0 is written with a command built from its fields. A
                ' scalar query then sets Number, so the record carries the returned value
                ' afterwards. Records with a Number take the other branch, which also ties the
                ' record to CurrentInvoiceNumber.
                If varteil.Number = 0 Then
                    Dim string5 As String = StringDecoder.Decode("")

                    ' Text fields pass through SqlText; ku and Year are inserted through ToString
                    ' without quoting.
                    string5 += (StringDecoder.Decode("&") & SqlText(varteil.CustomerName) & StringDecoder.Decode("$ĮȦ") & SqlText(varteil.Reference) & StringDecoder.Decode("$ĮȦ") & SqlText(varteil.Street) & StringDecoder.Decode("%ĭ"))
                    string5 += (StringDecoder.Decode("&") & SqlText(varteil.PostalCode) & StringDecoder.Decode("$ĮȦ") & SqlText(varteil.City) & StringDecoder.Decode("$ĮȦ") & SqlText(varteil.Country) & StringDecoder.Decode("%ĭ") & ku.ToString & StringDecoder.Decode("-"))
                    string5 += (varteil.Year.ToString & StringDecoder.Decode(".Ħ") & SqlText(varteil.Notes) & StringDecoder.Decode("%Ĩ"))

                    Dim meldara_befehlzwei As New SqlClient.SqlCommand(string5, quelle)
                    Table = meldara_befehlzwei.ExecuteNonQuery

                    Dim meldara_befehl_1 As New SqlClient.SqlCommand(StringDecoder.Decode("œï"), quelle)
                    varteil.Number = meldara_befehl_1.ExecuteScalar

                Else

                    ' For an existing record, each field is added as its own piece, and Number is
                    ' appended last as the key of the command.
                    Dim string5 As String = StringDecoder.Decode("")
                    string5 += (StringDecoder.Decode("hŤɩͦпԦ") & SqlText(varteil.CustomerName) & StringDecoder.Decode("%ĭ"))
                    string5 += (StringDecoder.Decode("") & SqlText(varteil.Reference) & StringDecoder.Decode("%ĭ"))
                    string5 += (StringDecoder.Decode("") & SqlText(varteil.Street) & StringDecoder.Decode("%ĭ"))

                    string5 += (StringDecoder.Decode("iůɹ̿Ц") & SqlText(varteil.PostalCode) & StringDecoder.Decode("%ĭ"))
                    string5 += (StringDecoder.Decode("uŨɹ̿Ц") & SqlText(varteil.City) & StringDecoder.Decode("%ĭ"))
                    string5 += (StringDecoder.Decode("jŶɷ̿Ц") & SqlText(varteil.Country) & StringDecoder.Decode("%ĭ"))
                    string5 += (StringDecoder.Decode("") & ku & StringDecoder.Decode("-"))
                    string5 += (StringDecoder.Decode("mŰȼ") & varteil.Year & StringDecoder.Decode("-"))
                    string5 += (StringDecoder.Decode("") & SqlText(varteil.Notes) & StringDecoder.Decode("&"))
                    string5 += (StringDecoder.Decode("") & varteil.Number.ToString)

                    Dim meldara_befehlzwei As New SqlClient.SqlCommand(string5, quelle)
                    Table = meldara_befehlzwei.ExecuteNonQuery

                    ' A second command combines CurrentInvoiceNumber and the record's Number. Only
                    ' this branch runs it.
                    Dim meldara_befehlzwei_drei As New SqlClient.SqlCommand(StringDecoder.Decode("œïÇDZ") & ContractForm.CurrentInvoiceNumber.ToString & StringDecoder.Decode("ÊÖ") & varteil.Number.ToString, quelle)
                    Table = meldara_befehlzwei_drei.ExecuteNonQuery

                End If


                ' Moving to Next ends the loop at the tail of the chain, where Next is Nothing.
                varteil = varteil.Next
            Loop

            ' This second reader, selected by the invoice number, is again open on quelle, so the
            ' command for each row goes through ziel.
            Dim sql_befehl4_5 As New SqlClient.SqlCommand(StringDecoder.Decode("œĂҳন௭కത") + ContractForm.CurrentInvoiceNumber.ToString, quelle)
            ausgabe = sql_befehl4_5.ExecuteReader

            Dim sql_befehlextra2_2 As SqlClient.SqlCommand
            Do While ausgabe.Read
                sql_befehlextra2_2 = New SqlClient.SqlCommand(StringDecoder.Decode("œĂ˾ϽՋ১") & ausgabe(StringDecoder.Decode("qİ")).ToString, ziel)
                Table = sql_befehlextra2_2.ExecuteNonQuery
            Loop
            ausgabe.Close()

            quelle.Close()
            ' ziel is closed only when its state is not already Closed; quelle is closed
            ' unconditionally on this path.
            If Not ziel.State = System.Data.ConnectionState.Closed Then
                ziel.Close()
            End If
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Doubles every apostrophe so a value can sit inside a single-quoted SQL literal. For example,
    ''' the value D'Arc becomes D''Arc.
    ''' </summary>
    Private Function SqlText(value As String) As String
        Return Replace(value, "'", "''")
    End Function

End Module
