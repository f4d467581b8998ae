Partial Module FormDataLoader

    ''' <summary>
    ''' Opens its own connection with SQL Server login (integrated security off) from the server,
    ''' database, user and password held on ContractForm. It then runs six separate non-query
    ''' statements in a fixed order on that one connection: the bar count, three check-box flags,
    ''' and the two range dates. Each statement's text comes from StringDecoder.Decode, joined
    ''' around a form value where one is needed.
    ''' </summary>
    Public Sub SaveSettings2()
        Try

            Dim SQLCon As New SqlClient.SqlConnection
            Dim SQLConstr As New SqlClient.SqlConnectionStringBuilder
            Dim sqlstring = StringDecoder.Decode("")
            SQLConstr.DataSource = My.Forms.ContractForm.ServerName
            SQLConstr.InitialCatalog = My.Forms.ContractForm.DatabaseName
            SQLConstr.IntegratedSecurity = False
            SQLConstr.UserID = My.Forms.ContractForm.UserName
            SQLConstr.Password = My.Forms.ContractForm.Password
            SQLCon.ConnectionString = SQLConstr.ConnectionString
            SQLCon.Open()

            ' The count is stored as SelectedIndex + 1, so the first combo entry is saved as 1.
            ' This matches the -1 applied when balkenanzahl is read back in LoadChartSettings2.
            ' With nothing selected, SelectedIndex is -1 and 0 is written.
            sqlstring = StringDecoder.Decode("") + (My.Forms.ContractForm.CountComboBox.SelectedIndex + 1).ToString + StringDecoder.Decode("")
            Dim SQLCmd As New SqlClient.SqlCommand(sqlstring, SQLCon)
            ' The affected-row count returned by ExecuteNonQuery is converted to text into
            ' sqlstring and never inspected; the next statement overwrites it.
            sqlstring = SQLCmd.ExecuteNonQuery

            ' Each check box chooses between two complete statements instead of passing its state
            ' as a value, so what is stored depends entirely on which decoded text runs.
            If My.Forms.ContractForm.DiagramBreedingCheckBox.Checked = True Then
                sqlstring = StringDecoder.Decode("")
            Else
                sqlstring = StringDecoder.Decode("")
            End If
            SQLCmd = New SqlClient.SqlCommand(sqlstring, SQLCon)
            sqlstring = SQLCmd.ExecuteNonQuery

            If My.Forms.ContractForm.DiagramValuesCheckBox.Checked = True Then
                sqlstring = StringDecoder.Decode("")
            Else
                sqlstring = StringDecoder.Decode("")
            End If
            SQLCmd = New SqlClient.SqlCommand(sqlstring, SQLCon)
            sqlstring = SQLCmd.ExecuteNonQuery

            If My.Forms.ContractForm.diagbklegendecb.Checked = True Then
                sqlstring = StringDecoder.Decode("")
            Else
                sqlstring = StringDecoder.Decode("")
            End If
            SQLCmd = New SqlClient.SqlCommand(sqlstring, SQLCon)
            sqlstring = SQLCmd.ExecuteNonQuery

            ' Substring(0, 10) keeps the first ten characters of the DateTime's culture-dependent
            ' ToString. For a short-date format that is ten characters long, such as dd.MM.yyyy,
            ' that is exactly the date part; a shorter date format would carry the start of the
            ' time into the statement.
            sqlstring = StringDecoder.Decode("") + My.Forms.ContractForm.diagbkvonpicker.Value.ToString.Substring(0, 10) + StringDecoder.Decode("")
            SQLCmd = New SqlClient.SqlCommand(sqlstring, SQLCon)
            sqlstring = SQLCmd.ExecuteNonQuery

            sqlstring = StringDecoder.Decode("") + My.Forms.ContractForm.diagbkbispicker.Value.ToString.Substring(0, 10) + StringDecoder.Decode("")
            SQLCmd = New SqlClient.SqlCommand(sqlstring, SQLCon)
            sqlstring = SQLCmd.ExecuteNonQuery
            ' No transaction wraps the six statements, so a failure part-way leaves the earlier
            ' settings written, skips the rest and goes straight to ReportError.
            SQLCon.Close()

        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Reads each chart setting with its own scalar query on one connection, writes it into a
    ''' ContractForm control, and finally calls RenderDiagram once. AutoRefresh is held False while
    ''' the controls are set and set True again just before that single redraw. If any query throws,
    ''' ReportError runs with AutoRefresh still False and RenderDiagram is not called.
    ''' </summary>
    Public Sub LoadSettings()
        Try
            Dim SQLCon As New SqlClient.SqlConnection
            Dim SQLConstr As New SqlClient.SqlConnectionStringBuilder
            SQLConstr.DataSource = My.Forms.ContractForm.ServerName
            SQLConstr.InitialCatalog = My.Forms.ContractForm.DatabaseName
            SQLConstr.IntegratedSecurity = False
            SQLConstr.UserID = My.Forms.ContractForm.UserName
            SQLConstr.Password = My.Forms.ContractForm.Password
            SQLCon.ConnectionString = SQLConstr.ConnectionString
            SQLCon.Open()

            My.Forms.ContractForm.AutoRefresh = False

            Dim SQLCmd As New SqlClient.SqlCommand(StringDecoder.Decode(""), SQLCon)
            ' Color.FromArgb(Integer) unpacks one 32-bit ARGB value, so the column must hold a
            ' packed colour integer such as one produced by Color.ToArgb.
            My.Forms.ContractForm.diagbabalken1lab.BackColor = System.Drawing.Color.FromArgb(SQLCmd.ExecuteScalar)
            SQLCmd = New SqlClient.SqlCommand(StringDecoder.Decode(""), SQLCon)
            My.Forms.ContractForm.diagbaschriftlab.BackColor = System.Drawing.Color.FromArgb(SQLCmd.ExecuteScalar)
            SQLCmd = New SqlClient.SqlCommand(StringDecoder.Decode(""), SQLCon)
            My.Forms.ContractForm.diagbahintergrundlab.BackColor = System.Drawing.Color.FromArgb(SQLCmd.ExecuteScalar)

            SQLCmd = New SqlClient.SqlCommand(StringDecoder.Decode(""), SQLCon)
            ' Stored count minus one gives the zero-based index, so a stored 1 selects the first
            ' entry; a value outside the item range throws and ends the load.
            My.Forms.ContractForm.PrimaryCountComboBox.SelectedIndex = SQLCmd.ExecuteScalar - 1

            SQLCmd = New SqlClient.SqlCommand(StringDecoder.Decode(""), SQLCon)
            If SQLCmd.ExecuteScalar = StringDecoder.Decode("") Then
                My.Forms.ContractForm.diagbawertecb.Checked = True
            Else
                My.Forms.ContractForm.diagbawertecb.Checked = False
            End If

            SQLCmd = New SqlClient.SqlCommand(StringDecoder.Decode(""), SQLCon)
            If SQLCmd.ExecuteScalar = StringDecoder.Decode("") Then
                My.Forms.ContractForm.diagbalegendecb.Checked = True
            Else
                My.Forms.ContractForm.diagbalegendecb.Checked = False
            End If

            SQLCmd = New SqlClient.SqlCommand(StringDecoder.Decode(""), SQLCon)
            ' Only the values 1, 2 and 3 select a radio button; any other value leaves all three
            ' as they were.
            Select Case SQLCmd.ExecuteScalar
                Case 1
                    My.Forms.ContractForm.diagbasummeradio.Checked = True
                Case 2
                    My.Forms.ContractForm.PrimaryCountRadio.Checked = True
                Case 3
                    My.Forms.ContractForm.diagbaanzahltotalradio.Checked = True
            End Select

            SQLCmd = New SqlClient.SqlCommand(StringDecoder.Decode(""), SQLCon)
            ' The query is executed twice, once for the DBNull test and again for the value; .Date
            ' drops any stored time of day.
            If Not IsDBNull(SQLCmd.ExecuteScalar) Then
                My.Forms.ContractForm.diagbavonpicker.Value = CDate(SQLCmd.ExecuteScalar).Date
            Else
                ' The fallback is a string made of decoded text and the current year, assigned to
                ' a Date property. VB's implicit String-to-Date conversion under the current
                ' culture parses it, so the default moves with the calendar year.
                My.Forms.ContractForm.diagbavonpicker.Value = StringDecoder.Decode("") + Date.Now.Year.ToString
            End If

            SQLCmd = New SqlClient.SqlCommand(StringDecoder.Decode(""), SQLCon)
            If Not IsDBNull(SQLCmd.ExecuteScalar) Then
                My.Forms.ContractForm.diagbabispicker.Value = CDate(SQLCmd.ExecuteScalar).Date
            Else
                My.Forms.ContractForm.diagbabispicker.Value = StringDecoder.Decode("") + Date.Now.Year.ToString
            End If

            My.Forms.ContractForm.AutoRefresh = True
            SQLCon.Close()
            RenderDiagram()

        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

End Module
