Partial Module FormDataLoader

    ''' <summary>
    ''' Writes the dunning texts and related company fields to firma, then logs the save. Neither
    ''' UPDATE has a WHERE clause, so each changes every row of firma. The two statements run one
    ''' after the other without a transaction: if the second throws, the first stays applied, the
    ''' Catch reports the error and no log entry is written.
    ''' </summary>
    Public Sub SaveReminderTexts()
        Try


            Dim con As New SqlClient.SqlConnection
            Dim consb As New SqlClient.SqlConnectionStringBuilder
            consb.DataSource = ContractForm.ServerName
            consb.InitialCatalog = ContractForm.DatabaseName
            consb.IntegratedSecurity = False
            consb.UserID = ContractForm.UserName
            consb.Password = ContractForm.Password
            con.ConnectionString = consb.ConnectionString
            con.Open()

            Dim com As SqlClient.SqlCommand
            Dim sql As String

            ' Only the two reminder texts are bound as parameters; the remaining values are
            ' concatenated into the statement text between single quotes.
            sql = "UPDATE firma SET "
            sql &= "mahn1=@mahn1"
            sql &= ", mahn2=@mahn2"
            sql &= ", stasteuer='" & ContractForm.KryptonTextBox25.Text
            sql &= "', stasteuernr='" & ContractForm.KryptonTextBox26.Text
            sql &= "', stvoranmeldung='" & ContractForm.KryptonTextBox29.Text
            sql &= "', lastzz='" & ContractForm.stammdatenruecklastzztb.Text
            sql &= "', kreissparkasse='" & ContractForm.KryptonTextBox39.Text
            ' volksbank and sparda go in without quotes, so the text returned by
            ' ReplaceDashesWithSlash must already form a valid SQL value; an empty result leaves
            ' nothing after the equals sign and the UPDATE raises an error.
            sql &= "', volksbank=" & ReplaceDashesWithSlash(ContractForm.KryptonTextBox27.Text)
            sql &= ", sparda=" & ReplaceDashesWithSlash(ContractForm.KryptonTextBox28.Text)
            com = New SqlClient.SqlCommand(sql, con)
            com.Parameters.AddWithValue("@mahn1", ContractForm.mahntextbox1.Text)
            com.Parameters.AddWithValue("@mahn2", ContractForm.mahntextbox2.Text)
            ' ExecuteNonQuery returns the affected row count; it lands in sql only as scratch,
            ' converted to text, before sql is reused for the next statement.
            sql = com.ExecuteNonQuery


            ' lzz is updated by a separate statement on the same open connection, again unquoted,
            ' so the same empty-value rule applies.
            sql = "UPDATE firma SET lzz=" & ReplaceDashesWithSlash(ContractForm.stammdatenruecklasttb.Text) & ""
            com = New SqlClient.SqlCommand(sql, con)
            sql = com.ExecuteNonQuery


            con.Close()

            ' InsertLogEntry opens its own connection, so it runs only after this one is closed
            ' and only when both updates succeeded.
            InsertLogEntry("Mahnwesen gespeichert")
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the company master data as a single UPDATE of every firma row, then refreshes
    ''' ContractForm.DefaultRate and writes a log entry; an exception skips both of those follow-up
    ''' steps.
    ''' </summary>
    Public Sub SaveInvoiceTexts()
        Try


            Dim con As New SqlClient.SqlConnection
            Dim consb As New SqlClient.SqlConnectionStringBuilder
            consb.DataSource = ContractForm.ServerName
            consb.InitialCatalog = ContractForm.DatabaseName
            consb.IntegratedSecurity = False
            consb.UserID = ContractForm.UserName
            consb.Password = ContractForm.Password
            con.ConnectionString = consb.ConnectionString
            con.Open()

            Dim com As SqlClient.SqlCommand
            Dim sql As String

            sql = "UPDATE firma SET "
            sql &= "firma='" & ContractForm.KryptonTextBox2.Text
            sql &= "', firzus='" & ContractForm.KryptonTextBox3.Text
            sql &= "', fox='" & ContractForm.KryptonTextBox4.Text
            sql &= "', strasse='" & ContractForm.KryptonTextBox1.Text
            sql &= "', plz='" & ContractForm.KryptonTextBox5.Text
            sql &= "', ort='" & ContractForm.KryptonTextBox6.Text
            sql &= "', telefon='" & ContractForm.KryptonTextBox13.Text
            sql &= "', fax='" & ContractForm.KryptonTextBox14.Text
            sql &= "', email='" & ContractForm.KryptonTextBox15.Text
            sql &= "', internet='" & ContractForm.KryptonTextBox69.Text
            sql &= "', ust='" & ContractForm.KryptonTextBox88.Text
            sql &= "', ustid='" & ContractForm.KryptonTextBox91.Text
            sql &= "', fonr='" & ContractForm.KryptonTextBox89.Text
            sql &= "', vostnr='" & ContractForm.KryptonTextBox86.Text
            sql &= "', zhrreg='" & ContractForm.KryptonTextBox85.Text
            sql &= "', hrnr='" & ContractForm.KryptonTextBox87.Text
            sql &= "', bew='" & ContractForm.KryptonTextBox84.Text
            ' The closing quote for bezwen is added here because kbiz, which follows, goes in
            ' unquoted after ReplaceDashesWithSlash.
            sql &= "', bezwen='" & ContractForm.KryptonTextBox83.Text & "'"
            sql &= ", kbiz=" & ReplaceDashesWithSlash(ContractForm.KryptonTextBox57.Text)
            com = New SqlClient.SqlCommand(sql, con)
            sql = com.ExecuteNonQuery


            con.Close()

            ' DefaultRate comes from the same text box and the same transformation as kbiz and is
            ' only set once the UPDATE has not thrown, so the in-memory value matches what was
            ' stored.
            ContractForm.DefaultRate = ReplaceDashesWithSlash(ContractForm.KryptonTextBox57.Text)

            InsertLogEntry("Firmendaten gespeichert")
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Empty body; calling it has no effect.
    ''' </summary>
    Public Sub DoNothing()


    End Sub

    ''' <summary>
    ''' Trims and appends to eventlog in one batch: rows whose zeit lies more than LogRetentionDays
    ''' days before now are deleted, then one row with field 'Protokoll' and the given text is
    ''' inserted. Errors go to ReportError instead of being thrown, so callers never see a logging
    ''' failure.
    ''' </summary>
    Public Sub InsertLogEntry(ByVal text As String)
        Try
            Dim con As New SqlClient.SqlConnection
            Dim consb As New SqlClient.SqlConnectionStringBuilder
            consb.DataSource = ContractForm.ServerName
            consb.InitialCatalog = ContractForm.DatabaseName
            consb.IntegratedSecurity = False
            consb.UserID = ContractForm.UserName
            consb.Password = ContractForm.Password
            con.ConnectionString = consb.ConnectionString
            con.Open()

            Dim com As SqlClient.SqlCommand
            Dim sql As String

            ' Both timestamps come from Date.ToString, so their format follows the current culture
            ' and the server must be able to read it; e.g. with LogRetentionDays = 30 every entry
            ' older than 30 days before this call is removed.
            sql = "DELETE FROM eventlog WHERE zeit < '" & Date.Now.AddDays(-ContractForm.LogRetentionDays).ToString _
                & "'; INSERT INTO eventlog (zeit, field, value) VALUES ('" & Date.Now.ToString _
                & "', 'Protokoll', '" & text _
                & "')"

            com = New SqlClient.SqlCommand(sql, con)
            sql = com.ExecuteNonQuery
            con.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the id of the row in the table named by ContractForm.aktmand whose nr equals par. No
    ''' row gives -1; any exception, including a DBNull id failing the Long conversion, is reported
    ''' and leaves the return value at 0, the default of an unassigned Long.
    ''' </summary>
    Public Function FindNumberByKey(ByVal par As String) As Long

        Try


            Dim con As New SqlClient.SqlConnection
            Dim consb As New SqlClient.SqlConnectionStringBuilder
            consb.DataSource = ContractForm.ServerName
            consb.InitialCatalog = ContractForm.DatabaseName
            consb.IntegratedSecurity = False
            consb.UserID = ContractForm.UserName
            consb.Password = ContractForm.Password
            con.ConnectionString = consb.ConnectionString
            con.Open()

            Dim cmd As SqlClient.SqlCommand

            cmd = New SqlClient.SqlCommand("SELECT id FROM " & ContractForm.aktmand & " WHERE nr = '" & par & "'", con)
            ' ExecuteScalar returns Nothing when the query yields no row, which selects -1;
            ' otherwise the query runs a second time to fetch the value.
            If IsNothing(cmd.ExecuteScalar()) Then
                FindNumberByKey = -1
            Else
                FindNumberByKey = CType(cmd.ExecuteScalar(), Long)
            End If

            con.Close()

        Catch ex As Exception
            ReportError(ex)
        End Try

    End Function

    ''' <summary>
    ''' Reverse lookup of FindNumberByKey: nr for the given id in the aktmand table. When no row
    ''' matches, ExecuteScalar yields Nothing and the function returns Nothing, not ""; only an
    ''' exception returns "".
    ''' </summary>
    Public Function GetTextByNumber(ByVal kby As Long) As String
        Try


            Dim con As New SqlClient.SqlConnection
            Dim consb As New SqlClient.SqlConnectionStringBuilder
            consb.DataSource = ContractForm.ServerName
            consb.InitialCatalog = ContractForm.DatabaseName
            consb.IntegratedSecurity = False
            consb.UserID = ContractForm.UserName
            consb.Password = ContractForm.Password
            con.ConnectionString = consb.ConnectionString
            con.Open()

            Dim cmd As SqlClient.SqlCommand

            cmd = New SqlClient.SqlCommand("SELECT nr FROM " & ContractForm.aktmand & " WHERE id = " & kby, con)
            GetTextByNumber = CType(cmd.ExecuteScalar(), String)

            con.Close()

        Catch ex As Exception
            ReportError(ex)
            GetTextByNumber = ""
        End Try
    End Function

    ''' <summary>
    ''' Sends a statement whose text is ContractForm.aktmand three times, separated by spaces,
    ''' followed by pak, and returns the first column of the first row as a String; any exception is
    ''' reported and gives "".
    ''' </summary>
    Public Function GetCompositeText(ByVal pak As Long) As String
        Try


            Dim con As New SqlClient.SqlConnection
            Dim consb As New SqlClient.SqlConnectionStringBuilder
            consb.DataSource = ContractForm.ServerName
            consb.InitialCatalog = ContractForm.DatabaseName
            consb.IntegratedSecurity = False
            consb.UserID = ContractForm.UserName
            consb.Password = ContractForm.Password
            con.ConnectionString = consb.ConnectionString
            con.Open()

            Dim cmd As SqlClient.SqlCommand

            cmd = New SqlClient.SqlCommand("" & ContractForm.aktmand & " " & ContractForm.aktmand & " " & ContractForm.aktmand & " " & pak, con)
            GetCompositeText = CType(cmd.ExecuteScalar(), String)

            con.Close()

        Catch ex As Exception
            ReportError(ex)
            GetCompositeText = ""
        End Try
    End Function

End Module
