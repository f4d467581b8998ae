Partial Module FormDataLoader

    Public Sub SaveReminderTexts()
        Try


            Dim con As New SqlClient.SqlConnection
            Dim consb As New SqlClient.SqlConnectionStringBuilder
            consb.DataSource = zeefaktur.DatabaseServer
            consb.InitialCatalog = zeefaktur.DatabaseName
            consb.IntegratedSecurity = False
            consb.UserID = zeefaktur.DatabaseUser
            consb.Password = zeefaktur.DatabasePassword
            con.ConnectionString = consb.ConnectionString
            con.Open()

            Dim com As SqlClient.SqlCommand
            Dim sql As String

            sql = ""
            sql &= "" & zeefaktur.mahntextbox1.Text
            sql &= "" & zeefaktur.mahntextbox2.Text
            sql &= "" & zeefaktur.KryptonTextBox25.Text
            sql &= "" & zeefaktur.KryptonTextBox26.Text
            sql &= "" & zeefaktur.KryptonTextBox29.Text
            sql &= "" & zeefaktur.stammdatenruecklastzztb.Text
            sql &= "" & zeefaktur.KryptonTextBox39.Text
            sql &= "" & ReplaceDashesWithSlash(zeefaktur.KryptonTextBox27.Text)
            sql &= "" & ReplaceDashesWithSlash(zeefaktur.KryptonTextBox28.Text)
            com = New SqlClient.SqlCommand(sql, con)
            sql = com.ExecuteNonQuery


            sql = "" & ReplaceDashesWithSlash(zeefaktur.stammdatenruecklasttb.Text) & ""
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
            consb.DataSource = zeefaktur.DatabaseServer
            consb.InitialCatalog = zeefaktur.DatabaseName
            consb.IntegratedSecurity = False
            consb.UserID = zeefaktur.DatabaseUser
            consb.Password = zeefaktur.DatabasePassword
            con.ConnectionString = consb.ConnectionString
            con.Open()

            Dim com As SqlClient.SqlCommand
            Dim sql As String

            sql = ""
            sql &= "" & zeefaktur.KryptonTextBox2.Text
            sql &= "" & zeefaktur.KryptonTextBox3.Text
            sql &= "" & zeefaktur.KryptonTextBox4.Text
            sql &= "" & zeefaktur.KryptonTextBox1.Text
            sql &= "" & zeefaktur.KryptonTextBox5.Text
            sql &= "" & zeefaktur.KryptonTextBox6.Text
            sql &= "" & zeefaktur.KryptonTextBox13.Text
            sql &= "" & zeefaktur.KryptonTextBox14.Text
            sql &= "" & zeefaktur.KryptonTextBox15.Text
            sql &= "" & zeefaktur.KryptonTextBox69.Text
            sql &= "" & zeefaktur.KryptonTextBox88.Text
            sql &= "" & zeefaktur.KryptonTextBox91.Text
            sql &= "" & zeefaktur.KryptonTextBox89.Text
            sql &= "" & zeefaktur.KryptonTextBox86.Text
            sql &= "" & zeefaktur.KryptonTextBox85.Text
            sql &= "" & zeefaktur.KryptonTextBox87.Text
            sql &= "" & zeefaktur.KryptonTextBox84.Text
            sql &= "" & zeefaktur.KryptonTextBox83.Text & ""
            sql &= "" & ReplaceDashesWithSlash(zeefaktur.KryptonTextBox57.Text)
            com = New SqlClient.SqlCommand(sql, con)
            sql = com.ExecuteNonQuery


            con.Close()

            zeefaktur.DefaultConditionValue = ReplaceDashesWithSlash(zeefaktur.KryptonTextBox57.Text)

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
            consb.DataSource = zeefaktur.DatabaseServer
            consb.InitialCatalog = zeefaktur.DatabaseName
            consb.IntegratedSecurity = False
            consb.UserID = zeefaktur.DatabaseUser
            consb.Password = zeefaktur.DatabasePassword
            con.ConnectionString = consb.ConnectionString
            con.Open()

            Dim com As SqlClient.SqlCommand
            Dim sql As String

            sql = "" & Date.Now.AddDays(-zeefaktur.lgtg).ToString _
                & "" & Date.Now.ToString _
                & "" & text _
                & ""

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
            consb.DataSource = zeefaktur.DatabaseServer
            consb.InitialCatalog = zeefaktur.DatabaseName
            consb.IntegratedSecurity = False
            consb.UserID = zeefaktur.DatabaseUser
            consb.Password = zeefaktur.DatabasePassword
            con.ConnectionString = consb.ConnectionString
            con.Open()

            Dim cmd As SqlClient.SqlCommand

            cmd = New SqlClient.SqlCommand("" & zeefaktur.aktmand & "" & par & "", con)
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
            consb.DataSource = zeefaktur.DatabaseServer
            consb.InitialCatalog = zeefaktur.DatabaseName
            consb.IntegratedSecurity = False
            consb.UserID = zeefaktur.DatabaseUser
            consb.Password = zeefaktur.DatabasePassword
            con.ConnectionString = consb.ConnectionString
            con.Open()

            Dim cmd As SqlClient.SqlCommand

            cmd = New SqlClient.SqlCommand("" & zeefaktur.aktmand & "" & kby, con)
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
            consb.DataSource = zeefaktur.DatabaseServer
            consb.InitialCatalog = zeefaktur.DatabaseName
            consb.IntegratedSecurity = False
            consb.UserID = zeefaktur.DatabaseUser
            consb.Password = zeefaktur.DatabasePassword
            con.ConnectionString = consb.ConnectionString
            con.Open()

            Dim cmd As SqlClient.SqlCommand

            cmd = New SqlClient.SqlCommand("" & zeefaktur.aktmand & " " & zeefaktur.aktmand & " " & zeefaktur.aktmand & " " & pak, con)
            GetCompositeText = CType(cmd.ExecuteScalar(), String)

            con.Close()

        Catch ex As Exception
            ReportError(ex)
            GetCompositeText = ""
        End Try
    End Function

End Module
