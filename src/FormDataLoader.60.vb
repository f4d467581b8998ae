Imports System.Data.SqlClient

Partial Module FormDataLoader
    Public Sub SaveFormSettings()
        Try
            Dim SQLConnection1 As New SqlConnection
            Dim CmdInsert As SqlCommand
            Dim connectionStringBuilder As New SqlConnectionStringBuilder()
            Dim qrystring As String = ""

            connectionStringBuilder.DataSource = zeefaktur.DatabaseServer
            connectionStringBuilder.InitialCatalog = zeefaktur.DatabaseName
            connectionStringBuilder.IntegratedSecurity = False
            connectionStringBuilder.UserID = zeefaktur.DatabaseUser
            connectionStringBuilder.Password = zeefaktur.DatabasePassword

            SQLConnection1.ConnectionString = connectionStringBuilder.ConnectionString
            SQLConnection1.Open()

            qrystring = "Insert into " & c.bg & " " &
                "Values(@Wert)"
            CmdInsert = New SqlCommand(qrystring, SQLConnection1)
            CmdInsert.Parameters.AddWithValue("@Wert", zeefaktur.diagavvonpicker.Value.ToString.Substring(0, 10))
            qrystring = CmdInsert.ExecuteNonQuery

            qrystring = "Insert into " & c.bh & " " &
                "Values(@Wert)"
            CmdInsert = New SqlCommand(qrystring, SQLConnection1)
            CmdInsert.Parameters.AddWithValue("@Wert", zeefaktur.diagavbispicker.Value.ToString.Substring(0, 10))
            qrystring = CmdInsert.ExecuteNonQuery

            If zeefaktur.diagavmonatradio.Checked Then
                qrystring = "Insert into " & c.bi & " values('Monat')"
            Else
                qrystring = "Insert into " & c.bi & " values('Jahr')"
            End If
            CmdInsert = New SqlCommand(qrystring, SQLConnection1)
            qrystring = CmdInsert.ExecuteNonQuery

            If zeefaktur.diagavartikelnummer1cb.Checked And zeefaktur.diagavartikelnummer1combo.SelectedIndex >= 0 Then
                qrystring = "Insert into " & c.bj & " " &
                    "Values(@Wert)"
            Else
                qrystring = "Insert into " & c.bj & " " &
                    "Values('-')"
            End If
            CmdInsert = New SqlCommand(qrystring, SQLConnection1)
            CmdInsert.Parameters.AddWithValue("@Wert", Convert.ToString(zeefaktur.diagavartikelnummer1combo.SelectedItem))
            qrystring = CmdInsert.ExecuteNonQuery

            If zeefaktur.diagavartikelnummer2cb.Checked And zeefaktur.diagavartikelnummer2combo.SelectedIndex >= 0 Then
                qrystring = "Insert into " & c.bk & " " &
                    "Values(@Wert)"
            Else
                qrystring = "Insert into " & c.bk & " " &
                    "Values('-')"
            End If
            CmdInsert = New SqlCommand(qrystring, SQLConnection1)
            CmdInsert.Parameters.AddWithValue("@Wert", Convert.ToString(zeefaktur.diagavartikelnummer2combo.SelectedItem))
            qrystring = CmdInsert.ExecuteNonQuery

            If zeefaktur.diagavartikelnummer3cb.Checked And zeefaktur.diagavartikelnummer3combo.SelectedIndex >= 0 Then
                qrystring = "Insert into " & c.bl & " " &
                    "Values(@Wert)"
            Else
                qrystring = "Insert into " & c.bl & " " &
                    "Values('-')"
            End If
            CmdInsert = New SqlCommand(qrystring, SQLConnection1)
            CmdInsert.Parameters.AddWithValue("@Wert", Convert.ToString(zeefaktur.diagavartikelnummer3combo.SelectedItem))
            qrystring = CmdInsert.ExecuteNonQuery

            If zeefaktur.diagavartikelnummer4cb.Checked And zeefaktur.diagavartikelnummer4combo.SelectedIndex >= 0 Then
                qrystring = "Insert into " & c.bm & " " &
                    "Values(@Wert)"
            Else
                qrystring = "Insert into " & c.bm & " " &
                    "Values('-')"
            End If
            CmdInsert = New SqlCommand(qrystring, SQLConnection1)
            CmdInsert.Parameters.AddWithValue("@Wert", Convert.ToString(zeefaktur.diagavartikelnummer4combo.SelectedItem))
            qrystring = CmdInsert.ExecuteNonQuery

            CmdInsert = New SqlCommand("Insert into " & c.bn & " " &
                "Values('" & zeefaktur.diagavartikelnummer1label.BackColor.ToArgb.ToString & "')", SQLConnection1)
            qrystring = CmdInsert.ExecuteNonQuery

            CmdInsert = New SqlCommand("Insert into " & c.bo & " " &
                "Values('" & zeefaktur.diagavartikelnummer2label.BackColor.ToArgb.ToString & "')", SQLConnection1)
            qrystring = CmdInsert.ExecuteNonQuery

            CmdInsert = New SqlCommand("Insert into " & c.bp & " " &
                "Values('" & zeefaktur.diagavartikelnummer3label.BackColor.ToArgb.ToString & "')", SQLConnection1)
            qrystring = CmdInsert.ExecuteNonQuery

            CmdInsert = New SqlCommand("Insert into " & c.bq & " " &
                "Values('" & zeefaktur.diagavartikelnummer4label.BackColor.ToArgb.ToString & "')", SQLConnection1)
            qrystring = CmdInsert.ExecuteNonQuery

            CmdInsert = New SqlCommand("Insert into " & c.ds & " " &
                "Values('" & zeefaktur.diagavschriftlab.BackColor.ToArgb.ToString & "')", SQLConnection1)
            qrystring = CmdInsert.ExecuteNonQuery

            CmdInsert = New SqlCommand("Insert into " & c.dt & " " &
                "Values('" & zeefaktur.diagavhintergrundlab.BackColor.ToArgb.ToString & "')", SQLConnection1)
            qrystring = CmdInsert.ExecuteNonQuery

            SQLConnection1.Close()

        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Public Sub LoadFormSettings()
        Try
            Dim SQLConnection1 As New SqlConnection
            Dim CmdInsert As SqlCommand
            Dim connectionStringBuilder As New SqlConnectionStringBuilder()
            Dim qrystring As String = ""

            connectionStringBuilder.DataSource = zeefaktur.DatabaseServer
            connectionStringBuilder.InitialCatalog = zeefaktur.DatabaseName
            connectionStringBuilder.IntegratedSecurity = False
            connectionStringBuilder.UserID = zeefaktur.DatabaseUser
            connectionStringBuilder.Password = zeefaktur.DatabasePassword

            SQLConnection1.ConnectionString = connectionStringBuilder.ConnectionString
            SQLConnection1.Open()

            zeefaktur.ZeiterfassungsberechnungFürmichKeinTextChanged = False

            CmdInsert = New SqlCommand("Select " & c.ds & " from " & c.ds & "", SQLConnection1)
            zeefaktur.diagavaschriftlab.BackColor = Color.FromArgb(CmdInsert.ExecuteScalar)

            CmdInsert = New SqlCommand("Select " & c.dt & " from " & c.dt & "", SQLConnection1)
            zeefaktur.diagavahintergrundlab.BackColor = Color.FromArgb(CmdInsert.ExecuteScalar)

            CmdInsert = New SqlCommand("Select " & c.bi & " from " & c.bi & "", SQLConnection1)
            If CmdInsert.ExecuteScalar = "Monat" Then
                zeefaktur.diagavamonatradio.Checked = True
            Else
                zeefaktur.diagavajahrradio.Checked = True
            End If

            CmdInsert = New SqlCommand("Select " & c.bg & " from " & c.bg & "", SQLConnection1)

            If IsDBNull(CmdInsert.ExecuteScalar) = False Then
                zeefaktur.diagavavonpicker.Value = CDate(CmdInsert.ExecuteScalar).Date
            Else
                zeefaktur.diagavavonpicker.Value = (CStr("01.01." & DateTime.Now.Year.ToString))
            End If

            CmdInsert = New SqlCommand("Select " & c.bh & " from " & c.bh & "", SQLConnection1)

            If IsDBNull(CmdInsert.ExecuteScalar) = False Then
                zeefaktur.diagavabispicker.Value = CDate(CmdInsert.ExecuteScalar).Date
            Else
                zeefaktur.diagavabispicker.Value = (CStr("01.01." & DateTime.Now.Year.ToString))
            End If

            CmdInsert = New SqlCommand("Select " & c.bj & " from " & c.bj & "", SQLConnection1)

            If IsDBNull(CmdInsert.ExecuteScalar) Then
                zeefaktur.diagavaartikelnummer1cb.Checked = False
                zeefaktur.diagavaartikelnummer1combo.Visible = False
                zeefaktur.diagavaartikelnummer1label.Visible = False
            Else
                qrystring = CmdInsert.ExecuteScalar
                If zeefaktur.diagavaartikelnummer1combo.Items.Contains(qrystring) Then
                    zeefaktur.diagavaartikelnummer1cb.Checked = True
                    zeefaktur.diagavaartikelnummer1combo.Visible = True
                    zeefaktur.diagavaartikelnummer1combo.SelectedItem = qrystring
                    zeefaktur.diagavaartikelnummer1label.Visible = True
                Else
                    zeefaktur.diagavaartikelnummer1cb.Checked = False
                    zeefaktur.diagavaartikelnummer1combo.Visible = False
                    zeefaktur.diagavaartikelnummer1label.Visible = False
                End If
            End If

            CmdInsert = New SqlCommand("Select " & c.bk & " from " & c.bk & "", SQLConnection1)

            If IsDBNull(CmdInsert.ExecuteScalar) Then
                zeefaktur.diagavaartikelnummer2cb.Checked = False
                zeefaktur.diagavaartikelnummer2combo.Visible = False
                zeefaktur.diagavaartikelnummer2label.Visible = False
            Else
                qrystring = CmdInsert.ExecuteScalar
                If zeefaktur.diagavaartikelnummer2combo.Items.Contains(qrystring) Then
                    zeefaktur.diagavaartikelnummer2cb.Checked = True
                    zeefaktur.diagavaartikelnummer2combo.Visible = True
                    zeefaktur.diagavaartikelnummer2combo.SelectedItem = qrystring
                    zeefaktur.diagavaartikelnummer2label.Visible = True
                Else
                    zeefaktur.diagavaartikelnummer2cb.Checked = False
                    zeefaktur.diagavaartikelnummer2combo.Visible = False
                    zeefaktur.diagavaartikelnummer2label.Visible = False
                End If
            End If

            CmdInsert = New SqlCommand("Select " & c.bl & " from " & c.bl & "", SQLConnection1)

            If IsDBNull(CmdInsert.ExecuteScalar) Then
                zeefaktur.diagavaartikelnummer3cb.Checked = False
                zeefaktur.diagavaartikelnummer3combo.Visible = False
                zeefaktur.diagavaartikelnummer3label.Visible = False
            Else
                qrystring = CmdInsert.ExecuteScalar
                If zeefaktur.diagavaartikelnummer3combo.Items.Contains(qrystring) Then
                    zeefaktur.diagavaartikelnummer3cb.Checked = True
                    zeefaktur.diagavaartikelnummer3combo.Visible = True
                    zeefaktur.diagavaartikelnummer3combo.SelectedItem = qrystring
                    zeefaktur.diagavaartikelnummer3label.Visible = True
                Else
                    zeefaktur.diagavaartikelnummer3cb.Checked = False
                    zeefaktur.diagavaartikelnummer3combo.Visible = False
                    zeefaktur.diagavaartikelnummer3label.Visible = False
                End If
            End If

            CmdInsert = New SqlCommand("Select " & c.bm & " from " & c.bm & "", SQLConnection1)

            If IsDBNull(CmdInsert.ExecuteScalar) Then
                zeefaktur.diagavaartikelnummer4cb.Checked = False
                zeefaktur.diagavaartikelnummer4combo.Visible = False
                zeefaktur.diagavaartikelnummer4label.Visible = False
            Else
                qrystring = CmdInsert.ExecuteScalar
                If zeefaktur.diagavaartikelnummer4combo.Items.Contains(qrystring) Then
                    zeefaktur.diagavaartikelnummer4cb.Checked = True
                    zeefaktur.diagavaartikelnummer4combo.Visible = True
                    zeefaktur.diagavaartikelnummer4combo.SelectedItem = qrystring
                    zeefaktur.diagavaartikelnummer4label.Visible = True
                Else
                    zeefaktur.diagavaartikelnummer4cb.Checked = False
                    zeefaktur.diagavaartikelnummer4combo.Visible = False
                    zeefaktur.diagavaartikelnummer4label.Visible = False
                End If
            End If

            CmdInsert = New SqlCommand("Select " & c.bn & " from " & c.bn & "", SQLConnection1)
            zeefaktur.diagavaartikelnummer1label.BackColor = Color.FromArgb(CmdInsert.ExecuteScalar)

            CmdInsert = New SqlCommand("Select " & c.bo & " from " & c.bo & "", SQLConnection1)
            zeefaktur.diagavaartikelnummer2label.BackColor = Color.FromArgb(CmdInsert.ExecuteScalar)

            CmdInsert = New SqlCommand("Select " & c.bp & " from " & c.bp & "", SQLConnection1)
            zeefaktur.diagavaartikelnummer3label.BackColor = Color.FromArgb(CmdInsert.ExecuteScalar)

            CmdInsert = New SqlCommand("Select " & c.bq & " from " & c.bq & "", SQLConnection1)
            zeefaktur.diagavaartikelnummer4label.BackColor = Color.FromArgb(CmdInsert.ExecuteScalar)

            zeefaktur.ZeiterfassungsberechnungFürmichKeinTextChanged = True

            SQLConnection1.Close()

            DrawArticleChart()

        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

End Module
