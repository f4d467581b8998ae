' Saves the state of the form's filter checkboxes, radio buttons and two selection grids as a
' named search record in the bdrsuche table. A single click handler opens a SQL Server connection,
' then branches on the button caption. For "Save New" it builds one statement from the typed name
' and the control states, runs it, and reloads ListSelectionCombo with every stored SuchName. For
' any other caption it builds a list of column assignments and ends it with a WHERE clause on the
' name selected in the combo. Both branches require a non-empty name that no other record uses,
' and any exception goes to FormDataLoader.ReportError.
Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit

Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Click handler for bdrllsaendernbutton; the button's caption, not a separate flag, decides
    ''' which statement is built, so changing that caption text elsewhere changes which branch runs
    ''' here.
    ''' </summary>
    Private Sub SaveLoanSettings(ByVal sender As Object, ByVal e As System.EventArgs) Handles bdrllsaendernbutton.Click
        ' Used only as the value compared against each radio button's Checked property in the
        ' ElseIf tests further down.
        Dim checkedValue As Boolean = True
        ' Runs before any validation, so the search box is reset even when the save is rejected
        ' for a missing or duplicate name.
        FormDataLoader.ResetSearchBox()
        Try
            ' The connection is opened once and shared by the duplicate check, the save statement
            ' and the combo reload; it is closed at the end of the Try block.
            Dim connection As SqlConnection = New SqlConnection()
            Dim builder As SqlConnectionStringBuilder = New SqlConnectionStringBuilder()
            Dim searchName, sqlText As String, count As Int64, command As SqlCommand, selection As String, reader As SqlDataReader

            sqlText = "" : count = 0

            ' SQL Server authentication is used with the form's stored credentials, so
            ' IntegratedSecurity is explicitly turned off and UserID and Password must be set.
            builder.DataSource = ServerName
            builder.InitialCatalog = DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = UserName
            builder.Password = Password

            connection.ConnectionString = builder.ConnectionString
            connection.Open()

            ' The exact caption "Save New" selects the branch that creates a record; every other
            ' caption, including an empty one, falls through to the branch that rewrites the
            ' selected record.
            If bdrllsaendernbutton.Text = "Save New" Then
                ' An empty name stops the save; the jump to EndInsert skips the statement and the
                ' combo reload but still reaches connection.Close below.
                If ListNameTextBox.Text = "" Then
                    KryptonMessageBox.Show("The local search must have a name.!", StringDecoder.Decode("!"), MessageBoxButtons.OK)
                    GoTo EndInsert
                End If

                ' ExecuteScalar returns the row count as an Object, and the comparison with 0
                ' relies on late-bound numeric conversion. Any existing record with the same name
                ' blocks a new one.
                command = New SqlCommand("SELECT COUNT(*) FROM bdrsuche where SuchName='" & ListNameTextBox.Text & StringDecoder.Decode("&"), connection)
                If command.ExecuteScalar() > 0 Then
                    KryptonMessageBox.Show("The local search with this name already exist!", StringDecoder.Decode("!"), MessageBoxButtons.OK)
                    GoTo EndInsert
                End If

                ' Clears the buffer before building the statement, so nothing from the count query
                ' text leaks into it.
                sqlText = ""

                ' The statement starts with a decoded prefix, the typed name and a decoded suffix;
                ' the fragments that follow are appended in a fixed order, so the control blocks
                ' must stay in this order.
                sqlText += StringDecoder.Decode("&") & ListNameTextBox.Text & StringDecoder.Decode("&")

                ' Each tri-state checkbox adds exactly one fragment, chosen by CheckState: Checked
                ' and Unchecked each have their own literal, and Indeterminate shares the decoded
                ' text used by every other Indeterminate case in this branch.
                Select Case ReversalCheckBox.CheckState
                    Case CheckState.Checked
                        sqlText += "Storno="")değ"""","
                    Case CheckState.Unchecked
                        sqlText += "Storno,"
                    Case CheckState.Indeterminate
                        sqlText += StringDecoder.Decode(")Ŋɖ͎э")
                End Select

                ' Same three-way pattern as the block above; the other checkbox blocks in this
                ' branch repeat it with their own column names.
                Select Case SettledCheckBox.CheckState
                    Case CheckState.Checked
                        sqlText += "Erledigt="")değ"""","
                    Case CheckState.Unchecked
                        sqlText += "Erledigt,"
                    Case CheckState.Indeterminate
                        sqlText += StringDecoder.Decode(")Ŋɖ͎э")
                End Select

                Select Case bdrllastschriftcb.CheckState
                    Case CheckState.Checked
                        sqlText += "Lastschrift="")değ"""","
                    Case CheckState.Unchecked
                        sqlText += "Lastschrift,"
                    Case CheckState.Indeterminate
                        sqlText += StringDecoder.Decode(")Ŋɖ͎э")
                End Select

                Select Case bdrlruecklastschriftcb.CheckState
                    Case CheckState.Checked
                        sqlText += "RuecklaStschrift="")değ"""","
                    Case CheckState.Unchecked
                        sqlText += "RuecklaStschrift,"
                    Case CheckState.Indeterminate
                        sqlText += StringDecoder.Decode(")Ŋɖ͎э")
                End Select

                Select Case UnpaidCheckBox.CheckState
                    Case CheckState.Checked
                        sqlText += "IstNichtBezahlt="")değ"""","
                    Case CheckState.Unchecked
                        sqlText += "IstNichtBezahlt,"
                    Case CheckState.Indeterminate
                        sqlText += StringDecoder.Decode(")Ŋɖ͎э")
                End Select

                Select Case PartialPaymentCheckBox.CheckState
                    Case CheckState.Checked
                        sqlText += "IstTeilzahlung="")değ"""","
                    Case CheckState.Unchecked
                        sqlText += "IstTeilzahlung,"
                    Case CheckState.Indeterminate
                        sqlText += StringDecoder.Decode(")Ŋɖ͎э")
                End Select

                Select Case FullyPaidCheckBox.CheckState
                    Case CheckState.Checked
                        sqlText += "IstKomplettbezahlt="")değ"""","
                    Case CheckState.Unchecked
                        sqlText += "IstKomplettbezahlt,"
                    Case CheckState.Indeterminate
                        sqlText += StringDecoder.Decode(")Ŋɖ͎э")
                End Select

                Select Case bdrlforderungsausfallcb.CheckState
                    Case CheckState.Checked
                        sqlText += "Forderungsausfall="")değ"""","
                    Case CheckState.Unchecked
                        sqlText += "Forderungsausfall,"
                    Case CheckState.Indeterminate
                        sqlText += StringDecoder.Decode(")Ŋɖ͎э")
                End Select

                Select Case ReminderFeesCheckBox.CheckState
                    Case CheckState.Checked
                        sqlText += "IstMahngebuehren="")değ"""","
                    Case CheckState.Unchecked
                        sqlText += "IstMahngebuehren,"
                    Case CheckState.Indeterminate
                        sqlText += StringDecoder.Decode(")Ŋɖ͎э")
                End Select

                Select Case CashDiscountCheckBox.CheckState
                    Case CheckState.Checked
                        sqlText += "IstSkonto="")değ"""","
                    Case CheckState.Unchecked
                        sqlText += "IstSkonto,"
                    Case CheckState.Indeterminate
                        sqlText += StringDecoder.Decode(")Ŋɖ͎э")
                End Select

                Select Case bdrlvertragsrechnungcb.CheckState
                    Case CheckState.Checked
                        sqlText += "Vertragsrechnung="")değ"""","
                    Case CheckState.Unchecked
                        sqlText += "Vertragsrechnung,"
                    Case CheckState.Indeterminate
                        sqlText += StringDecoder.Decode(")Ŋɖ͎э")
                End Select

                Select Case BookedCheckBox.CheckState
                    Case CheckState.Checked
                        sqlText += "Gebuchst="")değ"""","
                    Case CheckState.Unchecked
                        sqlText += "Gebuchst,"
                    Case CheckState.Indeterminate
                        sqlText += StringDecoder.Decode(")Ŋɖ͎э")
                End Select


                ' Dunning level is only filtered when DunningLevelCheckBox is ticked. Then the
                ' checked radio among the four adds its decoded fragment, and none is added if no
                ' radio is checked. When the box is unticked, the shared Indeterminate fragment is
                ' used instead.
                If DunningLevelCheckBox.Checked = True Then
                    If DunningLevel0Radio.Checked = True Then
                        sqlText += StringDecoder.Decode(".ı")
                    End If
                    If DunningLevel1Radio.Checked = True Then
                        sqlText += StringDecoder.Decode(".İ")
                    End If
                    If DunningLevel2Radio.Checked = True Then
                        sqlText += StringDecoder.Decode(".ĳ")
                    End If
                    If DunningLevel3Radio.Checked = True Then
                        sqlText += StringDecoder.Decode(".Ĳ")
                    End If
                Else
                    sqlText += StringDecoder.Decode(")Ŋɖ͎э")
                End If

                ' Only Checked and Unchecked are handled here, so an Indeterminate article filter
                ' checkbox adds no fragment at all.
                Select Case bdrlartikelfiltercb.CheckState
                    Case CheckState.Checked
                        sqlText += "Artikelfilter=""ħ"","
                    Case CheckState.Unchecked
                        sqlText += "Artikelfilter=""Ħ"","
                End Select

                Select Case bdrlartikelgruppenfiltercb.CheckState
                    Case CheckState.Checked
                        sqlText += "ArtikelGruppenfilter=""ħ"","
                    Case CheckState.Unchecked
                        sqlText += "ArtikelGruppenfilter=""Ħ"","
                End Select

                ' Collects the grid's selected rows into one string. Column 1 is the selection
                ' flag: a cell holding True passes because CLng(True) is -1, the value True
                ' compares equal to. Column 0 supplies the text.
                selection = ""
                For Each row As DataGridViewRow In bdrlagrid.Rows
                    If CLng(row.Cells(1).Value) = True Then
                        ' Every selected value, including the last, is followed by the decoded
                        ' separator; with rows "A" and "B" selected the result is "A", separator,
                        ' "B", separator.
                        selection += CStr(row.Cells(0).Value) & StringDecoder.Decode("""")
                    End If
                Next
                ' The joined selection is wrapped in a decoded prefix and suffix; an empty grid
                ' selection still writes the wrapper with nothing between.
                sqlText += StringDecoder.Decode(".Ħ") & selection & StringDecoder.Decode("&")

                ' Same collection for the article group grid, reusing the selection variable after
                ' resetting it.
                selection = ""
                For Each row As DataGridViewRow In ArticleGroupGrid.Rows
                    If CLng(row.Cells(1).Value) = True Then
                        selection += CStr(row.Cells(0).Value) & StringDecoder.Decode("""")
                    End If
                Next
                sqlText += StringDecoder.Decode(".Ħ") & selection & StringDecoder.Decode("&")

                ' Checked is either False or True, so exactly one of the two fragments is always
                ' added for each of these four radio buttons.
                If bdrlaexistiertradio.Checked = False Then
                    sqlText += "ArtikelExistiert=""ı"","
                ElseIf bdrlaexistiertradio.Checked = checkedValue Then
                    sqlText += "ArtikelExistiert=""ħ"","
                End If


                If bdrlaundradio.Checked = False Then
                    sqlText += "ArtikelUnd=""ı"","
                ElseIf bdrlaundradio.Checked = checkedValue Then
                    sqlText += "ArtikelUnd=""ħ"","
                End If


                If bdrlgexistiertradio.Checked = False Then
                    sqlText += "ArtikelGruppeExistiert=""ı"","
                ElseIf bdrlgexistiertradio.Checked = checkedValue Then
                    sqlText += "ArtikelGruppeExistiert=""ħ"","
                End If

                If bdrlgundradio.Checked = False Then
                    sqlText += "ArtikelGruppeUnd=""ı"","
                ElseIf bdrlgundradio.Checked = checkedValue Then
                    sqlText += "ArtikelGruppeUnd=""ħ"","
                End If

                ' Closes the statement with a decoded terminator before it is executed.
                sqlText += StringDecoder.Decode("(")
                command = New SqlCommand(sqlText, connection)
                ' The result of ExecuteNonQuery is stored back into sqlText and not used
                ' afterwards.
                sqlText = command.ExecuteNonQuery()

                ' The typed name is saved before the combo is cleared, so it can be reselected
                ' once the list is rebuilt.
                searchName = ListNameTextBox.Text
                ListSelectionCombo.Items.Clear()
                ' A blank first entry keeps a no-selection choice at the top of the list.
                ListSelectionCombo.Items.Add("")
                ' Reloads every stored search name, including the one just saved; the reader must
                ' be closed before the shared connection can run another command.
                command = New SqlCommand("SELECT SuchName FROM bdrSuche", connection)
                reader = command.ExecuteReader()
                While reader.Read()
                    ListSelectionCombo.Items.Add(reader(StringDecoder.Decode("jŢɯͤ")))
                End While
                reader.Close()
                ' Selecting the saved name makes the combo point at the new record, so a later
                ' click with a caption other than "Save New" targets it.
                ListSelectionCombo.SelectedItem = searchName

' Jump target for both validation failures in the create branch; control continues to the End If
' and then closes the connection.
EndInsert:

            Else
                ' The rewrite branch applies the same non-empty name rule, jumping to EndUpdate on
                ' failure.
                If ListNameTextBox.Text = "" Then
                    KryptonMessageBox.Show("The local search must have a name.!", StringDecoder.Decode("!"), MessageBoxButtons.OK)
                    GoTo EndUpdate
                End If

                command = New SqlCommand("SELECT COUNT(*) FROM bdrSuche where SuchName='" & ListNameTextBox.Text & StringDecoder.Decode("&"), connection)
                ' A match is only rejected when the typed name differs from the selected one, so
                ' keeping the current name passes while renaming onto another record's name fails.
                ' Because And is not short-circuiting, the count query runs in both cases.
                If command.ExecuteScalar() > 0 And ListNameTextBox.Text <> ListSelectionCombo.SelectedItem Then
                    KryptonMessageBox.Show("The local search with this name already exist!", StringDecoder.Decode("!"), MessageBoxButtons.OK)
                    GoTo EndUpdate
                End If

                ' Starts the statement with a decoded prefix, the typed name and a decoded suffix.
                ' This lets a rename write the new name while the WHERE clause below still matches
                ' the old one.
                sqlText = "" : sqlText += StringDecoder.Decode("hŤɩͦпԦ") & ListNameTextBox.Text & StringDecoder.Decode("&")

                ' In this branch every tri-state checkbox writes an explicit assignment: the
                ' column name, an equals sign, the value in double quotes and a trailing comma.
                ' Indeterminate writes its own quoted value, so all three states are stored.
                Select Case ReversalCheckBox.CheckState
                    Case CheckState.Checked
                        sqlText += "Storno=""ħ"","
                    Case CheckState.Unchecked
                        sqlText += "Storno=""Ħ"","
                    Case CheckState.Indeterminate
                        sqlText += "Storno="")Ŋɖ͎э"""","
                End Select

                Select Case SettledCheckBox.CheckState
                    Case CheckState.Checked
                        sqlText += "Erledigt=""ħ"","
                    Case CheckState.Unchecked
                        sqlText += "Erledigt=""Ħ"","
                    Case CheckState.Indeterminate
                        sqlText += "Erledigt="")Ŋɖ͎э"""","
                End Select

                Select Case bdrllastschriftcb.CheckState
                    Case CheckState.Checked
                        sqlText += "Lastschrift=""ħ"","
                    Case CheckState.Unchecked
                        sqlText += "Lastschrift=""Ħ"","
                    Case CheckState.Indeterminate
                        sqlText += "Lastschrift="")Ŋɖ͎э"""","
                End Select

                Select Case bdrlruecklastschriftcb.CheckState
                    Case CheckState.Checked
                        sqlText += "RuecklaStschrift=""ħ"","
                    Case CheckState.Unchecked
                        sqlText += "RuecklaStschrift=""Ħ"","
                    Case CheckState.Indeterminate
                        sqlText += "RuecklaStschrift="")Ŋɖ͎э"""","
                End Select

                Select Case UnpaidCheckBox.CheckState
                    Case CheckState.Checked
                        sqlText += "IstNichtBezahlt=""ħ"","
                    Case CheckState.Unchecked
                        sqlText += "IstNichtBezahlt=""Ħ"","
                    Case CheckState.Indeterminate
                        sqlText += "IstNichtBezahlt="")Ŋɖ͎э"""","
                End Select

                Select Case PartialPaymentCheckBox.CheckState
                    Case CheckState.Checked
                        sqlText += "IstTeilzahlung=""ħ"","
                    Case CheckState.Unchecked
                        sqlText += "IstTeilzahlung=""Ħ"","
                    Case CheckState.Indeterminate
                        sqlText += "IstTeilzahlung="")Ŋɖ͎э"""","
                End Select

                Select Case FullyPaidCheckBox.CheckState
                    Case CheckState.Checked
                        sqlText += "IstKomplettbezahlt=""ħ"","
                    Case CheckState.Unchecked
                        sqlText += "IstKomplettbezahlt=""Ħ"","
                    Case CheckState.Indeterminate
                        sqlText += "IstKomplettbezahlt="")Ŋɖ͎э"""","
                End Select

                Select Case bdrlforderungsausfallcb.CheckState
                    Case CheckState.Checked
                        sqlText += "Forderungsausfall=""ħ"","
                    Case CheckState.Unchecked
                        sqlText += "Forderungsausfall=""Ħ"","
                    Case CheckState.Indeterminate
                        sqlText += "Forderungsausfall="")Ŋɖ͎э"""","
                End Select


                Select Case ReminderFeesCheckBox.CheckState
                    Case CheckState.Checked
                        sqlText += "IstMahngebuehren=""ħ"","
                    Case CheckState.Unchecked
                        sqlText += "IstMahngebuehren=""Ħ"","
                    Case CheckState.Indeterminate
                        sqlText += "IstMahngebuehren="")Ŋɖ͎э"""","
                End Select


                Select Case CashDiscountCheckBox.CheckState
                    Case CheckState.Checked
                        sqlText += "IstSkonto=""ħ"","
                    Case CheckState.Unchecked
                        sqlText += "IstSkonto=""Ħ"","
                    Case CheckState.Indeterminate
                        sqlText += "IstSkonto="")Ŋɖ͎э"""","
                End Select


                Select Case bdrlvertragsrechnungcb.CheckState
                    Case CheckState.Checked
                        sqlText += "Vertragsrechnung=""ħ"","
                    Case CheckState.Unchecked
                        sqlText += "Vertragsrechnung=""Ħ"","
                    Case CheckState.Indeterminate
                        sqlText += "Vertragsrechnung="")Ŋɖ͎э"""","
                End Select


                Select Case BookedCheckBox.CheckState
                    Case CheckState.Checked
                        sqlText += "Gebuchst=""ħ"","
                    Case CheckState.Unchecked
                        sqlText += "Gebuchst=""Ħ"","
                    Case CheckState.Indeterminate
                        sqlText += "Gebuchst="")Ŋɖ͎э"""","
                End Select


                ' When dunning is filtered, only the checked radio writes a Mahnshufe assignment,
                ' and nothing is written if none is checked. When it is not filtered, the
                ' assignment gets the same value used for Indeterminate checkboxes.
                If DunningLevelCheckBox.Checked = True Then
                    If DunningLevel0Radio.Checked = True Then
                        sqlText += "Mahnshufe=""ı"","
                    End If
                    If DunningLevel1Radio.Checked = True Then
                        sqlText += "Mahnshufe=""İ"","
                    End If
                    If DunningLevel2Radio.Checked = True Then
                        sqlText += "Mahnshufe=""ĳ"","
                    End If
                    If DunningLevel3Radio.Checked = True Then
                        sqlText += "Mahnshufe=""Ĳ"","
                    End If
                Else
                    sqlText += "Mahnshufe="")Ŋɖ͎э"""","
                End If


                ' As in the create branch, an Indeterminate article filter checkbox writes no
                ' assignment and leaves that column out of the statement.
                Select Case bdrlartikelfiltercb.CheckState
                    Case CheckState.Checked
                        sqlText += "Artikelfilter=""ħ"","
                    Case CheckState.Unchecked
                        sqlText += "Artikelfilter=""Ħ"","
                End Select

                Select Case bdrlartikelgruppenfiltercb.CheckState
                    Case CheckState.Checked
                        sqlText += "ArtikelGruppenfilter=""ħ"","
                    Case CheckState.Unchecked
                        sqlText += "ArtikelGruppenfilter=""Ħ"","
                End Select

                ' Builds the same separator-terminated list of selected rows as in the create
                ' branch, here written as a quoted Artikel assignment.
                selection = ""
                For Each row As DataGridViewRow In bdrlagrid.Rows
                    If CLng(row.Cells(1).Value) = True Then
                        selection += CStr(row.Cells(0).Value) & StringDecoder.Decode("""")
                    End If
                Next
                sqlText += "Artikel=""" & selection & StringDecoder.Decode("&")


                selection = ""
                For Each row As DataGridViewRow In ArticleGroupGrid.Rows
                    If CLng(row.Cells(1).Value) = True Then
                        selection += CStr(row.Cells(0).Value) & StringDecoder.Decode("""")
                    End If
                Next
                ' The group selection becomes the ArtikelGruppen assignment, closed by the decoded
                ' suffix like the article list.
                sqlText += "ArtikelGruppen=""" & selection & StringDecoder.Decode("&")

                ' Each of these four radio buttons always writes one assignment, with one value
                ' for unchecked and another for checked.
                If bdrlaexistiertradio.Checked = False Then
                    sqlText += "ArtikelExistiert=""ı"","
                ElseIf bdrlaexistiertradio.Checked = checkedValue Then
                    sqlText += "ArtikelExistiert=""ħ"","
                End If


                If bdrlaundradio.Checked = False Then
                    sqlText += "ArtikelUnd=""ı"","
                ElseIf bdrlaundradio.Checked = checkedValue Then
                    sqlText += "ArtikelUnd=""ħ"","
                End If


                If bdrlgexistiertradio.Checked = False Then
                    sqlText += "ArtikelGruppeExistiert=""ı"","
                ElseIf bdrlgexistiertradio.Checked = checkedValue Then
                    sqlText += "ArtikelGruppeExistiert=""ħ"","
                End If

                If bdrlgundradio.Checked = False Then
                    sqlText += "ArtikelGruppeUnd=""ı"","
                ElseIf bdrlgundradio.Checked = checkedValue Then
                    sqlText += "ArtikelGruppeUnd=""ħ"","
                End If

                ' The record to change is found by the combo's selected name, not the text box, so
                ' the selected entry is the one rewritten even after a rename.
                sqlText += "WHERE SuchName=""" + ListSelectionCombo.SelectedItem + StringDecoder.Decode("&")

                command = New SqlCommand(sqlText, connection)
                sqlText = command.ExecuteNonQuery()
                ' The confirmation is shown whenever the statement runs without throwing; the
                ' combo list is not reloaded in this branch.
                KryptonMessageBox.Show("The Local Search was modified successfully.!", StringDecoder.Decode("!"), MessageBoxButtons.OK)
' Jump target for both validation failures in the rewrite branch; no message beyond the validation
' warning is shown.
EndUpdate:
            End If

            ' Reached after either branch, including early jumps to EndInsert or EndUpdate.
            connection.Close()
        Catch ex As Exception
            ' Any exception from opening the connection, running a command or converting a grid
            ' cell ends the handler and is passed to FormDataLoader.ReportError.
            FormDataLoader.ReportError(ex)
        End Try

    End Sub

End Class
