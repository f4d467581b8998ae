Imports System.Data.SqlClient

Partial Module FormDataLoader

    ''' <summary>
    ''' Saves company master data, the payment mode, a standard account row and the eleven remark
    ''' texts from ContractForm. All statements run one after another on a single connection with no
    ''' transaction, so if a later statement throws, the earlier ones stay in the database. Control
    ''' then jumps to ReportError, which skips DefaultRate and the log entry.
    ''' </summary>
    Public Sub SaveCompanyAccountAndTexts()

        Try

            ' The connection string uses SQL Server authentication (IntegratedSecurity False) with
            ' the server, database, user and password held on ContractForm; SaveStandardTexts and
            ' SaveDiscountsAndAccounts build theirs the same way.
            Dim mydbconnection As New SqlConnection
            Dim mydbconstringBuilder As New SqlConnectionStringBuilder

            mydbconstringBuilder.DataSource = ContractForm.ServerName
            mydbconstringBuilder.InitialCatalog = ContractForm.DatabaseName
            mydbconstringBuilder.IntegratedSecurity = False
            mydbconstringBuilder.UserID = ContractForm.UserName
            mydbconstringBuilder.Password = ContractForm.Password
            mydbconnection.ConnectionString = mydbconstringBuilder.ConnectionString
            mydbconnection.Open()

            Dim mydbcommand As SqlCommand
            Dim insertquery As String
            Dim Id As Long

            ' The statement text is one semicolon-joined string that starts with "zfdat". The text
            ' boxes follow exactly the order in which LoadInvoiceForm fills them from the firma
            ' columns: firma, firzus, fox, strasse, plz, ort and so on through bezwen, then kbiz.
            ' To keep load and save aligned, add or move a field in both places.
            insertquery = ""
            insertquery = insertquery & "zfdat" & ";" & ContractForm.KryptonTextBox2.Text
            insertquery = insertquery & ";" & ContractForm.KryptonTextBox3.Text
            insertquery = insertquery & ";" & ContractForm.KryptonTextBox4.Text
            insertquery = insertquery & ";" & ContractForm.KryptonTextBox1.Text
            insertquery = insertquery & ";" & ContractForm.KryptonTextBox5.Text
            insertquery = insertquery & ";" & ContractForm.KryptonTextBox6.Text
            insertquery = insertquery & ";" & ContractForm.KryptonTextBox13.Text
            insertquery = insertquery & ";" & ContractForm.KryptonTextBox14.Text
            insertquery = insertquery & ";" & ContractForm.KryptonTextBox15.Text
            insertquery = insertquery & ";" & ContractForm.KryptonTextBox69.Text
            insertquery = insertquery & ";" & ContractForm.mahntextbox1.Text
            insertquery = insertquery & ";" & ContractForm.mahntextbox2.Text
            insertquery = insertquery & ";" & ContractForm.KryptonTextBox25.Text
            insertquery = insertquery & ";" & ContractForm.KryptonTextBox26.Text
            insertquery = insertquery & ";" & ContractForm.KryptonTextBox29.Text
            insertquery = insertquery & ";" & ContractForm.stammdatenruecklastzztb.Text
            insertquery = insertquery & ";" & ContractForm.KryptonTextBox39.Text
            ' Only KryptonTextBox27, KryptonTextBox28 and KryptonTextBox57 go through
            ' ReplaceDashesWithSlash in this string; every other box value is appended exactly as
            ' typed.
            insertquery = insertquery & ";" & ReplaceDashesWithSlash(ContractForm.KryptonTextBox27.Text)
            insertquery = insertquery & ";" & ReplaceDashesWithSlash(ContractForm.KryptonTextBox28.Text)
            insertquery = insertquery & ";" & ContractForm.KryptonTextBox88.Text
            insertquery = insertquery & ";" & ContractForm.KryptonTextBox91.Text
            insertquery = insertquery & ";" & ContractForm.KryptonTextBox89.Text
            insertquery = insertquery & ";" & ContractForm.KryptonTextBox86.Text
            insertquery = insertquery & ";" & ContractForm.KryptonTextBox85.Text
            insertquery = insertquery & ";" & ContractForm.KryptonTextBox87.Text
            insertquery = insertquery & ";" & ContractForm.KryptonTextBox84.Text
            ' The extra ";" here plus the leading ";" on the next step put an empty field between
            ' the KryptonTextBox83 value and the KryptonTextBox57 value, e.g. values X and Y give
            ' "…;X;;Y".
            insertquery = insertquery & ";" & ContractForm.KryptonTextBox83.Text & ";"
            insertquery = insertquery & ";" & ReplaceDashesWithSlash(ContractForm.KryptonTextBox57.Text)

            mydbcommand = New SqlCommand(insertquery, mydbconnection)

            ' ExecuteNonQuery returns the affected-row count, which is implicitly converted into
            ' the string variable and never read; the variable is simply reused for the next
            ' statement text.
            insertquery = mydbcommand.ExecuteNonQuery

            'Update Firma
            insertquery = "update firma set zahlungsart = " & ReplaceDashesWithSlash(ContractForm.stammdatenruecklasttb.Text) & " where name = @name;"

            ' The zahlungsart value from stammdatenruecklasttb is spliced into the SQL text, so
            ' the server reads it as a SQL expression. The firm name is bound as @name from
            ' KryptonLabel78, which LoadInvoiceForm fills from kunden.firma only when aktiveskonto
            ' is 1.
            mydbcommand = New SqlCommand(insertquery, mydbconnection)
            mydbcommand.Parameters.AddWithValue("@name", ContractForm.KryptonLabel78.Text)

            insertquery = mydbcommand.ExecuteNonQuery

            ' ExecuteScalar returns the first column of the first row, so with several firma rows
            ' of the same name the one with the highest id supplies mwst. With no matching row it
            ' returns Nothing, which converts to 0 in the Long Id; a NULL mwst cannot convert and
            ' throws into ReportError.
            mydbcommand = New SqlCommand("select mwst from firma where name = @name order by id desc", mydbconnection)
            mydbcommand.Parameters.AddWithValue("@name", ContractForm.KryptonLabel78.Text)
            Id = mydbcommand.ExecuteScalar()

            'Insert Standardkonto
            insertquery = "insert into standardkonto (standardkontoid, standardkontoInhaber, standardkontoBank, standardkontoIban, standardkontoBic, standardkontoCredId, standardkontoProzent, standardkontoTage)" & " VALUES ("
            ' The standardkonto values are spliced into the text comma-separated, in the order of
            ' the column list, each passing through ReplaceDashesWithSlash. The boxes are the same
            ' ones SaveDiscountsAndAccounts binds for konten: 44, 67, 60, 46, 45, then the
            ' discount percent box.
            insertquery = insertquery & "" & ReplaceDashesWithSlash(ContractForm.KryptonTextBox44.Text)
            insertquery = insertquery & ", " & ReplaceDashesWithSlash(ContractForm.KryptonTextBox67.Text)
            insertquery = insertquery & ", " & ReplaceDashesWithSlash(ContractForm.KryptonTextBox60.Text)
            insertquery = insertquery & ", " & ReplaceDashesWithSlash(ContractForm.KryptonTextBox46.Text)
            insertquery = insertquery & ", " & ReplaceDashesWithSlash(ContractForm.KryptonTextBox45.Text)
            insertquery = insertquery & ", " & ReplaceDashesWithSlash(ContractForm.KryptonTextBox68.Text)
            insertquery = insertquery & ", " & ReplaceDashesWithSlash(ContractForm.stammskontoprozenttb.Text)
            ' The discount-days box is appended without ReplaceDashesWithSlash, as it is also
            ' passed raw to @tzv in SaveDiscountsAndAccounts.
            insertquery = insertquery & ", " & ContractForm.stammskontotagetb.Text
            ' Id, the mwst value looked up above, is appended as the last value.
            insertquery = insertquery & ", " & Id

            mydbcommand = New SqlCommand(insertquery, mydbconnection)
            insertquery = mydbcommand.ExecuteNonQuery

            'Insert Bemerkungen
            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (NULL, " & ContractForm.rgneutextobenrtb.Text & ")", mydbconnection)
            ' Each of the eleven remark inserts passes NULL as bemerkungenId and splices the box
            ' text straight into the statement. The boxes come in the same order that
            ' SaveStandardTexts numbers 1 to 11 and that LoadInvoiceForm maps back by id.
            insertquery = mydbcommand.ExecuteNonQuery

            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (NULL, " & ContractForm.rgneutextuntenrtb.Text & ")", mydbconnection)
            insertquery = mydbcommand.ExecuteNonQuery

            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (NULL, " & ContractForm.rglstextobenrtb.Text & ")", mydbconnection)
            insertquery = mydbcommand.ExecuteNonQuery

            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (NULL, " & ContractForm.rglstextuntenrtb.Text & ")", mydbconnection)
            insertquery = mydbcommand.ExecuteNonQuery

            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (NULL, " & ContractForm.ListRbTopRichBox.Text & ")", mydbconnection)
            insertquery = mydbcommand.ExecuteNonQuery

            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (NULL, " & ContractForm.ListRbBottomRichBox.Text & ")", mydbconnection)
            insertquery = mydbcommand.ExecuteNonQuery

            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (NULL, " & ContractForm.TopNoteTextBox.Text & ")", mydbconnection)
            insertquery = mydbcommand.ExecuteNonQuery

            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (NULL, " & ContractForm.BottomNoteTextBox.Text & ")", mydbconnection)
            insertquery = mydbcommand.ExecuteNonQuery

            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (NULL, " & ContractForm.sdlstextuntentb.Text & ")", mydbconnection)
            insertquery = mydbcommand.ExecuteNonQuery

            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (NULL, " & ContractForm.sdagtextobentb.Text & ")", mydbconnection)
            insertquery = mydbcommand.ExecuteNonQuery

            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (NULL, " & ContractForm.sdabtextobentb.Text & ")", mydbconnection)
            insertquery = mydbcommand.ExecuteNonQuery

            ' The connection is closed only here on the success path, before the form state is
            ' touched.
            mydbconnection.Close()

            ' DefaultRate receives the same transformed KryptonTextBox57 value that was written as
            ' the last field of the first statement, and only after every statement has succeeded.
            ContractForm.DefaultRate = ReplaceDashesWithSlash(ContractForm.KryptonTextBox57.Text)
            ' Uses the same log message as SaveStandardTexts; SaveDiscountsAndAccounts logs a
            ' different one for its update.
            InsertLogEntry("wurde hinzugefgt")

        Catch ex As Exception
            ' Any exception from opening the connection, from any of the statements or from the
            ' implicit conversions ends up here.
            ReportError(ex)
        End Try

    End Sub


    ''' <summary>
    ''' Rewrites the whole bemerkung table. All rows are deleted, then the eleven texts are inserted
    ''' with fixed ids 1 to 11 and bemerkungenFirma 1. These ids are the numbers that the Select
    ''' Case in LoadInvoiceForm uses to route each text back to its box.
    ''' </summary>
    Public Sub SaveStandardTexts()

        Try

            Dim mydbconnection As New SqlConnection
            Dim mydbconstringBuilder As New SqlConnectionStringBuilder

            mydbconstringBuilder.DataSource = ContractForm.ServerName
            mydbconstringBuilder.InitialCatalog = ContractForm.DatabaseName
            mydbconstringBuilder.IntegratedSecurity = False
            mydbconstringBuilder.UserID = ContractForm.UserName
            mydbconstringBuilder.Password = ContractForm.Password
            mydbconnection.ConnectionString = mydbconstringBuilder.ConnectionString
            mydbconnection.Open()

            Dim mydbcommand As SqlCommand
            Dim insertquery As String

            'sindere BemerkungsTexte erfassen
            mydbcommand = New SqlCommand("delete from bemerkung", mydbconnection)
            ' Deleting everything first lets the fixed ids be inserted again without clashing with
            ' rows from an earlier save. Without a transaction, a failure in a later insert leaves
            ' the table holding only the inserts that ran before it.
            insertquery = mydbcommand.ExecuteNonQuery

            ' The text is bound through @text, so quotes and line breaks in the rich text are
            ' stored exactly as entered. The literal id ties the text to its box on reload, e.g.
            ' id 1 goes back into rgneutextobenrtb.
            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (1, @text, 1)", mydbconnection)
            mydbcommand.Parameters.AddWithValue("@text", ContractForm.rgneutextobenrtb.Text)
            insertquery = mydbcommand.ExecuteNonQuery

            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (2, @text, 1)", mydbconnection)
            mydbcommand.Parameters.AddWithValue("@text", ContractForm.rgneutextuntenrtb.Text)
            insertquery = mydbcommand.ExecuteNonQuery

            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (3, @text, 1)", mydbconnection)
            mydbcommand.Parameters.AddWithValue("@text", ContractForm.rglstextobenrtb.Text)
            insertquery = mydbcommand.ExecuteNonQuery

            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (4, @text, 1)", mydbconnection)
            mydbcommand.Parameters.AddWithValue("@text", ContractForm.rglstextuntenrtb.Text)
            insertquery = mydbcommand.ExecuteNonQuery

            ' Ids 5 to 8 carry the list and note boxes; keep their numbers in step with cases 5 to
            ' 8 in LoadInvoiceForm.
            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (5, @text, 1)", mydbconnection)
            mydbcommand.Parameters.AddWithValue("@text", ContractForm.ListRbTopRichBox.Text)
            insertquery = mydbcommand.ExecuteNonQuery

            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (6, @text, 1)", mydbconnection)
            mydbcommand.Parameters.AddWithValue("@text", ContractForm.ListRbBottomRichBox.Text)
            insertquery = mydbcommand.ExecuteNonQuery

            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (7, @text, 1)", mydbconnection)
            mydbcommand.Parameters.AddWithValue("@text", ContractForm.TopNoteTextBox.Text)
            insertquery = mydbcommand.ExecuteNonQuery

            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (8, @text, 1)", mydbconnection)
            mydbcommand.Parameters.AddWithValue("@text", ContractForm.BottomNoteTextBox.Text)
            insertquery = mydbcommand.ExecuteNonQuery

            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (9, @text, 1)", mydbconnection)
            mydbcommand.Parameters.AddWithValue("@text", ContractForm.sdlstextuntentb.Text)
            insertquery = mydbcommand.ExecuteNonQuery

            ' Ids 10 and 11 are the last two cases LoadInvoiceForm handles; a new text would need
            ' a new id here and a new case there.
            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (10, @text, 1)", mydbconnection)
            mydbcommand.Parameters.AddWithValue("@text", ContractForm.sdagtextobentb.Text)
            insertquery = mydbcommand.ExecuteNonQuery

            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (11, @text, 1)", mydbconnection)
            mydbcommand.Parameters.AddWithValue("@text", ContractForm.sdabtextobentb.Text)
            insertquery = mydbcommand.ExecuteNonQuery

            ' Closing happens only after all eleven inserts succeed; the log entry follows.
            mydbconnection.Close()

            InsertLogEntry("wurde hinzugefgt")

        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub


    ''' <summary>
    ''' Updates the konten table with the account and discount fields from the form, all bound as
    ''' parameters. In DatabaseMode 1 the update is narrowed by a WHERE clause built from
    ''' KryptonTextBox68 and the firm's mwst value. In every other mode there is no WHERE clause, so
    ''' every konten row receives the same values.
    ''' </summary>
    Public Sub SaveDiscountsAndAccounts()


        Try

            Dim mydbconnection As New SqlConnection
            Dim mydbconstringBuilder As New SqlConnectionStringBuilder

            mydbconstringBuilder.DataSource = ContractForm.ServerName
            mydbconstringBuilder.InitialCatalog = ContractForm.DatabaseName
            mydbconstringBuilder.IntegratedSecurity = False
            mydbconstringBuilder.UserID = ContractForm.UserName
            mydbconstringBuilder.Password = ContractForm.Password
            mydbconnection.ConnectionString = mydbconstringBuilder.ConnectionString
            mydbconnection.Open()

            Dim mydbcommand As SqlCommand
            Dim insertquery As String
            Dim Id As Long


            ' Only mode 1 needs the lookup; in other modes Id stays 0 and is never used.
            If ContractForm.DatabaseMode = 1 Then
                'Id aus Firma bestimmma abholen
                mydbcommand = New SqlCommand("select mwst from firma where name = @name order by id desc", mydbconnection)
                mydbcommand.Parameters.AddWithValue("@name", ContractForm.KryptonLabel78.Text)
                Id = mydbcommand.ExecuteScalar()
            End If


            ' The SET list pairs columns with boxes in the same order LoadInvoiceForm reads
            ' konten: kontonr from KryptonTextBox44, iban1 from 67, iban2 from 60, bic from 46,
            ' ktoinh from 45, pzt from the percent box and tzv from the days box.
            insertquery = "UPDATE konten SET kontonr = @kontonr"
            insertquery = insertquery & ", iban1 = @iban1" 'standardkontoBank
            insertquery = insertquery & ", iban2 = @iban2" 'standardkontoIBAN
            insertquery = insertquery & ", bic = @bic" 'standardkontoBIC
            insertquery = insertquery & ", ktoinh = @ktoinh" 'standardkontoCreditorId

            insertquery = insertquery & ", pzt = @pzt" 'standardkontoProzent
            insertquery = insertquery & ", tzv = @tzv" 'standardkontoTage

            If ContractForm.DatabaseMode = 1 Then
                ' The filter values are spliced into the text rather than bound. For example, if
                ' KryptonTextBox68 yields 5 after ReplaceDashesWithSlash and Id is 19, the
                ' statement ends "where standardkontoStandard = 5 and standardkontoFirma = 19".
                insertquery = insertquery & " where standardkontoStandard = " & ReplaceDashesWithSlash(ContractForm.KryptonTextBox68.Text) 'standardkontoStandard
                insertquery = insertquery & " and standardkontoFirma = " & Id
            End If

            mydbcommand = New SqlCommand(insertquery, mydbconnection)
            ' AddWithValue infers the parameter type from the String value, so every field is sent
            ' as text and the server converts it to the column's type.
            mydbcommand.Parameters.AddWithValue("@kontonr", ReplaceDashesWithSlash(ContractForm.KryptonTextBox44.Text))
            mydbcommand.Parameters.AddWithValue("@iban1", ReplaceDashesWithSlash(ContractForm.KryptonTextBox67.Text))
            mydbcommand.Parameters.AddWithValue("@iban2", ReplaceDashesWithSlash(ContractForm.KryptonTextBox60.Text))
            mydbcommand.Parameters.AddWithValue("@bic", ReplaceDashesWithSlash(ContractForm.KryptonTextBox46.Text))
            mydbcommand.Parameters.AddWithValue("@ktoinh", ReplaceDashesWithSlash(ContractForm.KryptonTextBox45.Text))
            mydbcommand.Parameters.AddWithValue("@pzt", ReplaceDashesWithSlash(ContractForm.stammskontoprozenttb.Text))
            mydbcommand.Parameters.AddWithValue("@tzv", ContractForm.stammskontotagetb.Text)
            ' The affected-row count goes into the unused string variable; zero rows updated
            ' raises no error.
            insertquery = mydbcommand.ExecuteNonQuery()

            mydbconnection.Close()
            ' The "updated" log message is written only when the update and the close both
            ' succeed.
            InsertLogEntry("wurde aktualisiert")

        Catch ex As Exception
            ReportError(ex)
        End Try


    End Sub


End Module
