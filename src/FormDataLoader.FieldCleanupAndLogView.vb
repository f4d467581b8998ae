Imports System.Data.SqlClient

Partial Module FormDataLoader

#Region "alle textboxen ändern"
    ''' <summary>
    ''' Runs the text of the form's boxes through RemoveAmpersands, then normalizes the numeric
    ''' ones. Day counts are reduced by ExtractDigitsKey and range-checked, and other numeric fields
    ''' are formatted by FormatFixedLengthCode. The order matters because each numeric step reads
    ''' the text the previous step wrote back. AutoRefresh is False for the whole run and set to
    ''' True at the end.
    ''' </summary>
    Public Sub NormalizeInvoiceFields()
        ContractForm.AutoRefresh = False
        ContractForm.KryptonTextBox2.Text = RemoveAmpersands(ContractForm.KryptonTextBox2.Text)
        ContractForm.KryptonTextBox3.Text = RemoveAmpersands(ContractForm.KryptonTextBox3.Text)
        ContractForm.KryptonTextBox4.Text = RemoveAmpersands(ContractForm.KryptonTextBox4.Text)
        ContractForm.KryptonTextBox1.Text = RemoveAmpersands(ContractForm.KryptonTextBox1.Text)
        ContractForm.KryptonTextBox5.Text = RemoveAmpersands(ContractForm.KryptonTextBox5.Text)
        ContractForm.KryptonTextBox6.Text = RemoveAmpersands(ContractForm.KryptonTextBox6.Text)
        ContractForm.KryptonTextBox13.Text = RemoveAmpersands(ContractForm.KryptonTextBox13.Text)
        ContractForm.KryptonTextBox14.Text = RemoveAmpersands(ContractForm.KryptonTextBox14.Text)
        ContractForm.KryptonTextBox15.Text = RemoveAmpersands(ContractForm.KryptonTextBox15.Text)

        ContractForm.KryptonTextBox25.Text = RemoveAmpersands(ContractForm.KryptonTextBox25.Text)
        ContractForm.KryptonTextBox26.Text = RemoveAmpersands(ContractForm.KryptonTextBox26.Text)
        ContractForm.KryptonTextBox27.Text = RemoveAmpersands(ContractForm.KryptonTextBox27.Text)
        ContractForm.KryptonTextBox28.Text = RemoveAmpersands(ContractForm.KryptonTextBox28.Text)
        ContractForm.KryptonTextBox29.Text = RemoveAmpersands(ContractForm.KryptonTextBox29.Text)
        ContractForm.KryptonTextBox39.Text = RemoveAmpersands(ContractForm.KryptonTextBox39.Text)

        ContractForm.KryptonTextBox88.Text = RemoveAmpersands(ContractForm.KryptonTextBox88.Text)
        ContractForm.KryptonTextBox89.Text = RemoveAmpersands(ContractForm.KryptonTextBox89.Text)

        ContractForm.KryptonTextBox86.Text = RemoveAmpersands(ContractForm.KryptonTextBox86.Text)
        ContractForm.KryptonTextBox85.Text = RemoveAmpersands(ContractForm.KryptonTextBox85.Text)
        ContractForm.KryptonTextBox87.Text = RemoveAmpersands(ContractForm.KryptonTextBox87.Text)
        ContractForm.KryptonTextBox84.Text = RemoveAmpersands(ContractForm.KryptonTextBox84.Text)
        ContractForm.KryptonTextBox83.Text = RemoveAmpersands(ContractForm.KryptonTextBox83.Text)
        ContractForm.KryptonTextBox91.Text = RemoveAmpersands(ContractForm.KryptonTextBox91.Text)

        ContractForm.KryptonTextBox44.Text = RemoveAmpersands(ContractForm.KryptonTextBox44.Text)
        ContractForm.KryptonTextBox67.Text = RemoveAmpersands(ContractForm.KryptonTextBox67.Text)
        ContractForm.KryptonTextBox60.Text = RemoveAmpersands(ContractForm.KryptonTextBox60.Text)
        ContractForm.KryptonTextBox46.Text = RemoveAmpersands(ContractForm.KryptonTextBox46.Text)
        ContractForm.KryptonTextBox45.Text = RemoveAmpersands(ContractForm.KryptonTextBox45.Text)
        ContractForm.KryptonTextBox69.Text = RemoveAmpersands(ContractForm.KryptonTextBox69.Text)
        ' The 27-character cut runs after RemoveAmpersands, so the limit applies to the cleaned
        ' text. Substring is called only when the text is longer, so shorter text is never given
        ' an out-of-range length.
        If ContractForm.KryptonTextBox69.Text.Length > 27 Then
            ContractForm.KryptonTextBox69.Text = ContractForm.KryptonTextBox69.Text.Substring(0, 27)
        End If


        ContractForm.stammskontotagetb.Text = RemoveAmpersands(ContractForm.stammskontotagetb.Text)
        ContractForm.stammskontoprozenttb.Text = RemoveAmpersands(ContractForm.stammskontoprozenttb.Text)
        ' FormatFixedLengthCode with 3 and 2 runs before the CDec check, so the check reads the
        ' formatted text. Any result above 99 is replaced with 0.00, and text that CDec cannot
        ' parse throws here.
        ContractForm.stammskontoprozenttb.Text = FormatFixedLengthCode(ContractForm.stammskontoprozenttb.Text, 3, 2)
        If CDec(ContractForm.stammskontoprozenttb.Text) > 99 Then ContractForm.stammskontoprozenttb.Text = "0.00"
        Dim txt As String
        ' These discount days get only a lower bound: a CInt value below 1 is written as 0, and
        ' large values are kept as they are.
        txt = ExtractDigitsKey(ContractForm.stammskontotagetb.Text)
        If CInt(txt) < 1 Then txt = "0"
        ContractForm.stammskontotagetb.Text = txt

        ' These four day fields are bounded on both sides: below 1 becomes 0, above 99 becomes 30.
        ' For example, 0 stays 0, 45 stays 45 and 150 becomes 30. The two checks run in sequence
        ' on txt, so a value set to 0 by the first passes the second unchanged.
        txt = ExtractDigitsKey(ContractForm.KryptonTextBox25.Text)
        If CInt(txt) < 1 Then txt = "0"
        If CInt(txt) > 99 Then txt = "30"
        ContractForm.KryptonTextBox25.Text = txt

        txt = ExtractDigitsKey(ContractForm.KryptonTextBox26.Text)
        If CInt(txt) < 1 Then txt = "0"
        If CInt(txt) > 99 Then txt = "30"
        ContractForm.KryptonTextBox26.Text = txt

        txt = ExtractDigitsKey(ContractForm.KryptonTextBox29.Text)
        If CInt(txt) < 1 Then txt = "0"
        If CInt(txt) > 99 Then txt = "30"
        ContractForm.KryptonTextBox29.Text = txt

        txt = ExtractDigitsKey(ContractForm.KryptonTextBox39.Text)
        If CInt(txt) < 1 Then txt = "0"
        If CInt(txt) > 99 Then txt = "30"
        ContractForm.KryptonTextBox39.Text = txt

        ' KryptonTextBox28 and 27 use the same 3, 2 arguments as the discount percentage, while
        ' the seven boxes below use 2, 2.
        ContractForm.KryptonTextBox28.Text = FormatFixedLengthCode(ContractForm.KryptonTextBox28.Text, 3, 2)
        ContractForm.KryptonTextBox27.Text = FormatFixedLengthCode(ContractForm.KryptonTextBox27.Text, 3, 2)

        ContractForm.KryptonTextBox44.Text = FormatFixedLengthCode(ContractForm.KryptonTextBox44.Text, 2, 2)
        ContractForm.KryptonTextBox67.Text = FormatFixedLengthCode(ContractForm.KryptonTextBox67.Text, 2, 2)
        ContractForm.KryptonTextBox60.Text = FormatFixedLengthCode(ContractForm.KryptonTextBox60.Text, 2, 2)
        ContractForm.KryptonTextBox46.Text = FormatFixedLengthCode(ContractForm.KryptonTextBox46.Text, 2, 2)
        ContractForm.KryptonTextBox45.Text = FormatFixedLengthCode(ContractForm.KryptonTextBox45.Text, 2, 2)
        ' KryptonTextBox57 and 68 are formatted without the RemoveAmpersands pass that the other
        ' five 2, 2 boxes got earlier.
        ContractForm.KryptonTextBox57.Text = FormatFixedLengthCode(ContractForm.KryptonTextBox57.Text, 2, 2)
        ContractForm.KryptonTextBox68.Text = FormatFixedLengthCode(ContractForm.KryptonTextBox68.Text, 2, 2)

        ContractForm.stammdatenruecklasttb.Text = FormatFixedLengthCode(ContractForm.stammdatenruecklasttb.Text, 3, 2)
        ' Unlike the day fields, the digits extracted here are written back with no CInt range
        ' check.
        ContractForm.stammdatenruecklastzztb.Text = ExtractDigitsKey(ContractForm.stammdatenruecklastzztb.Text)

        ' The rich and note text boxes only get the RemoveAmpersands pass; no length or numeric
        ' rule applies to them.
        ContractForm.rgneutextobenrtb.Text = RemoveAmpersands(ContractForm.rgneutextobenrtb.Text)
        ContractForm.rgneutextuntenrtb.Text = RemoveAmpersands(ContractForm.rgneutextuntenrtb.Text)
        ContractForm.rglstextobenrtb.Text = RemoveAmpersands(ContractForm.rglstextobenrtb.Text)
        ContractForm.rglstextuntenrtb.Text = RemoveAmpersands(ContractForm.rglstextuntenrtb.Text)
        ContractForm.ListRbTopRichBox.Text = RemoveAmpersands(ContractForm.ListRbTopRichBox.Text)
        ContractForm.ListRbBottomRichBox.Text = RemoveAmpersands(ContractForm.ListRbBottomRichBox.Text)
        ContractForm.TopNoteTextBox.Text = RemoveAmpersands(ContractForm.TopNoteTextBox.Text)
        ContractForm.BottomNoteTextBox.Text = RemoveAmpersands(ContractForm.BottomNoteTextBox.Text)
        ContractForm.sdlstextuntentb.Text = RemoveAmpersands(ContractForm.sdlstextuntentb.Text)
        ContractForm.sdagtextobentb.Text = RemoveAmpersands(ContractForm.sdagtextobentb.Text)
        ContractForm.sdabtextobentb.Text = RemoveAmpersands(ContractForm.sdabtextobentb.Text)

        ContractForm.AutoRefresh = True
    End Sub

    ''' <summary>
    ''' Applies RemoveAmpersands to the note box, the six key-value boxes and the rbox, lbox and
    ''' bbox groups, with AutoRefresh off around the assignments as in NormalizeInvoiceFields.
    ''' Unlike that method, it performs no numeric formatting or range checks.
    ''' </summary>
    Public Sub NormalizeNoteFields()
        ContractForm.AutoRefresh = False

        ContractForm.NotizBox1.Text = RemoveAmpersands(ContractForm.NotizBox1.Text)
        ContractForm.KeyValueBox1.Text = RemoveAmpersands(ContractForm.KeyValueBox1.Text)
        ContractForm.KeyValueBox2.Text = RemoveAmpersands(ContractForm.KeyValueBox2.Text)
        ContractForm.KeyValueBox3.Text = RemoveAmpersands(ContractForm.KeyValueBox3.Text)
        ContractForm.KeyValueBox4.Text = RemoveAmpersands(ContractForm.KeyValueBox4.Text)
        ContractForm.KeyValueBox5.Text = RemoveAmpersands(ContractForm.KeyValueBox5.Text)
        ContractForm.KeyValueBox6.Text = RemoveAmpersands(ContractForm.KeyValueBox6.Text)
        ContractForm.rbox1.Text = RemoveAmpersands(ContractForm.rbox1.Text)
        ContractForm.rbox2.Text = RemoveAmpersands(ContractForm.rbox2.Text)
        ContractForm.rbox3.Text = RemoveAmpersands(ContractForm.rbox3.Text)
        ContractForm.rbox4.Text = RemoveAmpersands(ContractForm.rbox4.Text)
        ContractForm.rbox5.Text = RemoveAmpersands(ContractForm.rbox5.Text)
        ContractForm.rbox6.Text = RemoveAmpersands(ContractForm.rbox6.Text)
        ContractForm.lbox1.Text = RemoveAmpersands(ContractForm.lbox1.Text)
        ContractForm.lbox2.Text = RemoveAmpersands(ContractForm.lbox2.Text)
        ContractForm.lbox3.Text = RemoveAmpersands(ContractForm.lbox3.Text)
        ContractForm.lbox4.Text = RemoveAmpersands(ContractForm.lbox4.Text)
        ContractForm.lbox5.Text = RemoveAmpersands(ContractForm.lbox5.Text)
        ContractForm.lbox6.Text = RemoveAmpersands(ContractForm.lbox6.Text)
        ContractForm.bbox1.Text = RemoveAmpersands(ContractForm.bbox1.Text)
        ContractForm.bbox2.Text = RemoveAmpersands(ContractForm.bbox2.Text)
        ContractForm.bbox3.Text = RemoveAmpersands(ContractForm.bbox3.Text)
        ContractForm.bbox4.Text = RemoveAmpersands(ContractForm.bbox4.Text)

        ContractForm.AutoRefresh = True
    End Sub
