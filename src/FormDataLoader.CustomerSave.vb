Imports System.Data.SqlClient

Partial Module FormDataLoader

    ''' <summary>
    ''' Writes the edited customer fields from ContractForm back to the KUNDEN row whose nr matches
    ''' the form's ContractNumber. The selected assignment item is first turned into its buchungen
    ''' id. A failure at any step goes to ReportError, and the log entry is then skipped.
    ''' </summary>
    Public Sub SubmitInvoiceData()
        Try
            Dim Konn = New SqlConnection
            Dim Builder = New SqlConnectionStringBuilder

            Builder.DataSource = My.Forms.ContractForm.ServerName
            Builder.InitialCatalog = My.Forms.ContractForm.DatabaseName
            ' In Visual Basic, Nothing assigned to a Boolean property is False, so the connection
            ' signs in with the form's UserName and Password rather than Windows credentials.
            Builder.IntegratedSecurity = Nothing
            Builder.UserID = My.Forms.ContractForm.UserName
            Builder.Password = My.Forms.ContractForm.Password

            Konn.ConnectionString = Builder.ConnectionString
            Konn.Open()


            ' Looks up the number of the customer to update; a decoded fragment completes the
            ' SELECT text.
            Dim idzu As New SqlCommand("SELECT nr FROM KUNDEN WHERE nr = '" + My.Forms.ContractForm.ContractNumber + StringDecoder.Decode("&"), Konn)

            ' ExecuteScalar returns the first column of the first row. With no matching customer
            ' it returns Nothing, which converts to 0 here, so the later WHERE clause then filters
            ' on nr = 0 instead of raising.
            Dim idzuentfernen As Integer = idzu.ExecuteScalar()

            ' Turns the displayed text of the selected assignment item into its id_b from
            ' buchungen; KUNDEN.zuordnung gets this numeric id, not the text.
            Dim FolgeZUID As New SqlCommand("SELECT id_b FROM buchungen WHERE buchung = '" + My.Forms.ContractForm.zuordnungsBox.SelectedItem + StringDecoder.Decode("&"), Konn)


            Dim geklaut As Integer = FolgeZUID.ExecuteScalar()


            ' Builds the SET list one column at a time, in a fixed order. Each form value sits
            ' between a column fragment and a separator fragment, and both fragments come from
            ' StringDecoder.Decode.
            Dim text = "UPDATE KUNDEN SET "

            text += StringDecoder.Decode("hŤɩͦпԦ") + My.Forms.ContractForm.rbox1.Text + StringDecoder.Decode("%ĭ")
            text += "NAME2 = '" + My.Forms.ContractForm.rbox2.Text + StringDecoder.Decode("%ĭ")
            text += "strasse = '" + My.Forms.ContractForm.rbox3.Text + StringDecoder.Decode("%ĭ")
            text += StringDecoder.Decode("iůɹ̿Ц") + My.Forms.ContractForm.rbox4.Text + StringDecoder.Decode("%ĭ")
            text += StringDecoder.Decode("uŨɹ̿Ц") + My.Forms.ContractForm.rbox5.Text + StringDecoder.Decode("%ĭ")
            text += StringDecoder.Decode("jŶɷ̿Ц") + My.Forms.ContractForm.rbox6.Text + StringDecoder.Decode("%ĭ")
            text += StringDecoder.Decode("nŰɬ̿Ц") + My.Forms.ContractForm.bbox1.Text + StringDecoder.Decode("%ĭ")

            text += StringDecoder.Decode("gŨɹ̿Ц") + My.Forms.ContractForm.bbox2.Text + StringDecoder.Decode("%ĭ")

            text += StringDecoder.Decode("dŤɪͨпԦ") + My.Forms.ContractForm.bbox3.Text + StringDecoder.Decode("%ĭ")

            text += "kdinhaber = '" + My.Forms.ContractForm.bbox4.Text + StringDecoder.Decode("%ĭ")

            ' geaendert gets the first ten characters of the current-culture date-time string.
            ' Under a culture whose short date is ten characters long, such as a dd.MM.yyyy
            ' layout, that is the date alone.
            text += "geaendert = '" + DateTime.Now.ToString().Substring(0, 10) + StringDecoder.Decode("%ĭ")
            text += StringDecoder.Decode("rŠɨ̲пԦ") + My.Forms.ContractForm.KeyValueBox1.Text + StringDecoder.Decode("%ĭ")
            text += StringDecoder.Decode("rŠɨ̱пԦ") + My.Forms.ContractForm.KeyValueBox2.Text + StringDecoder.Decode("%ĭ")
            text += StringDecoder.Decode("rŠɨ̰пԦ") + My.Forms.ContractForm.KeyValueBox3.Text + StringDecoder.Decode("%ĭ")
            text += StringDecoder.Decode("cťɻ̿Ц") + My.Forms.ContractForm.KeyValueBox4.Text + StringDecoder.Decode("%ĭ")
            text += "email = '" + My.Forms.ContractForm.KeyValueBox5.Text + StringDecoder.Decode("%ĭ")
            text += StringDecoder.Decode("ršɡ̿Ц") + My.Forms.ContractForm.KeyValueBox6.Text + StringDecoder.Decode("%ĭ")


            ' Each of the three check boxes is written as the literal 'True' or 'False' plus a
            ' trailing comma, so the next assignment can follow directly.
            If My.Forms.ContractForm.ActiveCheckBox.Checked Then
                text += "aktiv = 'True', "
            Else
                text += "aktiv = 'False', "
            End If

            If My.Forms.ContractForm.gesperrtbox.Checked Then
                text += "gesperrt = 'True', "
            Else
                text += "gesperrt = 'False', "
            End If

            If My.Forms.ContractForm.spezialkundenbox.Checked Then
                text += "spezial = 'True', "
            Else
                text += "spezial = 'False', "
            End If

            ' The booking id found above is appended unquoted, as a number.
            text += "zuordnung = " + geklaut.ToString + StringDecoder.Decode("-")

            ' Every matching branch appends the same self-assignment, so anrede keeps the value
            ' the row already holds whatever salutation is selected. The insert in
            ' SubmitInvoiceDataWithDates, by contrast, writes a distinct value for each item.
            If My.Forms.ContractForm.raanredebox.SelectedItem = StringDecoder.Decode("LŦɰͳ") Then
                text += "anrede = anrede"
            End If
            If My.Forms.ContractForm.raanredebox.SelectedItem = StringDecoder.Decode("Bűɣʹ") Then
                text += "anrede = anrede"
            End If
            If My.Forms.ContractForm.raanredebox.SelectedItem = StringDecoder.Decode("") Then
                text += "anrede = anrede"
            End If
            If My.Forms.ContractForm.raanredebox.SelectedItem = StringDecoder.Decode("") Then
                text += "anrede = anrede"
            End If
            If My.Forms.ContractForm.raanredebox.SelectedItem = StringDecoder.Decode("CŭɱͯѠ") Then
                text += "anrede = anrede"
            End If
            If My.Forms.ContractForm.raanredebox.SelectedItem = StringDecoder.Decode("") Then
                text += "anrede = anrede"
            End If

            ' The row is picked by the customer number read from KUNDEN above; the & operator
            ' turns that Integer into text.
            Dim anmeldeÜberprüfungsKommando As New SqlCommand(text + " WHERE nr = " & idzuentfernen, Konn)

            ' ExecuteNonQuery returns the number of affected rows, converted here to a String.
            Dim answer As String = anmeldeÜberprüfungsKommando.ExecuteNonQuery()

            Konn.Close()
            ' The log entry is written only when the update ran without an exception, and it names
            ' the customer by the label text.
            InsertLogEntry("Kundenstammdaten gespeichert " + My.Forms.ContractForm.KryptonLabel34.Text)
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Inserts a new KUNDEN row from the same form fields, with today's date as both creation and
    ''' change date. It then makes the label's number the form's ContractNumber, so later calls to
    ''' SubmitInvoiceData update this new row.
    ''' </summary>
    Public Sub SubmitInvoiceDataWithDates()
        Try
            Dim Konn = New SqlConnection
            Dim Builder = New SqlConnectionStringBuilder

            Builder.DataSource = My.Forms.ContractForm.ServerName
            Builder.InitialCatalog = My.Forms.ContractForm.DatabaseName
            Builder.IntegratedSecurity = Nothing
            Builder.UserID = My.Forms.ContractForm.UserName
            Builder.Password = My.Forms.ContractForm.Password

            Konn.ConnectionString = Builder.ConnectionString
            Konn.Open()

            ' Performs the same assignment-to-id lookup as SubmitInvoiceData, but keeps the id as
            ' a Long.
            Dim geklaut As New SqlCommand("SELECT id_b FROM buchungen WHERE buchung = '" + My.Forms.ContractForm.zuordnungsBox.SelectedItem + StringDecoder.Decode("&"), Konn)


            Dim geklaut02 As Long = geklaut.ExecuteScalar()


            ' Values are matched to these columns by position, so the VALUES list below must keep
            ' this order. rbox1–rbox6 and bbox1–bbox4 supply name through kdinhaber; then come the
            ' dates, the three flags, zuordnung, anrede, six KeyValueBox fields, NOTIZ and nr.
            Dim text04 = "INSERT INTO KUNDEN (name, name2, strasse, lkz, plz, ort, kto, blz, bank, kdinhaber, angelegt, geaendert, aktiv, gesperrt, spezial, zuordnung, anrede, tel1, tel2, tel3, fax, email, web, NOTIZ, nr, zusatz) "

            text04 += "VALUES ("
            text04 += StringDecoder.Decode("&") + My.Forms.ContractForm.rbox1.Text + StringDecoder.Decode("%ĭ")
            text04 += StringDecoder.Decode("&") + My.Forms.ContractForm.rbox2.Text + StringDecoder.Decode("%ĭ")
            text04 += StringDecoder.Decode("&") + My.Forms.ContractForm.rbox3.Text + StringDecoder.Decode("%ĭ")
            text04 += StringDecoder.Decode("&") + My.Forms.ContractForm.rbox4.Text + StringDecoder.Decode("%ĭ")
            text04 += StringDecoder.Decode("&") + My.Forms.ContractForm.rbox5.Text + StringDecoder.Decode("%ĭ")
            text04 += StringDecoder.Decode("&") + My.Forms.ContractForm.rbox6.Text + StringDecoder.Decode("%ĭ")
            text04 += StringDecoder.Decode("&") + My.Forms.ContractForm.bbox1.Text + StringDecoder.Decode("%ĭ")
            text04 += StringDecoder.Decode("&") + My.Forms.ContractForm.bbox2.Text + StringDecoder.Decode("%ĭ")
            text04 += StringDecoder.Decode("&") + My.Forms.ContractForm.bbox3.Text + StringDecoder.Decode("%ĭ")
            text04 += StringDecoder.Decode("&") + My.Forms.ContractForm.bbox4.Text + StringDecoder.Decode("%ĭ")
            ' The same ten-character date prefix fills both angelegt and geaendert, so a new row
            ' starts with equal creation and change dates.
            text04 += StringDecoder.Decode("&") + DateTime.Now.ToString().Substring(0, 10) + StringDecoder.Decode("$ĮȦ") + DateTime.Now.ToString().Substring(0, 10) + StringDecoder.Decode("%ĭ")

            If My.Forms.ContractForm.ActiveCheckBox.Checked Then
                text04 += "'True', "
            Else
                text04 += "'False', "
            End If

            If My.Forms.ContractForm.gesperrtbox.Checked Then
                text04 += "'True', "
            Else
                text04 += "'False', "
            End If

            If My.Forms.ContractForm.spezialkundenbox.Checked Then
                text04 += "'True', "
            Else
                text04 += "'False', "
            End If
            ' zuordnung is written unquoted, as the numeric booking id.
            text04 += geklaut02.ToString + StringDecoder.Decode("-")

            ' Each recognised salutation item appends its own decoded anrede value for that column
            ' position.
            If My.Forms.ContractForm.raanredebox.SelectedItem = StringDecoder.Decode("LŦɰͳ") Then
                text04 += StringDecoder.Decode("#Ŏȥ̭")
            End If
            If My.Forms.ContractForm.raanredebox.SelectedItem = StringDecoder.Decode("Bűɣʹ") Then
                text04 += StringDecoder.Decode("#Ŕȥ̭")
            End If
            If My.Forms.ContractForm.raanredebox.SelectedItem = StringDecoder.Decode("") Then
                text04 += StringDecoder.Decode("#řȥ̭")
            End If
            If My.Forms.ContractForm.raanredebox.SelectedItem = StringDecoder.Decode("") Then
                text04 += StringDecoder.Decode("#łȥ̭")
            End If
            If My.Forms.ContractForm.raanredebox.SelectedItem = StringDecoder.Decode("CŭɱͯѠ") Then
                text04 += StringDecoder.Decode("#Ņȥ̭")
            End If
            If My.Forms.ContractForm.raanredebox.SelectedItem = StringDecoder.Decode("") Then
                text04 += StringDecoder.Decode("#ŕȥ̭")
            End If

            ' KeyValueBox1 to KeyValueBox6 fill tel1, tel2, tel3, fax, email and web, in that
            ' order.
            text04 += StringDecoder.Decode("&") + My.Forms.ContractForm.KeyValueBox1.Text + StringDecoder.Decode("%ĭ")
            text04 += StringDecoder.Decode("&") + My.Forms.ContractForm.KeyValueBox2.Text + StringDecoder.Decode("%ĭ")
            text04 += StringDecoder.Decode("&") + My.Forms.ContractForm.KeyValueBox3.Text + StringDecoder.Decode("%ĭ")
            text04 += StringDecoder.Decode("&") + My.Forms.ContractForm.KeyValueBox4.Text + StringDecoder.Decode("%ĭ")
            text04 += StringDecoder.Decode("&") + My.Forms.ContractForm.KeyValueBox5.Text + StringDecoder.Decode("%ĭ")
            text04 += StringDecoder.Decode("&") + My.Forms.ContractForm.KeyValueBox6.Text + StringDecoder.Decode("%ĭ")
            text04 += StringDecoder.Decode("&") + My.Forms.ContractForm.NotizBox1.Text + StringDecoder.Decode("%ĭ")
            ' The label text becomes nr; the decoded fragments on this line and the next complete
            ' the last column and close the VALUES list.
            text04 += StringDecoder.Decode("&") + My.Forms.ContractForm.KryptonLabel34.Text + StringDecoder.Decode("#įȥ̦")
            text04 += StringDecoder.Decode("(")

            Dim anmeldeÜberprüfungsKommando As New SqlCommand(text04, Konn)

            Dim answer As String = anmeldeÜberprüfungsKommando.ExecuteNonQuery()

            ' Copying the label into ContractNumber points the form at the inserted row, because
            ' SubmitInvoiceData finds its row by that value.
            My.Forms.ContractForm.ContractNumber = My.Forms.ContractForm.KryptonLabel34.Text
            Konn.Close()


        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

End Module
