Imports System.Data.SqlClient

Partial Module FormDataLoader

    Public Sub SaveInvoiceData()

        Try

            Dim mydbconnection As New SqlConnection
            Dim mydbconstringBuilder As New SqlConnectionStringBuilder

            mydbconstringBuilder.DataSource = zeefaktur.DatabaseServer
            mydbconstringBuilder.InitialCatalog = zeefaktur.DatabaseName
            mydbconstringBuilder.IntegratedSecurity = False
            mydbconstringBuilder.UserID = zeefaktur.DatabaseUser
            mydbconstringBuilder.Password = zeefaktur.DatabasePassword
            mydbconnection.ConnectionString = mydbconstringBuilder.ConnectionString
            mydbconnection.Open()

            Dim mydbcommand As SqlCommand
            Dim insertquery As String
            Dim Id As Long

            insertquery = ""
            insertquery = insertquery & "zfdat" & ";" & zeefaktur.KryptonTextBox2.Text
            insertquery = insertquery & ";" & zeefaktur.KryptonTextBox3.Text
            insertquery = insertquery & ";" & zeefaktur.KryptonTextBox4.Text
            insertquery = insertquery & ";" & zeefaktur.KryptonTextBox1.Text
            insertquery = insertquery & ";" & zeefaktur.KryptonTextBox5.Text
            insertquery = insertquery & ";" & zeefaktur.KryptonTextBox6.Text
            insertquery = insertquery & ";" & zeefaktur.KryptonTextBox13.Text
            insertquery = insertquery & ";" & zeefaktur.KryptonTextBox14.Text
            insertquery = insertquery & ";" & zeefaktur.KryptonTextBox15.Text
            insertquery = insertquery & ";" & zeefaktur.KryptonTextBox69.Text
            insertquery = insertquery & ";" & zeefaktur.mahntextbox1.Text
            insertquery = insertquery & ";" & zeefaktur.mahntextbox2.Text
            insertquery = insertquery & ";" & zeefaktur.KryptonTextBox25.Text
            insertquery = insertquery & ";" & zeefaktur.KryptonTextBox26.Text
            insertquery = insertquery & ";" & zeefaktur.KryptonTextBox29.Text
            insertquery = insertquery & ";" & zeefaktur.stammdatenruecklastzztb.Text
            insertquery = insertquery & ";" & zeefaktur.KryptonTextBox39.Text
            insertquery = insertquery & ";" & ReplaceDashesWithSlash(zeefaktur.KryptonTextBox27.Text)
            insertquery = insertquery & ";" & ReplaceDashesWithSlash(zeefaktur.KryptonTextBox28.Text)
            insertquery = insertquery & ";" & zeefaktur.KryptonTextBox88.Text
            insertquery = insertquery & ";" & zeefaktur.KryptonTextBox91.Text
            insertquery = insertquery & ";" & zeefaktur.KryptonTextBox89.Text
            insertquery = insertquery & ";" & zeefaktur.KryptonTextBox86.Text
            insertquery = insertquery & ";" & zeefaktur.KryptonTextBox85.Text
            insertquery = insertquery & ";" & zeefaktur.KryptonTextBox87.Text
            insertquery = insertquery & ";" & zeefaktur.KryptonTextBox84.Text
            insertquery = insertquery & ";" & zeefaktur.KryptonTextBox83.Text & ";"
            insertquery = insertquery & ";" & ReplaceDashesWithSlash(zeefaktur.KryptonTextBox57.Text)

            mydbcommand = New SqlCommand(insertquery, mydbconnection)

            insertquery = mydbcommand.ExecuteNonQuery

            'Update Firma
            insertquery = "update firma set zahlungsart = " & ReplaceDashesWithSlash(zeefaktur.stammdatenruecklasttb.Text) & ";"

            mydbcommand = New SqlCommand(insertquery, mydbconnection)

            insertquery = mydbcommand.ExecuteNonQuery

            mydbcommand = New SqlCommand("select mwst from firma where name = '" & zeefaktur.KryptonLabel78.Text & "' order by id desc", mydbconnection)
            Id = mydbcommand.ExecuteScalar()

            'Insert Standardkonto
            insertquery = "insert into standardkonto (standardkontoid, standardkontoInhaber, standardkontoBank, standardkontoIban, standardkontoBic, standardkontoCredId, standardkontoProzent, standardkontoTage)" & " VALUES ("
            insertquery = insertquery & "" & ReplaceDashesWithSlash(zeefaktur.KryptonTextBox44.Text)
            insertquery = insertquery & ", " & ReplaceDashesWithSlash(zeefaktur.KryptonTextBox67.Text)
            insertquery = insertquery & ", " & ReplaceDashesWithSlash(zeefaktur.KryptonTextBox60.Text)
            insertquery = insertquery & ", " & ReplaceDashesWithSlash(zeefaktur.KryptonTextBox46.Text)
            insertquery = insertquery & ", " & ReplaceDashesWithSlash(zeefaktur.KryptonTextBox45.Text)
            insertquery = insertquery & ", " & ReplaceDashesWithSlash(zeefaktur.KryptonTextBox68.Text)
            insertquery = insertquery & ", " & ReplaceDashesWithSlash(zeefaktur.stammskontoprozenttb.Text)
            insertquery = insertquery & ", " & zeefaktur.stammskontotagetb.Text
            insertquery = insertquery & ", " & Id

            mydbcommand = New SqlCommand(insertquery, mydbconnection)
            insertquery = mydbcommand.ExecuteNonQuery

            'Insert Bemerkungen
            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (NULL, " & zeefaktur.rgneutextobenrtb.Text & ")", mydbconnection)
            insertquery = mydbcommand.ExecuteNonQuery

            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (NULL, " & zeefaktur.rgneutextuntenrtb.Text & ")", mydbconnection)
            insertquery = mydbcommand.ExecuteNonQuery

            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (NULL, " & zeefaktur.rglstextobenrtb.Text & ")", mydbconnection)
            insertquery = mydbcommand.ExecuteNonQuery

            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (NULL, " & zeefaktur.rglstextuntenrtb.Text & ")", mydbconnection)
            insertquery = mydbcommand.ExecuteNonQuery

            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (NULL, " & zeefaktur.rglsrbtextobenrtb.Text & ")", mydbconnection)
            insertquery = mydbcommand.ExecuteNonQuery

            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (NULL, " & zeefaktur.rglsrbtextuntenrtb.Text & ")", mydbconnection)
            insertquery = mydbcommand.ExecuteNonQuery

            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (NULL, " & zeefaktur.rglsrbbanktextobenrtb.Text & ")", mydbconnection)
            insertquery = mydbcommand.ExecuteNonQuery

            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (NULL, " & zeefaktur.rglsrbbanktextuntenrtb.Text & ")", mydbconnection)
            insertquery = mydbcommand.ExecuteNonQuery

            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (NULL, " & zeefaktur.sdlstextuntentb.Text & ")", mydbconnection)
            insertquery = mydbcommand.ExecuteNonQuery

            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (NULL, " & zeefaktur.sdagtextobentb.Text & ")", mydbconnection)
            insertquery = mydbcommand.ExecuteNonQuery

            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (NULL, " & zeefaktur.sdabtextobentb.Text & ")", mydbconnection)
            insertquery = mydbcommand.ExecuteNonQuery

            mydbconnection.Close()

            zeefaktur.DefaultRate = ReplaceDashesWithSlash(zeefaktur.KryptonTextBox57.Text)
            InsertLogEntry("wurde hinzugefgt")

        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub


    Public Sub SaveRegionTotals()

        Try

            Dim mydbconnection As New SqlConnection
            Dim mydbconstringBuilder As New SqlConnectionStringBuilder

            mydbconstringBuilder.DataSource = zeefaktur.DatabaseServer
            mydbconstringBuilder.InitialCatalog = zeefaktur.DatabaseName
            mydbconstringBuilder.IntegratedSecurity = False
            mydbconstringBuilder.UserID = zeefaktur.DatabaseUser
            mydbconstringBuilder.Password = zeefaktur.DatabasePassword
            mydbconnection.ConnectionString = mydbconstringBuilder.ConnectionString
            mydbconnection.Open()

            Dim mydbcommand As SqlCommand
            Dim insertquery As String

            'sindere BemerkungsTexte erfassen

            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (NULL, " & zeefaktur.rgneutextobenrtb.Text & ")", mydbconnection)
            insertquery = mydbcommand.ExecuteNonQuery

            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (NULL, " & zeefaktur.rgneutextuntenrtb.Text & ")", mydbconnection)
            insertquery = mydbcommand.ExecuteNonQuery

            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (NULL, " & zeefaktur.rglstextobenrtb.Text & ")", mydbconnection)
            insertquery = mydbcommand.ExecuteNonQuery

            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (NULL, " & zeefaktur.rglstextuntenrtb.Text & ")", mydbconnection)
            insertquery = mydbcommand.ExecuteNonQuery

            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (NULL, " & zeefaktur.rglsrbtextobenrtb.Text & ")", mydbconnection)
            insertquery = mydbcommand.ExecuteNonQuery

            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (NULL, " & zeefaktur.rglsrbtextuntenrtb.Text & ")", mydbconnection)
            insertquery = mydbcommand.ExecuteNonQuery

            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (NULL, " & zeefaktur.rglsrbbanktextobenrtb.Text & ")", mydbconnection)
            insertquery = mydbcommand.ExecuteNonQuery

            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (NULL, " & zeefaktur.rglsrbbanktextuntenrtb.Text & ")", mydbconnection)
            insertquery = mydbcommand.ExecuteNonQuery

            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (NULL, " & zeefaktur.sdlstextuntentb.Text & ")", mydbconnection)
            insertquery = mydbcommand.ExecuteNonQuery

            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (NULL, " & zeefaktur.sdagtextobentb.Text & ")", mydbconnection)
            insertquery = mydbcommand.ExecuteNonQuery

            mydbcommand = New SqlCommand("insert into bemerkung (bemerkungenId,bemerkungenText,bemerkungenFirma)" & " values (NULL, " & zeefaktur.sdabtextobentb.Text & ")", mydbconnection)
            insertquery = mydbcommand.ExecuteNonQuery

            mydbconnection.Close()

            InsertLogEntry("wurde hinzugefgt")

        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub


    Public Sub SaveInvoiceSimple()


        Try

            Dim mydbconnection As New SqlConnection
            Dim mydbconstringBuilder As New SqlConnectionStringBuilder

            mydbconstringBuilder.DataSource = zeefaktur.DatabaseServer
            mydbconstringBuilder.InitialCatalog = zeefaktur.DatabaseName
            mydbconstringBuilder.IntegratedSecurity = False
            mydbconstringBuilder.UserID = zeefaktur.DatabaseUser
            mydbconstringBuilder.Password = zeefaktur.DatabasePassword
            mydbconnection.ConnectionString = mydbconstringBuilder.ConnectionString
            mydbconnection.Open()

            Dim mydbcommand As SqlCommand
            Dim insertquery As String
            Dim Id As Long


            If zeefaktur.DatabaseMode = 1 Then
                'Id aus Firma bestimmma abholen
                mydbcommand = New SqlCommand("select mwst from firma where name = '" & zeefaktur.KryptonLabel78.Text & "' order by id desc", mydbconnection)
                Id = mydbcommand.ExecuteScalar()
            End If


            insertquery = ""
            insertquery = insertquery & "" & ReplaceDashesWithSlash(zeefaktur.KryptonTextBox44.Text) 'standardkontoInhaber
            insertquery = insertquery & " ," & ReplaceDashesWithSlash(zeefaktur.KryptonTextBox67.Text) 'standardkontoBank
            insertquery = insertquery & " ," & ReplaceDashesWithSlash(zeefaktur.KryptonTextBox60.Text) 'standardkontoIBAN
            insertquery = insertquery & " ," & ReplaceDashesWithSlash(zeefaktur.KryptonTextBox46.Text) 'standardkontoBIC
            insertquery = insertquery & " ," & ReplaceDashesWithSlash(zeefaktur.KryptonTextBox45.Text) 'standardkontoCreditorId

            insertquery = insertquery & " ," & ReplaceDashesWithSlash(zeefaktur.stammskontoprozenttb.Text) 'standardkontoProzent
            insertquery = insertquery & " ," & zeefaktur.stammskontotagetb.Text 'standardkontoTage

            If zeefaktur.DatabaseMode = 1 Then
                insertquery = insertquery & " where standardkontoStandard = " & ReplaceDashesWithSlash(zeefaktur.KryptonTextBox68.Text) 'standardkontoStandard
                insertquery = insertquery & " and standardkontoFirma = " & Id
            End If

            mydbcommand = New SqlCommand(insertquery, mydbconnection)
            insertquery = mydbcommand.ExecuteNonQuery()

            mydbconnection.Close()
            InsertLogEntry("wurde aktualisiert")

        Catch ex As Exception
            ReportError(ex)
        End Try


    End Sub


End Module