#End Region


#Region "kontrolle"


    ''' <summary>
    ''' Fills the control page in three steps over one connection: errorgrid from matching payment
    ''' rows, the detail text box from the current errorgrid row, then eventgrid from unchecked
    ''' eventlog rows. It then switches the navigator to KryptonPage40. Failures here show the full
    ''' exception text in a message box rather than going to ReportError.
    ''' </summary>
    Public Sub LoadErrorAndEventGrids()
        Try
            ' The connection is built from the same ContractForm server, database and SQL login
            ' fields as the other loaders.
            Dim conn As New SqlClient.SqlConnection
            Dim ConnString As New SqlConnectionStringBuilder
            ConnString.DataSource = ContractForm.ServerName
            ConnString.InitialCatalog = ContractForm.DatabaseName
            ConnString.IntegratedSecurity = False
            ConnString.UserID = ContractForm.UserName
            ConnString.Password = ContractForm.Password
            conn.ConnectionString = ConnString.ConnectionString
            conn.Open()


            ContractForm.errorgrid.Rows.Clear()
            ContractForm.errorrtb.Clear()

            ' Payments with Paystatus 2 or 5 are listed unless shorttext starts with one of the
            ' four excluded words. A NULL shorttext makes each NOT LIKE test unknown rather than
            ' true, so such rows are left out as well.
            Dim cmd As New SqlCommand("SELECT Paynr, RservationNr, Paystatus, rechnung_email, reservationrsv_email, shorttext FROM payment  WHERE (Paystatus = 2 OR Paystatus = 5) AND (NOT (shorttext LIKE 'kontotrans%')) AND (NOT (shorttext LIKE 'storno%')) AND (NOT (shorttext LIKE 'gutschrift%')) AND (NOT (shorttext LIKE 'rückerstatte%'))", conn)
            Dim rdr As SqlClient.SqlDataReader = cmd.ExecuteReader()

            Do While rdr.Read()
                ' The six values are added in SELECT order, which is the cell order the detail
                ' text below relies on.
                ContractForm.errorgrid.Rows.Add(rdr("Paynr"), rdr("RservationNr"), rdr("Paystatus"), rdr("rechnung_email"), rdr("reservationrsv_email"), rdr("shorttext"))
            Loop
            rdr.Close()

            ContractForm.errorgrid.Select()
            ' The detail text is built only when at least one row was added. It reads cells 0 to 5
            ' of the current row, and a DBNull cell's ToString gives an empty string rather than
            ' an error.
            If ContractForm.errorgrid.RowCount > 0 Then
                Dim errortxt As String = ""
                errortxt &= "Paynr: " & ContractForm.errorgrid.Rows(CInt(ContractForm.errorgrid.CurrentRow.Index)).Cells(0).Value.ToString & ControlChars.NewLine
                errortxt &= "RservationNr: " & ContractForm.errorgrid.Rows(CInt(ContractForm.errorgrid.CurrentRow.Index)).Cells(1).Value.ToString & ControlChars.FormFeed
                errortxt &= "Paystatus: " & ContractForm.errorgrid.Rows(CInt(ContractForm.errorgrid.CurrentRow.Index)).Cells(2).Value.ToString & ControlChars.NewLine
                errortxt &= "rechnung_email: " & ContractForm.errorgrid.Rows(CInt(ContractForm.errorgrid.CurrentRow.Index)).Cells(3).Value.ToString & ControlChars.NewLine
                errortxt &= "reservationrsv_email: " & ContractForm.errorgrid.Rows(CInt(ContractForm.errorgrid.CurrentRow.Index)).Cells(4).Value.ToString & ControlChars.FormFeed
                errortxt &= "shorttext: " & ContractForm.errorgrid.Rows(CInt(ContractForm.errorgrid.CurrentRow.Index)).Cells(5).Value.ToString

                ContractForm.errorrtb.Text = errortxt


            End If


            ContractForm.eventgrid.Rows.Clear()

            ' Only eventlog rows whose checkstatus is NULL and whose field is not column_removed
            ' are shown. field is stored as text via ToString, while value keeps its database
            ' type.
            Dim cmd1 As New SqlCommand("SELECT value, field FROM eventlog  WHERE (field <> 'column_removed') AND (checkstatus IS NULL)", conn)
            Dim rdr1 As SqlClient.SqlDataReader = cmd1.ExecuteReader()

            Do While rdr1.Read()
                ContractForm.eventgrid.Rows.Add(rdr1("value"), rdr1("field").ToString)
            Loop
            rdr1.Close()
            conn.Close()


            ' This page switch happens only after both grids have loaded; an exception skips it
            ' and leaves the current page selected.
            ContractForm.KryptonNavigator13.SelectedPage = ContractForm.KryptonPage40
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub


    Public Sub ResetImportView()
        ' Hides ProgressBar1 and clears importrtb without touching the database.
        ContractForm.ProgressBar1.Visible = False
        ContractForm.importrtb.Clear()
    End Sub
#End Region

End Module
