Imports System.Data.SqlClient

Partial Module FormDataLoader
    ''' <summary>
    ''' Stores the comparison-chart settings: two date bounds, the month/year choice, four optional
    ''' article selections and six colours, each as one INSERT into its own target over a single
    ''' connection. Rows are only ever added, never updated or deleted, and there is no transaction,
    ''' so an exception part way through keeps the earlier inserts and skips the rest.
    ''' </summary>
    Public Sub SaveFormSettings()
        Try
            Dim SQLConnection1 As New SqlConnection
            Dim CmdInsert As SqlCommand
            Dim connectionStringBuilder As New SqlConnectionStringBuilder()
            Dim qrystring As String = ""

            connectionStringBuilder.DataSource = ContractForm.ServerName
            connectionStringBuilder.InitialCatalog = ContractForm.DatabaseName
            connectionStringBuilder.IntegratedSecurity = False
            connectionStringBuilder.UserID = ContractForm.UserName
            connectionStringBuilder.Password = ContractForm.Password

            SQLConnection1.ConnectionString = connectionStringBuilder.ConnectionString
            SQLConnection1.Open()

            ' The insert target is concatenated into the statement; only the value is a parameter.
            ' With one VALUES item and no column list, each target has to consist of exactly one
            ' column that accepts this text.
            qrystring = "Insert into " & c.bg & " " &
                "Values(@Wert)"
            CmdInsert = New SqlCommand(qrystring, SQLConnection1)
            ' The date is stored as the first ten characters of the culture's default DateTime
            ' string; with a "dd.MM.yyyy HH:mm:ss" pattern that is the "dd.MM.yyyy" part. A
            ' culture whose string is shorter than ten characters makes Substring throw and aborts
            ' all later inserts.
            CmdInsert.Parameters.AddWithValue("@Wert", ContractForm.diagavvonpicker.Value.ToString.Substring(0, 10))
            qrystring = CmdInsert.ExecuteNonQuery

            qrystring = "Insert into " & c.bh & " " &
                "Values(@Wert)"
            CmdInsert = New SqlCommand(qrystring, SQLConnection1)
            CmdInsert.Parameters.AddWithValue("@Wert", ContractForm.diagavbispicker.Value.ToString.Substring(0, 10))
            qrystring = CmdInsert.ExecuteNonQuery

            ' The choice is stored as the literal 'Monat' or 'Jahr'; LoadFormSettings tests only
            ' for 'Monat', so any other stored value reads back as the year option.
            If ContractForm.diagavmonatradio.Checked Then
                qrystring = "Insert into " & c.bi & " values('Monat')"
            Else
                qrystring = "Insert into " & c.bi & " values('Jahr')"
            End If
            CmdInsert = New SqlCommand(qrystring, SQLConnection1)
            qrystring = CmdInsert.ExecuteNonQuery

            ' An article is stored only when its check box is ticked and an item is selected;
            ' otherwise the literal '-' is written. And evaluates both operands, which here are
            ' both plain property reads.
            If ContractForm.diagavartikelnummer1cb.Checked And ContractForm.diagavartikelnummer1combo.SelectedIndex >= 0 Then
                qrystring = "Insert into " & c.bj & " " &
                    "Values(@Wert)"
            Else
                qrystring = "Insert into " & c.bj & " " &
                    "Values('-')"
            End If
            CmdInsert = New SqlCommand(qrystring, SQLConnection1)
            ' The parameter is added in both branches, but the '-' statement does not reference
            ' it. Convert.ToString turns a missing selection into an empty string rather than
            ' Nothing.
            CmdInsert.Parameters.AddWithValue("@Wert", Convert.ToString(ContractForm.diagavartikelnummer1combo.SelectedItem))
            qrystring = CmdInsert.ExecuteNonQuery

            ' Slots two to four repeat the same rule with their own check box, combo and target.
            If ContractForm.diagavartikelnummer2cb.Checked And ContractForm.diagavartikelnummer2combo.SelectedIndex >= 0 Then
                qrystring = "Insert into " & c.bk & " " &
                    "Values(@Wert)"
            Else
                qrystring = "Insert into " & c.bk & " " &
                    "Values('-')"
            End If
            CmdInsert = New SqlCommand(qrystring, SQLConnection1)
            CmdInsert.Parameters.AddWithValue("@Wert", Convert.ToString(ContractForm.diagavartikelnummer2combo.SelectedItem))
            qrystring = CmdInsert.ExecuteNonQuery

            If ContractForm.diagavartikelnummer3cb.Checked And ContractForm.diagavartikelnummer3combo.SelectedIndex >= 0 Then
                qrystring = "Insert into " & c.bl & " " &
                    "Values(@Wert)"
            Else
                qrystring = "Insert into " & c.bl & " " &
                    "Values('-')"
            End If
            CmdInsert = New SqlCommand(qrystring, SQLConnection1)
            CmdInsert.Parameters.AddWithValue("@Wert", Convert.ToString(ContractForm.diagavartikelnummer3combo.SelectedItem))
            qrystring = CmdInsert.ExecuteNonQuery

            If ContractForm.diagavartikelnummer4cb.Checked And ContractForm.diagavartikelnummer4combo.SelectedIndex >= 0 Then
                qrystring = "Insert into " & c.bm & " " &
                    "Values(@Wert)"
            Else
                qrystring = "Insert into " & c.bm & " " &
                    "Values('-')"
            End If
            CmdInsert = New SqlCommand(qrystring, SQLConnection1)
            CmdInsert.Parameters.AddWithValue("@Wert", Convert.ToString(ContractForm.diagavartikelnummer4combo.SelectedItem))
            qrystring = CmdInsert.ExecuteNonQuery

            ' Colours are stored as the decimal text of ToArgb; e.g. opaque white is 0xFFFFFFFF,
            ' which as a signed Integer is -1, so '-1' is written, and LoadFormSettings turns that
            ' text back through Color.FromArgb.
            CmdInsert = New SqlCommand("Insert into " & c.bn & " " &
                "Values('" & ContractForm.diagavartikelnummer1label.BackColor.ToArgb.ToString & "')", SQLConnection1)
            qrystring = CmdInsert.ExecuteNonQuery

            CmdInsert = New SqlCommand("Insert into " & c.bo & " " &
                "Values('" & ContractForm.diagavartikelnummer2label.BackColor.ToArgb.ToString & "')", SQLConnection1)
            qrystring = CmdInsert.ExecuteNonQuery

            CmdInsert = New SqlCommand("Insert into " & c.bp & " " &
                "Values('" & ContractForm.diagavartikelnummer3label.BackColor.ToArgb.ToString & "')", SQLConnection1)
            qrystring = CmdInsert.ExecuteNonQuery

            CmdInsert = New SqlCommand("Insert into " & c.bq & " " &
                "Values('" & ContractForm.diagavartikelnummer4label.BackColor.ToArgb.ToString & "')", SQLConnection1)
            qrystring = CmdInsert.ExecuteNonQuery

            ' The last two colours come from two further labels and use the same text encoding.
            CmdInsert = New SqlCommand("Insert into " & c.ds & " " &
                "Values('" & ContractForm.diagavschriftlab.BackColor.ToArgb.ToString & "')", SQLConnection1)
            qrystring = CmdInsert.ExecuteNonQuery

            CmdInsert = New SqlCommand("Insert into " & c.dt & " " &
                "Values('" & ContractForm.diagavhintergrundlab.BackColor.ToArgb.ToString & "')", SQLConnection1)
            qrystring = CmdInsert.ExecuteNonQuery

            SQLConnection1.Close()

        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Restores the values written by SaveFormSettings into the chart controls and redraws. Each
    ''' value is read with ExecuteScalar, which returns the first column of the first row the server
    ''' yields; the SELECT has no ORDER BY, and the colours for the two extra labels are read before
    ''' the radio, dates and articles.
    ''' </summary>
    Public Sub LoadFormSettings()
        Try
            Dim SQLConnection1 As New SqlConnection
            Dim CmdInsert As SqlCommand
            Dim connectionStringBuilder As New SqlConnectionStringBuilder()
            Dim qrystring As String = ""

            connectionStringBuilder.DataSource = ContractForm.ServerName
            connectionStringBuilder.InitialCatalog = ContractForm.DatabaseName
            connectionStringBuilder.IntegratedSecurity = False
            connectionStringBuilder.UserID = ContractForm.UserName
            connectionStringBuilder.Password = ContractForm.Password

            SQLConnection1.ConnectionString = connectionStringBuilder.ConnectionString
            SQLConnection1.Open()

            ' AutoRefresh stays False while the controls are being filled and goes back to True
            ' only after all of them are set; an exception jumps to Catch, which leaves it False
            ' and skips DrawArticleChart.
            ContractForm.AutoRefresh = False

            CmdInsert = New SqlCommand("Select " & c.ds & " from " & c.ds & "", SQLConnection1)
            ' The scalar is passed to Color.FromArgb through late binding, which converts the
            ' stored text to Integer, so '-1' comes back as white.
            ContractForm.diagavaschriftlab.BackColor = Color.FromArgb(CmdInsert.ExecuteScalar)

            CmdInsert = New SqlCommand("Select " & c.dt & " from " & c.dt & "", SQLConnection1)
            ContractForm.diagavahintergrundlab.BackColor = Color.FromArgb(CmdInsert.ExecuteScalar)

            CmdInsert = New SqlCommand("Select " & c.bi & " from " & c.bi & "", SQLConnection1)
            ' Only an exact 'Monat' selects the month radio; any other value, including the 'Jahr'
            ' written by the save, selects the year radio.
            If CmdInsert.ExecuteScalar = "Monat" Then
                ContractForm.diagavamonatradio.Checked = True
            Else
                ContractForm.diagavajahrradio.Checked = True
            End If

            CmdInsert = New SqlCommand("Select " & c.bg & " from " & c.bg & "", SQLConnection1)

            ' A stored start date is read a second time and cut to its date part. DBNull falls
            ' back to the string "01.01." plus the current year, which is converted to Date with
            ' the current culture; because day and month are both 01, dd.MM and MM.dd orders read
            ' it as the same day.
            If IsDBNull(CmdInsert.ExecuteScalar) = False Then
                ContractForm.diagavavonpicker.Value = CDate(CmdInsert.ExecuteScalar).Date
            Else
                ContractForm.diagavavonpicker.Value = (CStr("01.01." & DateTime.Now.Year.ToString))
            End If

            CmdInsert = New SqlCommand("Select " & c.bh & " from " & c.bh & "", SQLConnection1)

            ' The end date uses the same fallback, so without stored bounds both pickers show the
            ' first day of the current year.
            If IsDBNull(CmdInsert.ExecuteScalar) = False Then
                ContractForm.diagavabispicker.Value = CDate(CmdInsert.ExecuteScalar).Date
            Else
                ContractForm.diagavabispicker.Value = (CStr("01.01." & DateTime.Now.Year.ToString))
            End If

            CmdInsert = New SqlCommand("Select " & c.bj & " from " & c.bj & "", SQLConnection1)

            ' A slot is ticked and shown only when the stored text is one of the combo's current
            ' items. DBNull, the '-' placeholder (unless the combo really lists '-') or an article
            ' no longer listed leave it unticked and hidden together with its colour label.
            If IsDBNull(CmdInsert.ExecuteScalar) Then
                ContractForm.diagavaartikelnummer1cb.Checked = False
                ContractForm.diagavaartikelnummer1combo.Visible = False
                ContractForm.diagavaartikelnummer1label.Visible = False
            Else
                ' The scalar is converted implicitly to String; qrystring is reused here as
                ' scratch storage for that value.
                qrystring = CmdInsert.ExecuteScalar
                If ContractForm.diagavaartikelnummer1combo.Items.Contains(qrystring) Then
                    ContractForm.diagavaartikelnummer1cb.Checked = True
                    ContractForm.diagavaartikelnummer1combo.Visible = True
                    ContractForm.diagavaartikelnummer1combo.SelectedItem = qrystring
                    ContractForm.diagavaartikelnummer1label.Visible = True
                Else
                    ContractForm.diagavaartikelnummer1cb.Checked = False
                    ContractForm.diagavaartikelnummer1combo.Visible = False
                    ContractForm.diagavaartikelnummer1label.Visible = False
                End If
            End If

            ' Slots two to four follow the same rule with their own target and controls.
            CmdInsert = New SqlCommand("Select " & c.bk & " from " & c.bk & "", SQLConnection1)

            If IsDBNull(CmdInsert.ExecuteScalar) Then
                ContractForm.diagavaartikelnummer2cb.Checked = False
                ContractForm.diagavaartikelnummer2combo.Visible = False
                ContractForm.diagavaartikelnummer2label.Visible = False
            Else
                qrystring = CmdInsert.ExecuteScalar
                If ContractForm.diagavaartikelnummer2combo.Items.Contains(qrystring) Then
                    ContractForm.diagavaartikelnummer2cb.Checked = True
                    ContractForm.diagavaartikelnummer2combo.Visible = True
                    ContractForm.diagavaartikelnummer2combo.SelectedItem = qrystring
                    ContractForm.diagavaartikelnummer2label.Visible = True
                Else
                    ContractForm.diagavaartikelnummer2cb.Checked = False
                    ContractForm.diagavaartikelnummer2combo.Visible = False
                    ContractForm.diagavaartikelnummer2label.Visible = False
                End If
            End If

            CmdInsert = New SqlCommand("Select " & c.bl & " from " & c.bl & "", SQLConnection1)

            If IsDBNull(CmdInsert.ExecuteScalar) Then
                ContractForm.diagavaartikelnummer3cb.Checked = False
                ContractForm.diagavaartikelnummer3combo.Visible = False
                ContractForm.diagavaartikelnummer3label.Visible = False
            Else
                qrystring = CmdInsert.ExecuteScalar
                If ContractForm.diagavaartikelnummer3combo.Items.Contains(qrystring) Then
                    ContractForm.diagavaartikelnummer3cb.Checked = True
                    ContractForm.diagavaartikelnummer3combo.Visible = True
                    ContractForm.diagavaartikelnummer3combo.SelectedItem = qrystring
                    ContractForm.diagavaartikelnummer3label.Visible = True
                Else
                    ContractForm.diagavaartikelnummer3cb.Checked = False
                    ContractForm.diagavaartikelnummer3combo.Visible = False
                    ContractForm.diagavaartikelnummer3label.Visible = False
                End If
            End If

            CmdInsert = New SqlCommand("Select " & c.bm & " from " & c.bm & "", SQLConnection1)

            If IsDBNull(CmdInsert.ExecuteScalar) Then
                ContractForm.diagavaartikelnummer4cb.Checked = False
                ContractForm.diagavaartikelnummer4combo.Visible = False
                ContractForm.diagavaartikelnummer4label.Visible = False
            Else
                qrystring = CmdInsert.ExecuteScalar
                If ContractForm.diagavaartikelnummer4combo.Items.Contains(qrystring) Then
                    ContractForm.diagavaartikelnummer4cb.Checked = True
                    ContractForm.diagavaartikelnummer4combo.Visible = True
                    ContractForm.diagavaartikelnummer4combo.SelectedItem = qrystring
                    ContractForm.diagavaartikelnummer4label.Visible = True
                Else
                    ContractForm.diagavaartikelnummer4cb.Checked = False
                    ContractForm.diagavaartikelnummer4combo.Visible = False
                    ContractForm.diagavaartikelnummer4label.Visible = False
                End If
            End If

            ' Article colours are applied after visibility is decided, so a hidden label still
            ' gets its colour and shows it as soon as the slot is ticked again.
            CmdInsert = New SqlCommand("Select " & c.bn & " from " & c.bn & "", SQLConnection1)
            ContractForm.diagavaartikelnummer1label.BackColor = Color.FromArgb(CmdInsert.ExecuteScalar)

            CmdInsert = New SqlCommand("Select " & c.bo & " from " & c.bo & "", SQLConnection1)
            ContractForm.diagavaartikelnummer2label.BackColor = Color.FromArgb(CmdInsert.ExecuteScalar)

            CmdInsert = New SqlCommand("Select " & c.bp & " from " & c.bp & "", SQLConnection1)
            ContractForm.diagavaartikelnummer3label.BackColor = Color.FromArgb(CmdInsert.ExecuteScalar)

            CmdInsert = New SqlCommand("Select " & c.bq & " from " & c.bq & "", SQLConnection1)
            ContractForm.diagavaartikelnummer4label.BackColor = Color.FromArgb(CmdInsert.ExecuteScalar)

            ContractForm.AutoRefresh = True

            SQLConnection1.Close()

            ' Drawing happens once, after all values are in place and the connection is closed.
            DrawArticleChart()

        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

End Module
