' Saves the current filter settings of the customer list as a named profile in a SQL Server
' database. SaveProfile uses the caption of its own button to choose between two branches. Each
' branch checks the entered name with a query, then builds one SQL statement by joining decoded
' text fragments for every filter control in a fixed order, and runs it. The first branch then
' reloads EntryComboBox from the database and reselects the saved name, while the second only
' shows a message. ToggleGroupSelection, ToggleArticleSelection and NormalizeProfileName change
' the grid markers and the name that SaveProfile later reads.
Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit

Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Inverts column 1 of every selected row in GroupGrid. SaveProfile treats a row as marked when
    ''' CLng of that cell is -1, which is what True converts to, so toggling a row twice leaves it
    ''' where it started.
    ''' </summary>
    Private Sub ToggleGroupSelection(ByVal sender As Object, ByVal e As EventArgs)
        For Each row As DataGridViewRow In GroupGrid.SelectedRows
            row.Cells(1).Value = Not row.Cells(1).Value
        Next
    End Sub

    ''' <summary>
    ''' Same inversion as ToggleGroupSelection, but on the selected rows of bdklagrid, whose marked
    ''' ids SaveProfile collects into the second id list.
    ''' </summary>
    Private Sub ToggleArticleSelection(ByVal sender As Object, ByVal e As EventArgs)
        For Each row As DataGridViewRow In bdklagrid.SelectedRows
            row.Cells(1).Value = Not row.Cells(1).Value
        Next
    End Sub

    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a quoted SQL literal, for example
    ''' O'Neil becomes O''Neil. Convert.ToString turns Nothing into an empty string, so an empty
    ''' cell adds nothing.
    ''' </summary>
    Private Shared Function EscapeLiteral(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Both branches write the statement positionally: the fragments must stay in the same order
    ''' (name, customer scope, three tri-state boxes, group filter, customer-group ids, article
    ''' filters, article ids, group ids, four dates) or the values land in the wrong places.
    ''' </summary>
    Private Sub SaveProfile(ByVal sender As Object, ByVal e As EventArgs) _
        Handles bdkllsaendernbutton.Click
        ' Used only in comparisons with Checked, where it behaves exactly like the literal True.
        Dim trueValue As Boolean = True
        ' Runs before the connection is opened, so the search box is reset even if the save later
        ' fails.
        FormDataLoader.ResetSearchBox()
        Try
            Dim connection As New SqlConnection
            Dim builder As New SqlConnectionStringBuilder
            Dim sql As String
            Dim command As SqlCommand

            sql = StringDecoder.Decode("b")

            builder.DataSource = ServerName
            builder.InitialCatalog = DatabaseName
            ' With integrated security off, the UserID and Password set below are the credentials
            ' the connection uses.
            builder.IntegratedSecurity = False
            builder.UserID = UserName
            builder.Password = Password
            connection.ConnectionString = builder.ConnectionString

            ' This one open connection is shared by the name check, the write and the reload of
            ' the profile list.
            connection.Open()

            ' The button caption decides the mode: one caption takes the path that reloads the
            ' list afterwards, and any other caption takes the path that also appends the selected
            ' profile name.
            If bdkllsaendernbutton.Text = StringDecoder.Decode("d") Then

                ' When the entered name equals this decoded text, a message is shown and nothing
                ' is written.
                If EntryNameTextBox.Text = StringDecoder.Decode("e") Then
                    KryptonMessageBox.Show(StringDecoder.Decode("f"), StringDecoder.Decode("!"), MessageBoxButtons.OK)
                Else

                    ' The name is escaped by doubling its quotes. A scalar result greater than
                    ' zero counts as the name already existing, and the save is refused.
                    command = New SqlCommand(StringDecoder.Decode("h") & EntryNameTextBox.Text.Replace("'", "''") & StringDecoder.Decode("&"), connection)
                    If command.ExecuteScalar > 0 Then
                        KryptonMessageBox.Show(StringDecoder.Decode("j"), StringDecoder.Decode("!"), MessageBoxButtons.OK)
                    Else

                        sql = StringDecoder.Decode("l")
                        sql += StringDecoder.Decode("&") & EntryNameTextBox.Text.Replace("'", "''") & StringDecoder.Decode("&")

                        ' The radio maps in reverse to the checkboxes below: when it is not
                        ' checked, it appends the same fragment that a checked checkbox appends.
                        If bdklallekundenradio.Checked = False Then
                            sql += StringDecoder.Decode("o")
                        ElseIf bdklallekundenradio.Checked = trueValue Then
                            sql += StringDecoder.Decode("p")
                        End If

                        ' These three controls are tri-state, so each one writes one of three
                        ' values, with Indeterminate getting its own fragment.
                        Select Case ActiveCheckBox2.CheckState
                            Case System.Windows.Forms.CheckState.Checked : sql += StringDecoder.Decode("o")
                            Case System.Windows.Forms.CheckState.Unchecked : sql += StringDecoder.Decode("p")
                            Case System.Windows.Forms.CheckState.Indeterminate : sql += StringDecoder.Decode(")Ŋɖ͎э")
                        End Select

                        Select Case BlockedCheckBox.CheckState
                            Case System.Windows.Forms.CheckState.Checked : sql += StringDecoder.Decode("o")
                            Case System.Windows.Forms.CheckState.Unchecked : sql += StringDecoder.Decode("p")
                            Case System.Windows.Forms.CheckState.Indeterminate : sql += StringDecoder.Decode(")Ŋɖ͎э")
                        End Select

                        Select Case bdklagenturcb.CheckState
                            Case System.Windows.Forms.CheckState.Checked : sql += StringDecoder.Decode("o")
                            Case System.Windows.Forms.CheckState.Unchecked : sql += StringDecoder.Decode("p")
                            Case System.Windows.Forms.CheckState.Indeterminate : sql += StringDecoder.Decode(")Ŋɖ͎э")
                        End Select

                        ' This checkbox has only two cases, so exactly one of two fragments is
                        ' appended.
                        If bdklkundengruppenfiltercb.Checked = False Then
                            sql += StringDecoder.Decode("r")
                        Else
                            If bdklkundengruppenfiltercb.Checked = trueValue Then
                                sql += StringDecoder.Decode("s")
                            End If

                        End If

                        ' Builds the id list from column 0 of every marked row. For example, with
                        ' rows 4 and 7 marked, the list is the start text, then 4 plus the
                        ' separator, then 7 plus the separator, and the trailing separator is
                        ' kept. A False or empty marker converts to 0 and is skipped; text in a
                        ' marker cell that is not numeric makes CLng throw.
                        Dim idList As String = StringDecoder.Decode("b")
                        For Each row As DataGridViewRow In bdklkundengruppengrid.Rows
                            If CLng(row.Cells(1).Value) = -1 Then
                                idList += EscapeLiteral(row.Cells(0).Value) & StringDecoder.Decode("""")
                            End If
                        Next
                        ' The id list is enclosed between an opening and a closing fragment, so an
                        ' empty list still adds a well-formed item to the statement.
                        sql = sql + StringDecoder.Decode(".Ħ") + idList + StringDecoder.Decode("&")

                        ' Unlike the three tri-state boxes above, these two add no fragment when
                        ' Indeterminate, which shifts every later value in the statement.
                        If bdklartikelfiltercb.CheckState = CheckState.Checked Then
                            sql += StringDecoder.Decode("o")
                        ElseIf bdklartikelfiltercb.CheckState = CheckState.Unchecked Then
                            sql += StringDecoder.Decode("p")
                        End If
                        If bdklartikelgruppenfiltercb.CheckState = CheckState.Checked Then
                            sql += StringDecoder.Decode("o")
                        ElseIf bdklartikelgruppenfiltercb.CheckState = CheckState.Unchecked Then
                            sql += StringDecoder.Decode("p")
                        End If

                        ' The variable is reset before each grid, so the bdklagrid ids and the
                        ' GroupGrid ids form separate items, in that order.
                        idList = StringDecoder.Decode("b")
                        For Each row As DataGridViewRow In bdklagrid.Rows
                            If CLng(row.Cells(1).Value) = -1 Then
                                idList += EscapeLiteral(row.Cells(0).Value) & StringDecoder.Decode("""")
                            End If
                        Next
                        sql = sql + StringDecoder.Decode(".Ħ") + idList + StringDecoder.Decode("&")

                        idList = StringDecoder.Decode("b")
                        For Each row As DataGridViewRow In GroupGrid.Rows
                            If CLng(row.Cells(1).Value) = -1 Then
                                idList += EscapeLiteral(row.Cells(0).Value) & StringDecoder.Decode("""")
                            End If
                        Next
                        sql = sql + StringDecoder.Decode(".Ħ") + idList + StringDecoder.Decode("&")

                        ' Each date keeps only the first ten characters of the picker value's
                        ' text, which depends on the current culture's date format. An unchecked
                        ' box writes a fixed fragment in place of the date, so the statement
                        ' always receives four date items.
                        If AgencyFromCheckBox.Checked Then
                            sql += StringDecoder.Decode(".Ħ") + bdklavonpicker.Value.ToString.Substring(0, 10) + StringDecoder.Decode("&")
                        ElseIf AgencyFromCheckBox.Checked = False Then
                            sql += StringDecoder.Decode(")Ŋɖ͎э")
                        End If
                        If AgencyUntilCheckBox.Checked Then
                            sql += StringDecoder.Decode(".Ħ") + bdklabispicker.Value.ToString.Substring(0, 10) + StringDecoder.Decode("&")
                        ElseIf AgencyUntilCheckBox.Checked = False Then
                            sql += StringDecoder.Decode(")Ŋɖ͎э")
                        End If
                        If GroupFromCheckBox.Checked Then
                            sql += StringDecoder.Decode(".Ħ") + GroupFromPicker.Value.ToString.Substring(0, 10) + StringDecoder.Decode("&")
                        ElseIf GroupFromCheckBox.Checked = False Then
                            sql += StringDecoder.Decode(")Ŋɖ͎э")
                        End If
                        If GroupUntilCheckBox.Checked Then
                            sql += StringDecoder.Decode(".Ħ") + bdklgbispicker.Value.ToString.Substring(0, 10) + StringDecoder.Decode("&")
                        ElseIf GroupUntilCheckBox.Checked = False Then
                            sql += StringDecoder.Decode(")Ŋɖ͎э")
                        End If

                        ' The closing fragment completes the statement before it is executed.
                        sql += StringDecoder.Decode("(")

                        command = New SqlCommand(sql, connection)
                        sql = CStr(command.ExecuteNonQuery)

                        ' The entered name is copied here so it can be reselected after the combo
                        ' list is cleared and refilled.
                        Dim profileName As String = EntryNameTextBox.Text

                        EntryComboBox.Items.Clear()
                        Dim reader As SqlDataReader
                        ' The first list entry is the same decoded text that the name check
                        ' rejects, and the stored profile names follow in reader order.
                        EntryComboBox.Items.Add(StringDecoder.Decode("e"))
                        command = New SqlCommand(StringDecoder.Decode("y"), connection)
                        reader = command.ExecuteReader
                        While reader.Read()
                            EntryComboBox.Items.Add(reader(StringDecoder.Decode("jŢɯͤ")))
                        End While
                        reader.Close()
                        ' Selecting the copied name shows the newly saved profile, provided the
                        ' reload returned it.
                        EntryComboBox.SelectedItem = profileName
                    End If
                End If
            Else

                If EntryNameTextBox.Text = StringDecoder.Decode("e") Then
                    KryptonMessageBox.Show(StringDecoder.Decode("f"), StringDecoder.Decode("!"), MessageBoxButtons.OK)
                Else

                    command = New SqlCommand(StringDecoder.Decode("h") & EntryNameTextBox.Text.Replace("'", "''") & StringDecoder.Decode("&"), connection)
                    ' And evaluates both sides. The save is refused only when the name exists and
                    ' differs from the selected profile, so re-saving under the same name goes
                    ' through.
                    If command.ExecuteScalar > 0 And EntryNameTextBox.Text <> EntryComboBox.SelectedItem Then
                        KryptonMessageBox.Show(StringDecoder.Decode("j"), StringDecoder.Decode("!"), MessageBoxButtons.OK)
                    Else

                        ' This branch uses its own fragments for the name, the third checkbox
                        ' state, the unchecked cases and the list wrappers, but it appends the
                        ' values in the same order as the first branch.
                        sql = StringDecoder.Decode("l")
                        sql += StringDecoder.Decode("hŤɩͦпԦ") & EntryNameTextBox.Text.Replace("'", "''") & StringDecoder.Decode("&")

                        If bdklallekundenradio.Checked = False Then
                            sql += StringDecoder.Decode("o")
                        ElseIf bdklallekundenradio.Checked = trueValue Then
                            sql += StringDecoder.Decode("p")
                        End If

                        Select Case ActiveCheckBox2.CheckState
                            Case System.Windows.Forms.CheckState.Checked : sql += StringDecoder.Decode("o")
                            Case System.Windows.Forms.CheckState.Unchecked : sql += StringDecoder.Decode("p")
                            Case System.Windows.Forms.CheckState.Indeterminate : sql += StringDecoder.Decode("ar")
                        End Select

                        Select Case BlockedCheckBox.CheckState
                            Case System.Windows.Forms.CheckState.Checked : sql += StringDecoder.Decode("o")
                            Case System.Windows.Forms.CheckState.Unchecked : sql += StringDecoder.Decode("p")
                            Case System.Windows.Forms.CheckState.Indeterminate : sql += StringDecoder.Decode("ar")
                        End Select

                        Select Case bdklagenturcb.CheckState
                            Case System.Windows.Forms.CheckState.Checked : sql += StringDecoder.Decode("o")
                            Case System.Windows.Forms.CheckState.Unchecked : sql += StringDecoder.Decode("p")
                            Case System.Windows.Forms.CheckState.Indeterminate : sql += StringDecoder.Decode("ar")
                        End Select

                        If bdklkundengruppenfiltercb.Checked = False Then
                            sql += StringDecoder.Decode("ab")
                        Else
                            If bdklkundengruppenfiltercb.Checked = trueValue Then
                                sql += StringDecoder.Decode("ac")
                            End If

                        End If

                        Dim idList As String = StringDecoder.Decode("b")
                        For Each row As DataGridViewRow In bdklkundengruppengrid.Rows
                            If CLng(row.Cells(1).Value) = -1 Then
                                idList += EscapeLiteral(row.Cells(0).Value) & StringDecoder.Decode("""")
                            End If
                        Next
                        sql = sql + StringDecoder.Decode("ad") + idList & StringDecoder.Decode("&")

                        If bdklartikelfiltercb.CheckState = CheckState.Checked Then
                            sql += StringDecoder.Decode("o")
                        ElseIf bdklartikelfiltercb.CheckState = CheckState.Unchecked Then
                            sql += StringDecoder.Decode("p")
                        End If
                        If bdklartikelgruppenfiltercb.CheckState = CheckState.Checked Then
                            sql += StringDecoder.Decode("o")
                        ElseIf bdklartikelgruppenfiltercb.CheckState = CheckState.Unchecked Then
                            sql += StringDecoder.Decode("p")
                        End If

                        idList = StringDecoder.Decode("b")
                        For Each row As DataGridViewRow In bdklagrid.Rows
                            If CLng(row.Cells(1).Value) = -1 Then
                                idList += EscapeLiteral(row.Cells(0).Value) & StringDecoder.Decode("""")
                            End If
                        Next
                        sql = sql + StringDecoder.Decode("ae") + idList & StringDecoder.Decode("&")

                        idList = StringDecoder.Decode("b")
                        For Each row As DataGridViewRow In GroupGrid.Rows
                            If CLng(row.Cells(1).Value) = -1 Then
                                idList += EscapeLiteral(row.Cells(0).Value) & StringDecoder.Decode("""")
                            End If
                        Next
                        sql = sql + StringDecoder.Decode("ae") + idList & StringDecoder.Decode("&")

                        If AgencyFromCheckBox.Checked Then
                            sql += StringDecoder.Decode("ae") + bdklavonpicker.Value.ToString.Substring(0, 10) + StringDecoder.Decode("&")
                        ElseIf AgencyFromCheckBox.Checked = False Then
                            sql += StringDecoder.Decode("ab")
                        End If
                        If AgencyUntilCheckBox.Checked Then
                            sql += StringDecoder.Decode("ae") + bdklabispicker.Value.ToString.Substring(0, 10) + StringDecoder.Decode("&")
                        ElseIf AgencyUntilCheckBox.Checked = False Then
                            sql += StringDecoder.Decode("ab")
                        End If
                        If GroupFromCheckBox.Checked Then
                            sql += StringDecoder.Decode("ae") + GroupFromPicker.Value.ToString.Substring(0, 10) + StringDecoder.Decode("&")
                        ElseIf GroupFromCheckBox.Checked = False Then
                            sql += StringDecoder.Decode("ab")
                        End If
                        If GroupUntilCheckBox.Checked Then
                            sql += StringDecoder.Decode("ae") + bdklgbispicker.Value.ToString.Substring(0, 10) + StringDecoder.Decode("&")
                        ElseIf GroupUntilCheckBox.Checked = False Then
                            sql += StringDecoder.Decode("ab")
                        End If

                        ' Appends the escaped name currently selected in EntryComboBox as the last
                        ' item. The statement therefore carries both the entered name and the
                        ' selected name, which can differ when the profile is renamed.
                        sql += StringDecoder.Decode("b") + EscapeLiteral(EntryComboBox.SelectedItem) + StringDecoder.Decode("&")

                        command = New SqlCommand(sql, connection)
                        sql = CStr(command.ExecuteNonQuery)

                        ' This branch shows a message and, unlike the first branch, does not
                        ' rebuild EntryComboBox.
                        KryptonMessageBox.Show(StringDecoder.Decode("af"), StringDecoder.Decode("!"), MessageBoxButtons.OK)
                    End If
                End If
            End If

            connection.Close()
        Catch ex As Exception
            ' Any failure along the way, whether connecting, running the name check, converting a
            ' marker with CLng or executing the statement, lands here and is passed to
            ' ReportError.
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs when focus leaves the name box, which happens when clicking the save button, so
    ''' SaveProfile sees the text that FormDataLoader.RemoveAmpersands returned.
    ''' </summary>
    Private Sub NormalizeProfileName(ByVal sender As Object, ByVal e As EventArgs) _
        Handles EntryNameTextBox.Leave
        EntryNameTextBox.Text = FormDataLoader.RemoveAmpersands(EntryNameTextBox.Text)
    End Sub
End Class
