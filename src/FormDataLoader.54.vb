Partial Module FormDataLoader

    Public Sub SaveSettings2()
        Try

            Dim SQLCon As New SqlClient.SqlConnection
            Dim SQLConstr As New SqlClient.SqlConnectionStringBuilder
            Dim sqlstring = StringDecoder.Decode("")
            SQLConstr.DataSource = My.Forms.zeefaktur.DatabaseServer
            SQLConstr.InitialCatalog = My.Forms.zeefaktur.DatabaseName
            SQLConstr.IntegratedSecurity = False
            SQLConstr.UserID = My.Forms.zeefaktur.DatabaseUser
            SQLConstr.Password = My.Forms.zeefaktur.DatabasePassword
            SQLCon.ConnectionString = SQLConstr.ConnectionString
            SQLCon.Open()

            sqlstring = StringDecoder.Decode("") + (My.Forms.zeefaktur.diagbkanzahlcombo.SelectedIndex + 1).ToString + StringDecoder.Decode("")
            Dim SQLCmd As New SqlClient.SqlCommand(sqlstring, SQLCon)
            sqlstring = SQLCmd.ExecuteNonQuery

            If My.Forms.zeefaktur.diagbkzuchtcb.Checked = True Then
                sqlstring = StringDecoder.Decode("")
            Else
                sqlstring = StringDecoder.Decode("")
            End If
            SQLCmd = New SqlClient.SqlCommand(sqlstring, SQLCon)
            sqlstring = SQLCmd.ExecuteNonQuery

            If My.Forms.zeefaktur.diagbkwertecb.Checked = True Then
                sqlstring = StringDecoder.Decode("")
            Else
                sqlstring = StringDecoder.Decode("")
            End If
            SQLCmd = New SqlClient.SqlCommand(sqlstring, SQLCon)
            sqlstring = SQLCmd.ExecuteNonQuery

            If My.Forms.zeefaktur.diagbklegendecb.Checked = True Then
                sqlstring = StringDecoder.Decode("")
            Else
                sqlstring = StringDecoder.Decode("")
            End If
            SQLCmd = New SqlClient.SqlCommand(sqlstring, SQLCon)
            sqlstring = SQLCmd.ExecuteNonQuery

            sqlstring = StringDecoder.Decode("") + My.Forms.zeefaktur.diagbkvonpicker.Value.ToString.Substring(0, 10) + StringDecoder.Decode("")
            SQLCmd = New SqlClient.SqlCommand(sqlstring, SQLCon)
            sqlstring = SQLCmd.ExecuteNonQuery

            sqlstring = StringDecoder.Decode("") + My.Forms.zeefaktur.diagbkbispicker.Value.ToString.Substring(0, 10) + StringDecoder.Decode("")
            SQLCmd = New SqlClient.SqlCommand(sqlstring, SQLCon)
            sqlstring = SQLCmd.ExecuteNonQuery
            SQLCon.Close()

        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub
    Public Sub LoadSettings()
        Try
            Dim SQLCon As New SqlClient.SqlConnection
            Dim SQLConstr As New SqlClient.SqlConnectionStringBuilder
            SQLConstr.DataSource = My.Forms.zeefaktur.DatabaseServer
            SQLConstr.InitialCatalog = My.Forms.zeefaktur.DatabaseName
            SQLConstr.IntegratedSecurity = False
            SQLConstr.UserID = My.Forms.zeefaktur.DatabaseUser
            SQLConstr.Password = My.Forms.zeefaktur.DatabasePassword
            SQLCon.ConnectionString = SQLConstr.ConnectionString
            SQLCon.Open()

            My.Forms.zeefaktur.SettingsLoaded = False

            Dim SQLCmd As New SqlClient.SqlCommand(StringDecoder.Decode(""), SQLCon)
            My.Forms.zeefaktur.diagbabalken1lab.BackColor = System.Drawing.Color.FromArgb(SQLCmd.ExecuteScalar)
            SQLCmd = New SqlClient.SqlCommand(StringDecoder.Decode(""), SQLCon)
            My.Forms.zeefaktur.diagbaschriftlab.BackColor = System.Drawing.Color.FromArgb(SQLCmd.ExecuteScalar)
            SQLCmd = New SqlClient.SqlCommand(StringDecoder.Decode(""), SQLCon)
            My.Forms.zeefaktur.diagbahintergrundlab.BackColor = System.Drawing.Color.FromArgb(SQLCmd.ExecuteScalar)

            SQLCmd = New SqlClient.SqlCommand(StringDecoder.Decode(""), SQLCon)
            My.Forms.zeefaktur.diagbaanzahlcombo.SelectedIndex = SQLCmd.ExecuteScalar - 1

            SQLCmd = New SqlClient.SqlCommand(StringDecoder.Decode(""), SQLCon)
            If SQLCmd.ExecuteScalar = StringDecoder.Decode("") Then
                My.Forms.zeefaktur.diagbawertecb.Checked = True
            Else
                My.Forms.zeefaktur.diagbawertecb.Checked = False
            End If

            SQLCmd = New SqlClient.SqlCommand(StringDecoder.Decode(""), SQLCon)
            If SQLCmd.ExecuteScalar = StringDecoder.Decode("") Then
                My.Forms.zeefaktur.diagbalegendecb.Checked = True
            Else
                My.Forms.zeefaktur.diagbalegendecb.Checked = False
            End If

            SQLCmd = New SqlClient.SqlCommand(StringDecoder.Decode(""), SQLCon)
            Select Case SQLCmd.ExecuteScalar
                Case 1
                    My.Forms.zeefaktur.diagbasummeradio.Checked = True
                Case 2
                    My.Forms.zeefaktur.diagbaanzahlradio.Checked = True
                Case 3
                    My.Forms.zeefaktur.diagbaanzahltotalradio.Checked = True
            End Select

            SQLCmd = New SqlClient.SqlCommand(StringDecoder.Decode(""), SQLCon)
            If Not IsDBNull(SQLCmd.ExecuteScalar) Then
                My.Forms.zeefaktur.diagbavonpicker.Value = CDate(SQLCmd.ExecuteScalar).Date
            Else
                My.Forms.zeefaktur.diagbavonpicker.Value = StringDecoder.Decode("") + Date.Now.Year.ToString
            End If

            SQLCmd = New SqlClient.SqlCommand(StringDecoder.Decode(""), SQLCon)
            If Not IsDBNull(SQLCmd.ExecuteScalar) Then
                My.Forms.zeefaktur.diagbabispicker.Value = CDate(SQLCmd.ExecuteScalar).Date
            Else
                My.Forms.zeefaktur.diagbabispicker.Value = StringDecoder.Decode("") + Date.Now.Year.ToString
            End If

            My.Forms.zeefaktur.SettingsLoaded = True
            SQLCon.Close()
            RenderDiagram()

        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

End Module
