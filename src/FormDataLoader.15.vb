Partial Module FormDataLoader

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

            sql = ""
            sql &= "" & ContractForm.mahntextbox1.Text
            sql &= "" & ContractForm.mahntextbox2.Text
            sql &= "" & ContractForm.KryptonTextBox25.Text
            sql &= "" & ContractForm.KryptonTextBox26.Text
            sql &= "" & ContractForm.KryptonTextBox29.Text
            sql &= "" & ContractForm.stammdatenruecklastzztb.Text
            sql &= "" & ContractForm.KryptonTextBox39.Text
            sql &= "" & ReplaceDashesWithSlash(ContractForm.KryptonTextBox27.Text)
            sql &= "" & ReplaceDashesWithSlash(ContractForm.KryptonTextBox28.Text)
            com = New SqlClient.SqlCommand(sql, con)
            sql = com.ExecuteNonQuery


            sql = "" & ReplaceDashesWithSlash(ContractForm.stammdatenruecklasttb.Text) & ""
            com = New SqlClient.SqlCommand(sql, con)
            sql = com.ExecuteNonQuery


            con.Close()

            InsertLogEntry("")
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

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

            sql = ""
            sql &= "" & ContractForm.KryptonTextBox2.Text
            sql &= "" & ContractForm.KryptonTextBox3.Text
            sql &= "" & ContractForm.KryptonTextBox4.Text
            sql &= "" & ContractForm.KryptonTextBox1.Text
            sql &= "" & ContractForm.KryptonTextBox5.Text
            sql &= "" & ContractForm.KryptonTextBox6.Text
            sql &= "" & ContractForm.KryptonTextBox13.Text
            sql &= "" & ContractForm.KryptonTextBox14.Text
            sql &= "" & ContractForm.KryptonTextBox15.Text
            sql &= "" & ContractForm.KryptonTextBox69.Text
            sql &= "" & ContractForm.KryptonTextBox88.Text
            sql &= "" & ContractForm.KryptonTextBox91.Text
            sql &= "" & ContractForm.KryptonTextBox89.Text
            sql &= "" & ContractForm.KryptonTextBox86.Text
            sql &= "" & ContractForm.KryptonTextBox85.Text
            sql &= "" & ContractForm.KryptonTextBox87.Text
            sql &= "" & ContractForm.KryptonTextBox84.Text
            sql &= "" & ContractForm.KryptonTextBox83.Text & ""
            sql &= "" & ReplaceDashesWithSlash(ContractForm.KryptonTextBox57.Text)
            com = New SqlClient.SqlCommand(sql, con)
            sql = com.ExecuteNonQuery


            con.Close()

            ContractForm.DefaultRate = ReplaceDashesWithSlash(ContractForm.KryptonTextBox57.Text)

            InsertLogEntry("")
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Public Sub DoNothing()


    End Sub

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

            cmd = New SqlClient.SqlCommand("" & ContractForm.aktmand & "" & par & "", con)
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

            cmd = New SqlClient.SqlCommand("" & ContractForm.aktmand & "" & kby, con)
            GetTextByNumber = CType(cmd.ExecuteScalar(), String)

            con.Close()

        Catch ex As Exception
            ReportError(ex)
            GetTextByNumber = ""
        End Try
    End Function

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
