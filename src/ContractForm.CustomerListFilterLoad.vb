' Loads a saved customer-list filter into the form's controls and deletes saved filters from the
' database. Choosing an entry in EntryComboBox either resets every filter control (index 0) or
' queries the database for the chosen name and copies the stored radio, tri-state, checkbox, grid
' and date values into the form. Deleting an entry removes it, rebuilds the combo list and selects
' index 0, which re-enters the selection handler and resets the form. Both handlers build their
' connection from the shared ServerName, DatabaseName, UserName and Password values and report any
' exception through FormDataLoader.ReportError.
Imports System.Data.SqlClient
Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Index 0 is treated as "no saved entry" and restores defaults; any other index loads the
    ''' stored row whose name is the selected item text.
    ''' </summary>
    Private Sub OnEntrySelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EntryComboBox.SelectedIndexChanged
        ' Defaults are tri-state Indeterminate for the three state boxes, unchecked for the three
        ' filter toggles and all grid selections, no date bounds, and today's date in all four
        ' pickers.
        If EntryComboBox.SelectedIndex = 0 Then
            DeleteButton.Visible = False
            bdkllsaendernbutton.Text = StringDecoder.Decode("")
            EntryNameTextBox.Text = StringDecoder.Decode("")
            bdklallekundenradio.Checked = True
            ActiveCheckBox2.CheckState = CheckState.Indeterminate
            BlockedCheckBox.CheckState = CheckState.Indeterminate
            bdklagenturcb.CheckState = CheckState.Indeterminate
            bdklkundengruppenfiltercb.Checked = False
            bdklartikelfiltercb.Checked = False
            bdklartikelgruppenfiltercb.Checked = False
            ' Column 1 of each grid holds the selection flag; column 0 holds the numeric ID
            ' matched when a saved entry is loaded.
            For Each row As DataGridViewRow In bdklkundengruppengrid.Rows
                row.Cells(1).Value = False
            Next
            For Each row As DataGridViewRow In bdklagrid.Rows
                row.Cells(1).Value = False
            Next
            For Each row As DataGridViewRow In GroupGrid.Rows
                row.Cells(1).Value = False
            Next
            AgencyFromCheckBox.Checked = False
            AgencyUntilCheckBox.Checked = False
            GroupFromCheckBox.Checked = False
            GroupUntilCheckBox.Checked = False
            ' The pickers are set even though their bounding checkboxes are off, so a later enable
            ' starts from today rather than a stale date.
            bdklavonpicker.Value = DateTime.Now.Date
            bdklabispicker.Value = DateTime.Now.Date
            GroupFromPicker.Value = DateTime.Now.Date
            bdklgbispicker.Value = DateTime.Now.Date
        Else
            ' A loaded entry can be deleted, and its name is placed in the text box so it can be
            ' edited or re-saved.
            DeleteButton.Visible = True
            bdkllsaendernbutton.Text = StringDecoder.Decode("")
            EntryNameTextBox.Text = EntryComboBox.SelectedItem
            Try
                Dim connection As New SqlClient.SqlConnection
                Dim builder As New SqlClient.SqlConnectionStringBuilder
                builder.DataSource = ServerName
                builder.InitialCatalog = DatabaseName
                builder.IntegratedSecurity = False
                builder.UserID = UserName
                builder.Password = Password
                connection.ConnectionString = builder.ConnectionString
                connection.Open()
                ' The selected item text is concatenated straight into the query text, so the
                ' result depends on that name matching the stored one exactly.
                Dim command As New SqlClient.SqlCommand(StringDecoder.Decode("") + EntryComboBox.SelectedItem + StringDecoder.Decode("&"), connection)
                Dim reader As SqlClient.SqlDataReader = command.ExecuteReader()
                ' Each returned row overwrites all controls, so with several matching rows the
                ' last one wins; with none, the controls keep their previous values apart from the
                ' button, text and name set above.
                While reader.Read()
                    ' The radio choice has no null check, so this column is compared directly
                    ' against the same decoded value used for every boolean test below.
                    If reader(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then
                        bdklallekundenradio.Checked = True
                    Else
                        bdklfilterradio.Checked = True
                    End If
                    ' Nullable columns map onto three states: DBNull gives Indeterminate, the
                    ' decoded match gives Checked, and anything else gives Unchecked.
                    If IsDBNull(reader(StringDecoder.Decode("důɷͫѷ"))) Then
                        ActiveCheckBox2.CheckState = CheckState.Indeterminate
                    ElseIf reader(StringDecoder.Decode("důɷͫѷ")) = StringDecoder.Decode("Pűɷͤ") Then
                        ActiveCheckBox2.CheckState = CheckState.Checked
                    Else
                        ActiveCheckBox2.CheckState = CheckState.Unchecked
                    End If
                    If IsDBNull(reader(StringDecoder.Decode(""))) Then
                        BlockedCheckBox.CheckState = CheckState.Indeterminate
                    ElseIf reader(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then
                        BlockedCheckBox.CheckState = CheckState.Checked
                    Else
                        BlockedCheckBox.CheckState = CheckState.Unchecked
                    End If
                    If IsDBNull(reader(StringDecoder.Decode(""))) Then
                        bdklagenturcb.CheckState = CheckState.Indeterminate
                    ElseIf reader(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then
                        bdklagenturcb.CheckState = CheckState.Checked
                    Else
                        bdklagenturcb.CheckState = CheckState.Unchecked
                    End If
                    ' These three toggles are plain two-state boxes: any value other than the
                    ' decoded match, including a different string, leaves them unchecked.
                    If reader(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then
                        bdklkundengruppenfiltercb.Checked = True
                    Else
                        bdklkundengruppenfiltercb.Checked = False
                    End If
                    If reader(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then
                        bdklartikelfiltercb.Checked = True
                    Else
                        bdklartikelfiltercb.Checked = False
                    End If
                    If reader(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then
                        bdklartikelgruppenfiltercb.Checked = True
                    Else
                        bdklartikelgruppenfiltercb.Checked = False
                    End If
                    ' All grid selections are cleared before parsing so that only IDs in this
                    ' entry's stored lists end up marked.
                    For Each row As DataGridViewRow In bdklkundengruppengrid.Rows
                        row.Cells(1).Value = False
                    Next
                    For Each row As DataGridViewRow In bdklagrid.Rows
                        row.Cells(1).Value = False
                    Next
                    For Each row As DataGridViewRow In GroupGrid.Rows
                        row.Cells(1).Value = False
                    Next
                    ' Each stored ID list is scanned one character at a time: characters
                    ' accumulate in currentId until the decoded delimiter is reached, then every
                    ' grid row whose column 0 equals that ID is marked. For example, "12" +
                    ' delimiter + "7" + delimiter marks rows 12 and 7.
                    Dim position As Int32 = 0
                    Dim idList As String = reader(StringDecoder.Decode(""))
                    Dim currentId As String = StringDecoder.Decode("")
                    ' Only IDs followed by a delimiter are applied; characters after the last
                    ' delimiter stay in currentId and are discarded when the loop ends.
                    Do While position < idList.Length
                        If idList.Substring(position, 1) = StringDecoder.Decode("""") Then
                            For Each row As DataGridViewRow In bdklkundengruppengrid.Rows
                                If CLng(row.Cells(0).Value) = CLng(currentId) Then
                                    row.Cells(1).Value = True
                                End If
                            Next
                            ' Resetting after each delimiter keeps the next ID from being appended
                            ' to the previous one.
                            currentId = StringDecoder.Decode("")
                        Else
                            currentId = currentId + idList.Substring(position, 1)
                        End If
                        position = position + 1
                    Loop
                    position = 0
                    ' The same delimiter scan is repeated for the second grid, using a different
                    ' column of the same row.
                    idList = reader(StringDecoder.Decode(""))
                    currentId = StringDecoder.Decode("")
                    Do While position < idList.Length
                        If idList.Substring(position, 1) = StringDecoder.Decode("""") Then
                            For Each row As DataGridViewRow In bdklagrid.Rows
                                If CLng(row.Cells(0).Value) = CLng(currentId) Then
                                    row.Cells(1).Value = True
                                End If
                            Next
                            currentId = StringDecoder.Decode("")
                        Else
                            currentId = currentId + idList.Substring(position, 1)
                        End If
                        position = position + 1
                    Loop
                    position = 0
                    ' Third scan, for GroupGrid, with the same delimiter and matching rules.
                    idList = reader(StringDecoder.Decode(""))
                    currentId = StringDecoder.Decode("")
                    Do While position < idList.Length
                        If idList.Substring(position, 1) = StringDecoder.Decode("""") Then
                            For Each row As DataGridViewRow In GroupGrid.Rows
                                If CLng(row.Cells(0).Value) = CLng(currentId) Then
                                    row.Cells(1).Value = True
                                End If
                            Next
                            currentId = StringDecoder.Decode("")
                        Else
                            currentId = currentId + idList.Substring(position, 1)
                        End If
                        position = position + 1
                    Loop
                    ' A null date means no bound, so the checkbox is cleared and the picker keeps
                    ' its current value; otherwise only the date part of the stored value is
                    ' shown.
                    If IsDBNull(reader(StringDecoder.Decode(""))) Then
                        AgencyFromCheckBox.Checked = False
                    Else
                        AgencyFromCheckBox.Checked = True
                        bdklavonpicker.Value = CDate(reader(StringDecoder.Decode(""))).Date
                    End If
                    If IsDBNull(reader(StringDecoder.Decode(""))) Then
                        AgencyUntilCheckBox.Checked = False
                    Else
                        AgencyUntilCheckBox.Checked = True
                        bdklabispicker.Value = CDate(reader(StringDecoder.Decode(""))).Date
                    End If
                    If IsDBNull(reader(StringDecoder.Decode(""))) Then
                        GroupFromCheckBox.Checked = False
                    Else
                        GroupFromCheckBox.Checked = True
                        GroupFromPicker.Value = CDate(reader(StringDecoder.Decode(""))).Date
                    End If
                    If IsDBNull(reader(StringDecoder.Decode(""))) Then
                        GroupUntilCheckBox.Checked = False
                    Else
                        GroupUntilCheckBox.Checked = True
                        bdklgbispicker.Value = CDate(reader(StringDecoder.Decode(""))).Date
                    End If
                End While
                ' Reader and connection are closed only on the success path; an exception jumps
                ' straight to the catch block.
                reader.Close()
                connection.Close()
            Catch ex As Exception
                ' Any failure here, such as an unreachable server or a non-numeric ID, is
                ' reported, and the controls filled before the failure keep their new values.
                FormDataLoader.ReportError(ex)
            End Try
        End If

    End Sub


    ''' <summary>
    ''' Deletes the currently selected entry after a Yes/No confirmation, then reloads the entry
    ''' list from the database.
    ''' </summary>
    Private Sub DeleteEntry(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        ' The search box is reset before the confirmation dialog, so this happens even when the
        ' user answers No.
        FormDataLoader.ResetSearchBox()
        If ComponentFactory.Krypton.Toolkit.KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = DialogResult.Yes Then
            Try
                Dim connection As New SqlClient.SqlConnection
                Dim builder As New SqlClient.SqlConnectionStringBuilder
                Dim result As String = StringDecoder.Decode("")
                builder.DataSource = ServerName
                builder.InitialCatalog = DatabaseName
                builder.IntegratedSecurity = False
                builder.UserID = UserName
                builder.Password = Password
                connection.ConnectionString = builder.ConnectionString
                connection.Open()
                ' The delete targets the entry by its selected item text, concatenated into the
                ' command text the same way as in the load query.
                Dim command As New SqlClient.SqlCommand(StringDecoder.Decode("") + EntryComboBox.SelectedItem + StringDecoder.Decode("&"), connection)
                ' ExecuteNonQuery returns the affected row count, which is converted into the
                ' string result and not read afterwards.
                result = command.ExecuteNonQuery
                ' The combo is rebuilt from scratch: a fixed first item is added so that index 0
                ' remains the reset entry that the selection handler relies on.
                EntryComboBox.Items.Clear()
                EntryComboBox.Items.Add(StringDecoder.Decode(""))
                command = New SqlClient.SqlCommand(StringDecoder.Decode(""), connection)
                Dim reader As SqlClient.SqlDataReader = command.ExecuteReader()
                While reader.Read()
                    ' The command object is reused for the list query on the still-open
                    ' connection, and each returned name is added after the fixed first item.
                    EntryComboBox.Items.Add(reader(StringDecoder.Decode("jŢɯͤ")))
                End While
                reader.Close()
                ' Selecting index 0 raises SelectedIndexChanged, which runs the reset branch of
                ' OnEntrySelectionChanged and hides the delete button again.
                EntryComboBox.SelectedIndex = 0
                connection.Close()
            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            End Try
        End If
    End Sub

End Class
