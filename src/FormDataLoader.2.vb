Imports System.Data.SqlClient

Partial Module FormDataLoader

#Region "alle textboxen ändern"
    Public Sub NormalizeInvoiceFields()
        zeefaktur.fkf = False
        zeefaktur.KryptonTextBox2.Text = RemoveAmpersands(zeefaktur.KryptonTextBox2.Text)
        zeefaktur.KryptonTextBox3.Text = RemoveAmpersands(zeefaktur.KryptonTextBox3.Text)
        zeefaktur.KryptonTextBox4.Text = RemoveAmpersands(zeefaktur.KryptonTextBox4.Text)
        zeefaktur.KryptonTextBox1.Text = RemoveAmpersands(zeefaktur.KryptonTextBox1.Text)
        zeefaktur.KryptonTextBox5.Text = RemoveAmpersands(zeefaktur.KryptonTextBox5.Text)
        zeefaktur.KryptonTextBox6.Text = RemoveAmpersands(zeefaktur.KryptonTextBox6.Text)
        zeefaktur.KryptonTextBox13.Text = RemoveAmpersands(zeefaktur.KryptonTextBox13.Text)
        zeefaktur.KryptonTextBox14.Text = RemoveAmpersands(zeefaktur.KryptonTextBox14.Text)
        zeefaktur.KryptonTextBox15.Text = RemoveAmpersands(zeefaktur.KryptonTextBox15.Text)

        zeefaktur.KryptonTextBox25.Text = RemoveAmpersands(zeefaktur.KryptonTextBox25.Text)
        zeefaktur.KryptonTextBox26.Text = RemoveAmpersands(zeefaktur.KryptonTextBox26.Text)
        zeefaktur.KryptonTextBox27.Text = RemoveAmpersands(zeefaktur.KryptonTextBox27.Text)
        zeefaktur.KryptonTextBox28.Text = RemoveAmpersands(zeefaktur.KryptonTextBox28.Text)
        zeefaktur.KryptonTextBox29.Text = RemoveAmpersands(zeefaktur.KryptonTextBox29.Text)
        zeefaktur.KryptonTextBox39.Text = RemoveAmpersands(zeefaktur.KryptonTextBox39.Text)

        zeefaktur.KryptonTextBox88.Text = RemoveAmpersands(zeefaktur.KryptonTextBox88.Text)
        zeefaktur.KryptonTextBox89.Text = RemoveAmpersands(zeefaktur.KryptonTextBox89.Text)

        zeefaktur.KryptonTextBox86.Text = RemoveAmpersands(zeefaktur.KryptonTextBox86.Text)
        zeefaktur.KryptonTextBox85.Text = RemoveAmpersands(zeefaktur.KryptonTextBox85.Text)
        zeefaktur.KryptonTextBox87.Text = RemoveAmpersands(zeefaktur.KryptonTextBox87.Text)
        zeefaktur.KryptonTextBox84.Text = RemoveAmpersands(zeefaktur.KryptonTextBox84.Text)
        zeefaktur.KryptonTextBox83.Text = RemoveAmpersands(zeefaktur.KryptonTextBox83.Text)
        zeefaktur.KryptonTextBox91.Text = RemoveAmpersands(zeefaktur.KryptonTextBox91.Text)

        zeefaktur.KryptonTextBox44.Text = RemoveAmpersands(zeefaktur.KryptonTextBox44.Text)
        zeefaktur.KryptonTextBox67.Text = RemoveAmpersands(zeefaktur.KryptonTextBox67.Text)
        zeefaktur.KryptonTextBox60.Text = RemoveAmpersands(zeefaktur.KryptonTextBox60.Text)
        zeefaktur.KryptonTextBox46.Text = RemoveAmpersands(zeefaktur.KryptonTextBox46.Text)
        zeefaktur.KryptonTextBox45.Text = RemoveAmpersands(zeefaktur.KryptonTextBox45.Text)
        zeefaktur.KryptonTextBox69.Text = RemoveAmpersands(zeefaktur.KryptonTextBox69.Text)
        If zeefaktur.KryptonTextBox69.Text.Length > 27 Then
            zeefaktur.KryptonTextBox69.Text = zeefaktur.KryptonTextBox69.Text.Substring(0, 27)
        End If


        zeefaktur.stammskontotagetb.Text = RemoveAmpersands(zeefaktur.stammskontotagetb.Text)
        zeefaktur.stammskontoprozenttb.Text = RemoveAmpersands(zeefaktur.stammskontoprozenttb.Text)
        zeefaktur.stammskontoprozenttb.Text = FormatFixedLengthCode(zeefaktur.stammskontoprozenttb.Text, 3, 2)
        If CDec(zeefaktur.stammskontoprozenttb.Text) > 99 Then zeefaktur.stammskontoprozenttb.Text = "0.00"
        Dim txt As String
        txt = ExtractDigitsKey(zeefaktur.stammskontotagetb.Text)
        If CInt(txt) < 1 Then txt = "0"
        zeefaktur.stammskontotagetb.Text = txt

        txt = ExtractDigitsKey(zeefaktur.KryptonTextBox25.Text)
        If CInt(txt) < 1 Then txt = "0"
        If CInt(txt) > 99 Then txt = "30"
        zeefaktur.KryptonTextBox25.Text = txt

        txt = ExtractDigitsKey(zeefaktur.KryptonTextBox26.Text)
        If CInt(txt) < 1 Then txt = "0"
        If CInt(txt) > 99 Then txt = "30"
        zeefaktur.KryptonTextBox26.Text = txt

        txt = ExtractDigitsKey(zeefaktur.KryptonTextBox29.Text)
        If CInt(txt) < 1 Then txt = "0"
        If CInt(txt) > 99 Then txt = "30"
        zeefaktur.KryptonTextBox29.Text = txt

        txt = ExtractDigitsKey(zeefaktur.KryptonTextBox39.Text)
        If CInt(txt) < 1 Then txt = "0"
        If CInt(txt) > 99 Then txt = "30"
        zeefaktur.KryptonTextBox39.Text = txt

        zeefaktur.KryptonTextBox28.Text = FormatFixedLengthCode(zeefaktur.KryptonTextBox28.Text, 3, 2)
        zeefaktur.KryptonTextBox27.Text = FormatFixedLengthCode(zeefaktur.KryptonTextBox27.Text, 3, 2)

        zeefaktur.KryptonTextBox44.Text = FormatFixedLengthCode(zeefaktur.KryptonTextBox44.Text, 2, 2)
        zeefaktur.KryptonTextBox67.Text = FormatFixedLengthCode(zeefaktur.KryptonTextBox67.Text, 2, 2)
        zeefaktur.KryptonTextBox60.Text = FormatFixedLengthCode(zeefaktur.KryptonTextBox60.Text, 2, 2)
        zeefaktur.KryptonTextBox46.Text = FormatFixedLengthCode(zeefaktur.KryptonTextBox46.Text, 2, 2)
        zeefaktur.KryptonTextBox45.Text = FormatFixedLengthCode(zeefaktur.KryptonTextBox45.Text, 2, 2)
        zeefaktur.KryptonTextBox57.Text = FormatFixedLengthCode(zeefaktur.KryptonTextBox57.Text, 2, 2)
        zeefaktur.KryptonTextBox68.Text = FormatFixedLengthCode(zeefaktur.KryptonTextBox68.Text, 2, 2)

        zeefaktur.stammdatenruecklasttb.Text = FormatFixedLengthCode(zeefaktur.stammdatenruecklasttb.Text, 3, 2)
        zeefaktur.stammdatenruecklastzztb.Text = ExtractDigitsKey(zeefaktur.stammdatenruecklastzztb.Text)

        zeefaktur.rgneutextobenrtb.Text = RemoveAmpersands(zeefaktur.rgneutextobenrtb.Text)
        zeefaktur.rgneutextuntenrtb.Text = RemoveAmpersands(zeefaktur.rgneutextuntenrtb.Text)
        zeefaktur.rglstextobenrtb.Text = RemoveAmpersands(zeefaktur.rglstextobenrtb.Text)
        zeefaktur.rglstextuntenrtb.Text = RemoveAmpersands(zeefaktur.rglstextuntenrtb.Text)
        zeefaktur.rglsrbtextobenrtb.Text = RemoveAmpersands(zeefaktur.rglsrbtextobenrtb.Text)
        zeefaktur.rglsrbtextuntenrtb.Text = RemoveAmpersands(zeefaktur.rglsrbtextuntenrtb.Text)
        zeefaktur.rglsrbbanktextobenrtb.Text = RemoveAmpersands(zeefaktur.rglsrbbanktextobenrtb.Text)
        zeefaktur.rglsrbbanktextuntenrtb.Text = RemoveAmpersands(zeefaktur.rglsrbbanktextuntenrtb.Text)
        zeefaktur.sdlstextuntentb.Text = RemoveAmpersands(zeefaktur.sdlstextuntentb.Text)
        zeefaktur.sdagtextobentb.Text = RemoveAmpersands(zeefaktur.sdagtextobentb.Text)
        zeefaktur.sdabtextobentb.Text = RemoveAmpersands(zeefaktur.sdabtextobentb.Text)

        zeefaktur.fkf = True
    End Sub

    Public Sub NormalizeNoteFields()
        zeefaktur.fkf = False

        zeefaktur.NotizBox1.Text = RemoveAmpersands(zeefaktur.NotizBox1.Text)
        zeefaktur.kbox1.Text = RemoveAmpersands(zeefaktur.kbox1.Text)
        zeefaktur.kbox2.Text = RemoveAmpersands(zeefaktur.kbox2.Text)
        zeefaktur.kbox3.Text = RemoveAmpersands(zeefaktur.kbox3.Text)
        zeefaktur.kbox4.Text = RemoveAmpersands(zeefaktur.kbox4.Text)
        zeefaktur.kbox5.Text = RemoveAmpersands(zeefaktur.kbox5.Text)
        zeefaktur.kbox6.Text = RemoveAmpersands(zeefaktur.kbox6.Text)
        zeefaktur.rbox1.Text = RemoveAmpersands(zeefaktur.rbox1.Text)
        zeefaktur.rbox2.Text = RemoveAmpersands(zeefaktur.rbox2.Text)
        zeefaktur.rbox3.Text = RemoveAmpersands(zeefaktur.rbox3.Text)
        zeefaktur.rbox4.Text = RemoveAmpersands(zeefaktur.rbox4.Text)
        zeefaktur.rbox5.Text = RemoveAmpersands(zeefaktur.rbox5.Text)
        zeefaktur.rbox6.Text = RemoveAmpersands(zeefaktur.rbox6.Text)
        zeefaktur.lbox1.Text = RemoveAmpersands(zeefaktur.lbox1.Text)
        zeefaktur.lbox2.Text = RemoveAmpersands(zeefaktur.lbox2.Text)
        zeefaktur.lbox3.Text = RemoveAmpersands(zeefaktur.lbox3.Text)
        zeefaktur.lbox4.Text = RemoveAmpersands(zeefaktur.lbox4.Text)
        zeefaktur.lbox5.Text = RemoveAmpersands(zeefaktur.lbox5.Text)
        zeefaktur.lbox6.Text = RemoveAmpersands(zeefaktur.lbox6.Text)
        zeefaktur.bbox1.Text = RemoveAmpersands(zeefaktur.bbox1.Text)
        zeefaktur.bbox2.Text = RemoveAmpersands(zeefaktur.bbox2.Text)
        zeefaktur.bbox3.Text = RemoveAmpersands(zeefaktur.bbox3.Text)
        zeefaktur.bbox4.Text = RemoveAmpersands(zeefaktur.bbox4.Text)

        zeefaktur.fkf = True
    End Sub
