Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit

Partial Module FormDataLoader

    ''' <summary>
    ''' Walks the CurrentRecord chain to find the highest Year, then fills the contract form from
    ''' CurrentRecord and ends by resetting the search box. CurrentRecord must not be Nothing,
    ''' because the first loop reads its Previous. Example: a chain whose Years are 1, 2 and 3, with
    ''' the current record at 2, puts "2", a decoded separator and "3" into KryptonLabel90.
    ''' </summary>
    Public Sub RefreshFormFields()

        ' Only a start value: it is replaced by the first record's Year before any comparison.
        Dim highestYear As Long = 0

        Dim record = My.Forms.ContractForm.CurrentRecord

        ' Rewinds to the head of the chain so that the forward pass below sees every record, not
        ' only those after the current one.
        Do While Not IsNothing(record.Previous)
            record = record.Previous
        Loop
        highestYear = record.Year
        ' The head's Year is already counted, so this pass compares only the later records. A
        ' chain of one record keeps that record's Year as the highest.
        Do While Not IsNothing(record.[Next])
            record = record.[Next]
            If (highestYear < record.Year) Then highestYear = record.Year
        Loop

        ' Reads CurrentRecord again, because the local variable now points at the last record of
        ' the chain, not the one shown.
        My.Forms.ContractForm.KryptonLabel90.Text = My.Forms.ContractForm.CurrentRecord.Year.ToString + StringDecoder.Decode("#ĭȡ") & highestYear

        ' The six checks are separate If blocks, not an ElseIf chain. If Notes matches none of the
        ' decoded codes, laanredeBox keeps whatever item was selected for the previously shown
        ' record.
        If (My.Forms.ContractForm.CurrentRecord.Notes = StringDecoder.Decode("L")) Then
            My.Forms.ContractForm.laanredeBox.SelectedItem = StringDecoder.Decode("LŦɰͳ")
        End If
        If (My.Forms.ContractForm.CurrentRecord.Notes = StringDecoder.Decode("V")) Then
            My.Forms.ContractForm.laanredeBox.SelectedItem = StringDecoder.Decode("Bűɣʹ")
        End If
        If (My.Forms.ContractForm.CurrentRecord.Notes = StringDecoder.Decode("[")) Then
            My.Forms.ContractForm.laanredeBox.SelectedItem = StringDecoder.Decode("")
        End If
        If (My.Forms.ContractForm.CurrentRecord.Notes = StringDecoder.Decode("@")) Then
            My.Forms.ContractForm.laanredeBox.SelectedItem = StringDecoder.Decode("")
        End If
        If (My.Forms.ContractForm.CurrentRecord.Notes = StringDecoder.Decode("G")) Then
            My.Forms.ContractForm.laanredeBox.SelectedItem = StringDecoder.Decode("CŭɱͯѠ")
        End If
        If (My.Forms.ContractForm.CurrentRecord.Notes = StringDecoder.Decode("W")) Then
            My.Forms.ContractForm.laanredeBox.SelectedItem = StringDecoder.Decode("")
        End If

        ' The six text boxes take the current record's fields in a fixed order: name, reference,
        ' street, postal code, city, country.
        My.Forms.ContractForm.lbox1.Text = My.Forms.ContractForm.CurrentRecord.CustomerName
        My.Forms.ContractForm.lbox2.Text = My.Forms.ContractForm.CurrentRecord.Reference
        My.Forms.ContractForm.lbox3.Text = My.Forms.ContractForm.CurrentRecord.Street
        My.Forms.ContractForm.lbox4.Text = My.Forms.ContractForm.CurrentRecord.PostalCode
        My.Forms.ContractForm.lbox5.Text = My.Forms.ContractForm.CurrentRecord.City
        My.Forms.ContractForm.lbox6.Text = My.Forms.ContractForm.CurrentRecord.Country

        ' Only a Year of exactly 1 shows the image resource named hauptlieferadresse_ja. Every
        ' other value, including 0, shows the _nein image.
        If (My.Forms.ContractForm.CurrentRecord.Year = 1) Then
            My.Forms.ContractForm.hauptlaButton.Values.Image = App.Resources.Resources2.hauptlieferadresse_ja
        Else
            My.Forms.ContractForm.hauptlaButton.Values.Image = App.Resources.Resources2.hauptlieferadresse_nein
        End If

        ' The backward button (KryptonButton24) shows only when a previous record exists, and the
        ' forward button (KryptonButton25) only when a next one exists. The first and last records
        ' therefore each hide one button.
        If (IsNothing(My.Forms.ContractForm.CurrentRecord.Previous)) Then
            My.Forms.ContractForm.KryptonButton24.Visible = False
        Else
            My.Forms.ContractForm.KryptonButton24.Visible = True
        End If
        If (IsNothing(My.Forms.ContractForm.CurrentRecord.[Next])) Then
            My.Forms.ContractForm.KryptonButton25.Visible = False
        Else
            My.Forms.ContractForm.KryptonButton25.Visible = True
        End If
        ' Runs last, so focus lands in the search box after all fields are filled.
        ResetSearchBox()
    End Sub

    ''' <summary>
    ''' Sets TextBox1 to a decoded value and gives it focus. DoEvents then processes pending window
    ''' messages, so the text change and focus show before the caller continues.
    ''' </summary>
    Public Sub ResetSearchBox()
        My.Forms.ContractForm.TextBox1.Text = StringDecoder.Decode("")
        My.Forms.ContractForm.TextBox1.Focus()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Runs two scalar queries, each built from decoded text with itemNumber appended, on one
    ''' connection. It returns 0, or 1 when the first count is above 0, or 2 when the second is. The
    ''' second check overrides the first, so a first count of 3 and a second of 0 gives 1, and any
    ''' positive second count gives 2. After an exception, ReportError runs and the result is the
    ''' Long default, 0.
    ''' </summary>
    Public Function CountMatchingRecords(ByVal itemNumber As Integer) As Long
        Dim result As Long

        Try

            ' Holds the answer until both queries have run. Only the last true condition decides
            ' its value.
            Dim matchLevel As Long = 0

            Dim connection As New SqlClient.SqlConnection
            Dim builder As New SqlClient.SqlConnectionStringBuilder
            builder.DataSource = My.Forms.ContractForm.ServerName
            builder.InitialCatalog = My.Forms.ContractForm.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = My.Forms.ContractForm.UserName
            builder.Password = My.Forms.ContractForm.Password
            connection.ConnectionString = builder.ConnectionString
            connection.Open()

            Dim command As SqlClient.SqlCommand
            command = New SqlClient.SqlCommand(StringDecoder.Decode("") & itemNumber, connection)
            If command.ExecuteScalar > 0 Then
                matchLevel = 1
            End If

            command = New SqlClient.SqlCommand(StringDecoder.Decode("") & itemNumber, connection)
            If command.ExecuteScalar > 0 Then
                matchLevel = 2
            End If

            ' The state check guards the Close call, and the result is copied only after both
            ' queries succeed.
            If Not connection.State = ConnectionState.Closed Then connection.Close()
            result = matchLevel

        Catch ex As Exception
            ReportError(ex)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Reads the selected item's text from index 1 onward, skipping the first character, and
    ''' collects characters until the decoded stop character. Example: if characters 1 to 3 are
    ''' "123" and character 4 is the stop character, it returns 123. With no stop character,
    ''' Substring runs past the end and throws. An empty or non-numeric run makes CInt throw. With
    ''' no selection, SelectedItem is Nothing and ToString fails. None of these cases is caught
    ''' here.
    ''' </summary>
    Public Function ParseSelectedItemNumber(ByVal comboBox As ComponentFactory.Krypton.Toolkit.KryptonComboBox) As Long

        Dim position As Long = 1
        Dim digits As String = StringDecoder.Decode("")

        Do Until comboBox.SelectedItem.ToString.Substring(position, 1) = StringDecoder.Decode("\")
            digits += comboBox.SelectedItem.ToString.Substring(position, 1)
            position += 1
        Loop

        Return CInt(digits)
    End Function

    ''' <summary>
    ''' Uses the same parsing as ParseSelectedItemNumber on every item and returns the index whose
    ''' number equals itemNumber, or -1 if none does. The loop never exits early, so with duplicates
    ''' the last match wins. For items numbered 5, 7 and 5, searching 5 gives 2. Any item without
    ''' the stop character or digits makes the whole call throw.
    ''' </summary>
    Public Function FindItemIndexByNumber(ByVal comboBox As ComponentFactory.Krypton.Toolkit.KryptonComboBox, ByVal itemNumber As Long) As Long

        Dim foundIndex As Long = -1
        Dim startIndex As Integer = 0

        For index As Integer = startIndex To comboBox.Items.Count - 1
            Dim digits As String = StringDecoder.Decode("")
            Dim position As String = 1
            Do Until comboBox.Items(index).ToString.Substring(position, 1) = StringDecoder.Decode("\")
                digits += comboBox.Items(index).ToString.Substring(position, 1)
                position += 1
            Loop
            If itemNumber = CInt(digits) Then
                foundIndex = index
            End If
        Next

        Return foundIndex
    End Function


    ''' <summary>
    ''' Returns the row count of KUNDEN on its own connection. After an exception, ReportError runs
    ''' and the result is 0.
    ''' </summary>
    Public Function QueryNextNumber() As Long
        Dim result As Long
        Try

            Dim connection As New SqlClient.SqlConnection
            Dim builder As New SqlClient.SqlConnectionStringBuilder
            builder.DataSource = My.Forms.ContractForm.ServerName
            builder.InitialCatalog = My.Forms.ContractForm.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = My.Forms.ContractForm.UserName
            builder.Password = My.Forms.ContractForm.Password
            connection.ConnectionString = builder.ConnectionString
            connection.Open()

            Dim command As SqlClient.SqlCommand
            command = New SqlClient.SqlCommand("SELECT COUNT(*) FROM KUNDEN", connection)
            result = command.ExecuteScalar

            connection.Close()

        Catch ex As Exception
            ReportError(ex)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Rebuilds the per-user table kundensort plus RecordNumber. It runs the user's stored filter,
    ''' or all of KUNDEN, numbers the rows in the chosen sort order, reloads the form lists and then
    ''' shows the contract's customer. The order matters: drop, read the filter, run the SELECT
    ''' INTO, reload the lists, then look up ContractNumber in the new table.
    ''' </summary>
    Public Sub SaveInvoiceRecord()
        Try

            Dim sql As String = StringDecoder.Decode("")

            Dim connection As New SqlClient.SqlConnection
            Dim builder As New SqlClient.SqlConnectionStringBuilder
            builder.DataSource = My.Forms.ContractForm.ServerName
            builder.InitialCatalog = My.Forms.ContractForm.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = My.Forms.ContractForm.UserName
            builder.Password = My.Forms.ContractForm.Password
            connection.ConnectionString = builder.ConnectionString
            connection.Open()

            Dim command As SqlClient.SqlCommand
            Dim prefix As String

            Try
                ' The drop sits in its own empty Try, so a table that does not exist yet does not
                ' stop the rebuild.
                command = New SqlClient.SqlCommand("DROP TABLE kundensort" & My.Forms.ContractForm.RecordNumber, connection)
                prefix = command.ExecuteNonQuery
            Catch ex As Exception
            End Try

            ' The stored filter is split over rows of four parts. Reading the rows ordered by
            ' zeile and appending teil1 to teil4 in turn puts the statement text back together in
            ' its stored order.
            command = New SqlClient.SqlCommand("SELECT * FROM kundenfilter WHERE iduser = " & My.Forms.ContractForm.RecordNumber & " ORDER BY zeile", connection)
            Dim reader As SqlClient.SqlDataReader = command.ExecuteReader
            Do While reader.Read
                sql += reader("teil1")
                sql += reader("teil2")
                sql += reader("teil3")
                sql += reader("teil4")
            Loop
            ' The reader must be closed before the same connection runs another command.
            reader.Close()

            prefix = "SELECT nr, 0 AS id INTO kundensort" & My.Forms.ContractForm.RecordNumber & StringDecoder.Decode("!")

            If (My.Forms.ContractForm.CopyFromExisting) Then
                ' Keeps the stored text from index 8 onward, after the INTO prefix. The stored
                ' text therefore needs at least 8 characters, or Substring throws. Example: stored
                ' text of 30 characters contributes its last 22.
                sql = prefix + sql.Substring(8, sql.Length - 8)
            Else
                sql = prefix + "FROM KUNDEN"
            End If

            ' Interval 1 sorts by name, 2 by nr and 3 by ort, and each adds an UPDATE that copies
            ' rowid into id in the same batch. Any other value adds neither, so the SELECT INTO
            ' runs unsorted and every id stays 0.
            Select Case My.Forms.ContractForm.Interval
                Case 1
                    sql += " ORDER BY name; UPDATE kundensort" & My.Forms.ContractForm.RecordNumber & " SET id = rowid"
                Case 2
                    sql += " ORDER BY nr; UPDATE kundensort" & My.Forms.ContractForm.RecordNumber & " SET id = rowid"
                Case 3
                    sql += " ORDER BY ort; UPDATE kundensort" & My.Forms.ContractForm.RecordNumber & " SET id = rowid"
            End Select

            command = New SqlClient.SqlCommand(sql, connection)
            prefix = command.ExecuteNonQuery

            ' Runs after the batch has executed, so the sort table already exists when the lists
            ' are reloaded.
            LoadFormLists()

            command = New SqlClient.SqlCommand("SELECT COUNT(*) FROM kundensort" & My.Forms.ContractForm.RecordNumber & " WHERE nr = '" & My.Forms.ContractForm.ContractNumber & StringDecoder.Decode("&"), connection)
            ' If the contract's number is not in the sort table, the first position is shown, but
            ' only when KUNDEN has at least one row. Otherwise its sorted id is passed to
            ' ShowCustomerInvoices.
            If (command.ExecuteScalar = 0) Then
                If (QueryNextNumber() > 0) Then
                    ShowCustomerInvoices(1)
                End If
            Else
                command = New SqlClient.SqlCommand("SELECT id FROM kundensort" & My.Forms.ContractForm.RecordNumber & " WHERE nr = '" & My.Forms.ContractForm.ContractNumber & StringDecoder.Decode("&"), connection)
                ShowCustomerInvoices(command.ExecuteScalar)
            End If

            connection.Close()

        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the current Interval as the user's sort kind. The user's existing kundensortart rows
    ''' are deleted first, so this method leaves a single row for the user.
    ''' </summary>
    Public Sub UpdateInvoiceNumber()
        Try

            Dim connection As New SqlClient.SqlConnection
            Dim builder As New SqlClient.SqlConnectionStringBuilder
            builder.DataSource = My.Forms.ContractForm.ServerName
            builder.InitialCatalog = My.Forms.ContractForm.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = My.Forms.ContractForm.UserName
            builder.Password = My.Forms.ContractForm.Password
            connection.ConnectionString = builder.ConnectionString
            connection.Open()

            Dim command As SqlClient.SqlCommand
            Dim affected As String
            command = New SqlClient.SqlCommand("DELETE FROM kundensortart WHERE iduser = " & My.Forms.ContractForm.RecordNumber, connection)
            affected = command.ExecuteNonQuery

            ' The VALUES list is assembled from RecordNumber and Interval with decoded separators
            ' between and after them.
            command = New SqlClient.SqlCommand("INSERT INTO kundensortart (iduser, sortart) VALUES (" & My.Forms.ContractForm.RecordNumber & StringDecoder.Decode("-") & My.Forms.ContractForm.Interval & StringDecoder.Decode("("), connection)
            affected = command.ExecuteNonQuery

            connection.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub


End Module