#End Region


#Region "kontrolle"


    Public Sub LoadErrorAndEventGrids()
        Try
            Dim conn As New SqlClient.SqlConnection
            Dim ConnString As New SqlConnectionStringBuilder
            ConnString.DataSource = zeefaktur.DatabaseServer
            ConnString.InitialCatalog = zeefaktur.DatabaseName
            ConnString.IntegratedSecurity = False
            ConnString.UserID = zeefaktur.DatabaseUser
            ConnString.Password = zeefaktur.DatabasePassword
            conn.ConnectionString = ConnString.ConnectionString
            conn.Open()


            zeefaktur.errorgrid.Rows.Clear()
            zeefaktur.errorrtb.Clear()

            Dim cmd As New SqlCommand("SELECT Paynr, RservationNr, Paystatus, rechnung_email, reservationrsv_email, shorttext FROM payment  WHERE (Paystatus = 2 OR Paystatus = 5) AND (NOT (shorttext LIKE 'kontotrans%')) AND (NOT (shorttext LIKE 'storno%')) AND (NOT (shorttext LIKE 'gutschrift%')) AND (NOT (shorttext LIKE 'rückerstatte%'))", conn)
            Dim rdr As SqlClient.SqlDataReader = cmd.ExecuteReader()

            Do While rdr.Read()
                zeefaktur.errorgrid.Rows.Add(rdr("Paynr"), rdr("RservationNr"), rdr("Paystatus"), rdr("rechnung_email"), rdr("reservationrsv_email"), rdr("shorttext"))
            Loop
            rdr.Close()

            zeefaktur.errorgrid.Select()
            If zeefaktur.errorgrid.RowCount > 0 Then
                Dim errortxt As String = ""
                errortxt &= "Paynr: " & zeefaktur.errorgrid.Rows(CInt(zeefaktur.errorgrid.CurrentRow.Index)).Cells(0).Value.ToString & ControlChars.NewLine
                errortxt &= "RservationNr: " & zeefaktur.errorgrid.Rows(CInt(zeefaktur.errorgrid.CurrentRow.Index)).Cells(1).Value.ToString & ControlChars.FormFeed
                errortxt &= "Paystatus: " & zeefaktur.errorgrid.Rows(CInt(zeefaktur.errorgrid.CurrentRow.Index)).Cells(2).Value.ToString & ControlChars.NewLine
                errortxt &= "rechnung_email: " & zeefaktur.errorgrid.Rows(CInt(zeefaktur.errorgrid.CurrentRow.Index)).Cells(3).Value.ToString & ControlChars.NewLine
                errortxt &= "reservationrsv_email: " & zeefaktur.errorgrid.Rows(CInt(zeefaktur.errorgrid.CurrentRow.Index)).Cells(4).Value.ToString & ControlChars.FormFeed
                errortxt &= "shorttext: " & zeefaktur.errorgrid.Rows(CInt(zeefaktur.errorgrid.CurrentRow.Index)).Cells(5).Value.ToString

                zeefaktur.errorrtb.Text = errortxt


            End If


            zeefaktur.eventgrid.Rows.Clear()

            Dim cmd1 As New SqlCommand("SELECT value, field FROM eventlog  WHERE (field <> 'column_removed') AND (checkstatus IS NULL)", conn)
            Dim rdr1 As SqlClient.SqlDataReader = cmd1.ExecuteReader()

            Do While rdr1.Read()
                zeefaktur.eventgrid.Rows.Add(rdr1("value"), rdr1("field").ToString)
            Loop
            rdr1.Close()
            conn.Close()


            zeefaktur.KryptonNavigator13.SelectedPage = zeefaktur.KryptonPage40
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub


    Public Sub ResetImportView()
        zeefaktur.ProgressBar1.Visible = False
        zeefaktur.importrtb.Clear()
    End Sub
#End Region

End Module
