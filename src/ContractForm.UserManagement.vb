Imports System.Data
Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit


Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every selection change of nvgrid and copies the tblbediener row whose id is in the
    ''' first selected cell into the user editor. AutoRefresh is false for the whole load, so
    ''' handlers that check it do not react to the programmatic updates. It is set true again at the
    ''' end even when the load failed, because the empty Catch swallows every error.
    ''' </summary>
    Private Sub LoadSelectedUser(ByVal sender As Object, ByVal e As System.EventArgs) Handles nvgrid.SelectionChanged

        AutoRefresh = False

        Try

            Dim SQLconn As New SqlClient.SqlConnection
            Dim SQLcmd As SqlCommand
            Dim connStringBuilder As New SqlConnectionStringBuilder
            Dim intry As Long
            ' Verbindug zum SQL Server herstellen
            With connStringBuilder
                .DataSource = ServerName
                .InitialCatalog = DatabaseName
                .IntegratedSecurity = False
                .UserID = UserName
                .Password = Password
            End With

            SQLconn.ConnectionString = connStringBuilder.ConnectionString
            SQLconn.Open()


            ' The id comes from cell 0 of the selected row, the same cell that DeleteSelectedUser
            ' and SaveUser use.
            SQLcmd = New SqlCommand("SELECT * FROM tblbediener WHERE id = " & nvgrid.SelectedCells.Item(0).Value.ToString, SQLconn)
            Dim aaa As SqlDataReader = SQLcmd.ExecuteReader()

            ' Each returned row overwrites the controls, so if several rows came back the last one
            ' read would win.
            While aaa.Read()
                ' A row whose compared column holds "admin" gets a reduced view. The master data
                ' group, the rights group and the delete button are hidden, and only the two
                ' password boxes are filled. SaveUser chooses a password-only update whenever
                ' nvlogintb is not visible.
                If aaa(StringDecoder.Decode("iūɤͫѯ")) = "admin" Then
                    nvstammgroup.Visible = False
                    nvrechtegroup.Visible = False
                    nvloeschenbutton.Visible = False
                    ' MapAndReverse is called with False here on the stored passwort and with True
                    ' in SaveUser before writing, and both password boxes receive the same text.
                    PasswordTextBox.Text = FormDataLoader.MapAndReverse(CType(aaa("passwort"), String), False)
                    ConfirmPasswordTextBox.Text = FormDataLoader.MapAndReverse(CType(aaa("passwort"), String), False)
                Else
                    nvstammgroup.Visible = True
                    nvrechtegroup.Visible = True
                    nvloeschenbutton.Visible = True
                    nvlogintb.Text = aaa(StringDecoder.Decode("iūɤͫѯ"))
                    nvntlogintb.Text = aaa("ntlogin")
                    LastNameTextBox.Text = aaa(StringDecoder.Decode("jŢɯͤ"))
                    FirstNameTextBox.Text = aaa("vorname")
                    PasswordTextBox.Text = FormDataLoader.MapAndReverse(CType(aaa("passwort"), String), False)
                    ConfirmPasswordTextBox.Text = FormDataLoader.MapAndReverse(CType(aaa("passwort"), String), False)
                    ' The active box is ticked only when that column equals the decoded value; any
                    ' other value clears it.
                    If aaa(StringDecoder.Decode("důɷͫѷ")) = StringDecoder.Decode("Pűɷͤ") Then
                        ActiveCheckBox3.Checked = True
                    Else
                        ActiveCheckBox3.Checked = False
                    End If

                    ' intry holds the stored rights number. Each checkbox below is set from
                    ' IsFeatureBitSet at one position, and that position n matches the value 2^n
                    ' that GetPermissionFlags adds for the same checkbox. Positions 0 to 7 go to
                    ' OptionCheckBox controls.
                    intry = CType(aaa(StringDecoder.Decode("kť")), Long)

                    If FormDataLoader.IsFeatureBitSet(intry, 0) Then
                        OptionCheckBox00.Checked = True
                    Else
                        OptionCheckBox00.Checked = False
                    End If

                    If FormDataLoader.IsFeatureBitSet(intry, 1) Then
                        OptionCheckBox01.Checked = True
                    Else
                        OptionCheckBox01.Checked = False
                    End If

                    If FormDataLoader.IsFeatureBitSet(intry, 2) Then
                        OptionCheckBox02.Checked = True
                    Else
                        OptionCheckBox02.Checked = False
                    End If

                    If FormDataLoader.IsFeatureBitSet(intry, 3) Then
                        OptionCheckBox03.Checked = True
                    Else
                        OptionCheckBox03.Checked = False
                    End If

                    If FormDataLoader.IsFeatureBitSet(intry, 4) Then
                        OptionCheckBox04.Checked = True
                    Else
                        OptionCheckBox04.Checked = False
                    End If

                    If FormDataLoader.IsFeatureBitSet(intry, 5) Then
                        OptionCheckBox05.Checked = True
                    Else
                        OptionCheckBox05.Checked = False
                    End If

                    If FormDataLoader.IsFeatureBitSet(intry, 6) Then
                        OptionCheckBox06.Checked = True
                    Else
                        OptionCheckBox06.Checked = False
                    End If

                    If FormDataLoader.IsFeatureBitSet(intry, 7) Then
                        OptionCheckBox07.Checked = True
                    Else
                        OptionCheckBox07.Checked = False
                    End If

                    ' From position 8 the PermissionCheckBox series starts, and the number in each
                    ' control's name equals the position passed.
                    If FormDataLoader.IsFeatureBitSet(intry, 8) Then
                        PermissionCheckBox08.Checked = True
                    Else
                        PermissionCheckBox08.Checked = False
                    End If

                    If FormDataLoader.IsFeatureBitSet(intry, 9) Then
                        PermissionCheckBox09.Checked = True
                    Else
                        PermissionCheckBox09.Checked = False
                    End If

                    If FormDataLoader.IsFeatureBitSet(intry, 10) Then
                        PermissionCheckBox10.Checked = True
                    Else
                        PermissionCheckBox10.Checked = False
                    End If

                    If FormDataLoader.IsFeatureBitSet(intry, 11) Then
                        PermissionCheckBox11.Checked = True
                    Else
                        PermissionCheckBox11.Checked = False
                    End If

                    If FormDataLoader.IsFeatureBitSet(intry, 12) Then
                        PermissionCheckBox12.Checked = True
                    Else
                        PermissionCheckBox12.Checked = False
                    End If

                    If FormDataLoader.IsFeatureBitSet(intry, 13) Then
                        PermissionCheckBox13.Checked = True
                    Else
                        PermissionCheckBox13.Checked = False
                    End If

                    If FormDataLoader.IsFeatureBitSet(intry, 14) Then
                        PermissionCheckBox14.Checked = True
                    Else
                        PermissionCheckBox14.Checked = False
                    End If

                    If FormDataLoader.IsFeatureBitSet(intry, 15) Then
                        PermissionCheckBox15.Checked = True
                    Else
                        PermissionCheckBox15.Checked = False
                    End If

                    If FormDataLoader.IsFeatureBitSet(intry, 16) Then
                        PermissionCheckBox16.Checked = True
                    Else
                        PermissionCheckBox16.Checked = False
                    End If

                    If FormDataLoader.IsFeatureBitSet(intry, 17) Then
                        PermissionCheckBox17.Checked = True
                    Else
                        PermissionCheckBox17.Checked = False
                    End If

                    If FormDataLoader.IsFeatureBitSet(intry, 18) Then
                        PermissionCheckBox18.Checked = True
                    Else
                        PermissionCheckBox18.Checked = False
                    End If

                    If FormDataLoader.IsFeatureBitSet(intry, 19) Then
                        PermissionCheckBox19.Checked = True
                    Else
                        PermissionCheckBox19.Checked = False
                    End If

                    If FormDataLoader.IsFeatureBitSet(intry, 20) Then
                        PermissionCheckBox20.Checked = True
                    Else
                        PermissionCheckBox20.Checked = False
                    End If

                    If FormDataLoader.IsFeatureBitSet(intry, 21) Then
                        PermissionCheckBox21.Checked = True
                    Else
                        PermissionCheckBox21.Checked = False
                    End If

                    If FormDataLoader.IsFeatureBitSet(intry, 22) Then
                        PermissionCheckBox22.Checked = True
                    Else
                        PermissionCheckBox22.Checked = False
                    End If

                    If FormDataLoader.IsFeatureBitSet(intry, 23) Then
                        PermissionCheckBox23.Checked = True
                    Else
                        PermissionCheckBox23.Checked = False
                    End If

                    If FormDataLoader.IsFeatureBitSet(intry, 24) Then
                        PermissionCheckBox24.Checked = True
                    Else
                        PermissionCheckBox24.Checked = False
                    End If

                    If FormDataLoader.IsFeatureBitSet(intry, 25) Then
                        PermissionCheckBox25.Checked = True
                    Else
                        PermissionCheckBox25.Checked = False
                    End If

                    If FormDataLoader.IsFeatureBitSet(intry, 26) Then
                        PermissionCheckBox26.Checked = True
                    Else
                        PermissionCheckBox26.Checked = False
                    End If

                    If FormDataLoader.IsFeatureBitSet(intry, 27) Then
                        PermissionCheckBox27.Checked = True
                    Else
                        PermissionCheckBox27.Checked = False
                    End If

                    If FormDataLoader.IsFeatureBitSet(intry, 28) Then
                        PermissionCheckBox28.Checked = True
                    Else
                        PermissionCheckBox28.Checked = False
                    End If

                    If FormDataLoader.IsFeatureBitSet(intry, 29) Then
                        PermissionCheckBox29.Checked = True
                    Else
                        PermissionCheckBox29.Checked = False
                    End If

                    ' Position 30 belongs to OptionCheckBox30, matching 1048576 * 1024 = 2^30 in
                    ' GetPermissionFlags.
                    If FormDataLoader.IsFeatureBitSet(intry, 30) Then
                        OptionCheckBox30.Checked = True
                    Else
                        OptionCheckBox30.Checked = False
                    End If
                End If


            End While
            aaa.Close()


            SQLconn.Close()

            ' After a load that did not throw, the editor is in view mode: save and cancel are
            ' hidden and new is shown. SaveUser treats a visible nvneubutton as editing an
            ' existing user.
            nvspeichernbutton.Visible = False
            nvabbrechenbutton.Visible = False
            nvneubutton.Visible = True


        Catch ex As Exception

        End Try


        AutoRefresh = True
    End Sub

    ''' <summary>
    ''' Switches to create mode. Hiding nvneubutton makes SaveUser take the INSERT branch, and
    ''' hiding the grid keeps the user from changing the selection while typing. Delete is hidden
    ''' because no row exists yet.
    ''' </summary>
    Private Sub PrepareNewUser(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nvneubutton.Click
        FormDataLoader.ResetSearchBox()

        nvneubutton.Visible = False
        nvabbrechenbutton.Visible = True
        nvspeichernbutton.Visible = True
        nvloeschenbutton.Visible = False
        nvstammgroup.Visible = True
        nvrechtegroup.Visible = True
        nvlogintb.Text = StringDecoder.Decode("")
        nvntlogintb.Text = StringDecoder.Decode("")
        LastNameTextBox.Text = StringDecoder.Decode("")
        FirstNameTextBox.Text = StringDecoder.Decode("")
        PasswordTextBox.Text = StringDecoder.Decode("")
        ConfirmPasswordTextBox.Text = StringDecoder.Decode("")
        ' A new user starts as active.
        ActiveCheckBox3.Checked = True

        nvgrid.Visible = False

        ' AutoRefresh is false while all 31 rights boxes are unticked, so any handler that checks
        ' it ignores these changes; it is set back to true afterwards.
        AutoRefresh = False
        OptionCheckBox00.Checked = False
        OptionCheckBox01.Checked = False
        OptionCheckBox02.Checked = False
        OptionCheckBox03.Checked = False
        OptionCheckBox04.Checked = False
        OptionCheckBox05.Checked = False
        OptionCheckBox06.Checked = False
        OptionCheckBox07.Checked = False
        PermissionCheckBox08.Checked = False
        PermissionCheckBox09.Checked = False
        PermissionCheckBox10.Checked = False
        PermissionCheckBox11.Checked = False
        PermissionCheckBox12.Checked = False
        PermissionCheckBox13.Checked = False
        PermissionCheckBox14.Checked = False
        OptionCheckBox30.Checked = False


        PermissionCheckBox15.Checked = False
        PermissionCheckBox16.Checked = False
        PermissionCheckBox17.Checked = False
        PermissionCheckBox18.Checked = False
        PermissionCheckBox19.Checked = False
        PermissionCheckBox20.Checked = False
        PermissionCheckBox21.Checked = False
        PermissionCheckBox22.Checked = False
        PermissionCheckBox23.Checked = False
        PermissionCheckBox24.Checked = False
        PermissionCheckBox25.Checked = False

        PermissionCheckBox26.Checked = False
        PermissionCheckBox27.Checked = False
        PermissionCheckBox28.Checked = False
        PermissionCheckBox29.Checked = False

        AutoRefresh = True
        nvlogintb.Select()
    End Sub

    ''' <summary>
    ''' Leaves create mode by showing the grid again and reloading its rows through LoadGridRows;
    ''' button visibility is not changed here.
    ''' </summary>
    Private Sub ShowGrid(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nvabbrechenbutton.Click
        FormDataLoader.ResetSearchBox()

        nvgrid.Visible = True
        FormDataLoader.LoadGridRows()
    End Sub

    ''' <summary>
    ''' Asks for confirmation using the name in cell 1 of the selection. On Yes, it deletes the
    ''' tblbediener row whose id is in cell 0.
    ''' </summary>
    Private Sub DeleteSelectedUser(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nvloeschenbutton.Click
        FormDataLoader.ResetSearchBox()

        If KryptonMessageBox.Show("Soll der Nutzer " & nvgrid.SelectedCells.Item(1).Value.ToString & " gelöscht werden?", StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            Try

                Dim SQLconn As New SqlClient.SqlConnection
                Dim SQLcmd As SqlCommand
                Dim SQLstr As String
                Dim connStringBuilder As New SqlConnectionStringBuilder
                ' Verbindug zum SQL Server herstellen
                With connStringBuilder
                    .DataSource = ServerName
                    .InitialCatalog = DatabaseName
                    .IntegratedSecurity = False
                    .UserID = UserName
                    .Password = Password
                End With

                SQLconn.ConnectionString = connStringBuilder.ConnectionString
                SQLconn.Open()


                SQLcmd = New SqlCommand("DELETE FROM tblbediener WHERE id = " & nvgrid.SelectedCells.Item(0).Value.ToString, SQLconn)
                SQLstr = SQLcmd.ExecuteNonQuery()


                SQLconn.Close()

            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            End Try
            ' The grid is reloaded after every Yes, even when the delete failed and was reported,
            ' because this call sits outside the Try.
            FormDataLoader.LoadGridRows()
        End If
    End Sub

    ''' <summary>
    ''' Writes the editor back to tblbediener. A visible nvneubutton means an existing user is being
    ''' edited, with the id taken from cell 0 of the selection. A hidden one means PrepareNewUser
    ''' put the form in create mode, and a new row is inserted. Either way the grid is reloaded and
    ''' the row whose id is in iadressBENUTZER is selected again.
    ''' </summary>
    Private Sub SaveUser(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nvspeichernbutton.Click
        ' Holds the edited user's id or, after an insert, the id read back from the table. It
        ' stays 0 when the insert branch stops at one of its checks.
        Dim iadressBENUTZER As Long

        FormDataLoader.ResetSearchBox()


        Try

            Dim SQLconn As New SqlClient.SqlConnection
            Dim SQLcmd As SqlCommand
            Dim SQLstr As String
            Dim connStringBuilder As New SqlConnectionStringBuilder
            ' Verbindug zum SQL Server herstellen
            With connStringBuilder
                .DataSource = ServerName
                .InitialCatalog = DatabaseName
                .IntegratedSecurity = False
                .UserID = UserName
                .Password = Password
            End With

            SQLconn.ConnectionString = connStringBuilder.ConnectionString
            SQLconn.Open()

            If nvneubutton.Visible = True Then
                iadressBENUTZER = CType(nvgrid.SelectedCells.Item(0).Value, Long)

                ' The UPDATE sets ResetCount to itself, so no data changes. It runs only for the
                ' affected-row count that ExecuteNonQuery returns, which is the number of other
                ' users (id <> @id) that already have this login. Any count above 0 blocks the
                ' save.
                SQLcmd = New SqlCommand("UPDATE tblbediener SET ResetCount = ResetCount WHERE login = @login AND id <> @id", SQLconn)
                SQLcmd.Parameters.AddWithValue("@login", nvlogintb.Text)
                SQLcmd.Parameters.AddWithValue("@id", iadressBENUTZER)
                If SQLcmd.ExecuteNonQuery() > 0 Then
                    KryptonMessageBox.Show("Dieser Login ist schon vergeben!")
                Else
                    ' Same no-op UPDATE for ntlogin. The ntlogin <> '' condition means an empty
                    ' ntlogin never counts as a clash, so several users may leave it blank.
                    SQLcmd = New SqlCommand("UPDATE tblbediener SET ResetCount = ResetCount WHERE ntlogin <> '' AND ntlogin = @ntlogin AND id <> @id", SQLconn)
                    SQLcmd.Parameters.AddWithValue("@ntlogin", nvntlogintb.Text)
                    SQLcmd.Parameters.AddWithValue("@id", iadressBENUTZER)
                    If SQLcmd.ExecuteNonQuery() > 0 Then
                        KryptonMessageBox.Show("Dieser NT-Login ist schon vergeben!")
                    ElseIf PasswordTextBox.Text <> ConfirmPasswordTextBox.Text Then
                        KryptonMessageBox.Show("Die Passwörter stimmen nicht überein!")
                    ElseIf nvlogintb.Visible = True Then
                        SQLstr = "UPDATE tblbediener SET "
                        SQLstr = SQLstr & "login = '" & nvlogintb.Text & "', ntlogin = '" & nvntlogintb.Text & StringDecoder.Decode("&")
                        SQLstr = SQLstr & ", name = '" & LastNameTextBox.Text & "', vorname = '" & FirstNameTextBox.Text & StringDecoder.Decode("&")
                        ' The stored password is MapAndReverse with True applied to the typed
                        ' text, the counterpart of the False call in LoadSelectedUser.
                        SQLstr = SQLstr & ", passwort = '" & FormDataLoader.MapAndReverse(PasswordTextBox.Text, True) & StringDecoder.Decode("&")

                        If ActiveCheckBox3.Checked = True Then
                            SQLstr = SQLstr & StringDecoder.Decode(" = ")
                        Else
                            SQLstr = SQLstr & StringDecoder.Decode(" ()= ")
                        End If


                        ' rechte receives the number from GetPermissionFlags as a plain numeric
                        ' literal.
                        SQLstr = SQLstr & ", rechte = " & GetPermissionFlags().ToString & StringDecoder.Decode(") = ") & iadressBENUTZER.ToString


                        SQLcmd = New SqlCommand(SQLstr, SQLconn)
                        SQLstr = SQLcmd.ExecuteNonQuery()
                    Else
                        SQLstr = "UPDATE tblbediener SET "
                        SQLstr = SQLstr & "passwort = '" & FormDataLoader.MapAndReverse(PasswordTextBox.Text, True) & StringDecoder.Decode("&")
                        ' The password-only update targets the same id taken from the selection.
                        SQLstr = SQLstr & " WHERE id = " & iadressBENUTZER.ToString

                        SQLcmd = New SqlCommand(SQLstr, SQLconn)
                        SQLstr = SQLcmd.ExecuteNonQuery()
                    End If
                End If

            Else


                ' A new row has no id to exclude, so any existing row with the same login blocks
                ' the insert; the count again comes from a no-op UPDATE.
                SQLcmd = New SqlCommand("UPDATE tblbediener SET ResetCount = ResetCount WHERE login = '" & nvlogintb.Text & StringDecoder.Decode("&"), SQLconn)
                If SQLcmd.ExecuteNonQuery() > 0 Then
                    KryptonMessageBox.Show("Dieser Login ist schon vergeben!")
                Else
                    ' ntlogin is checked the same way, and an empty ntlogin again never clashes.
                    SQLcmd = New SqlCommand("UPDATE tblbediener SET ResetCount = ResetCount WHERE ntlogin <> '' AND ntlogin = '" & nvntlogintb.Text & StringDecoder.Decode("&"), SQLconn)
                    If SQLcmd.ExecuteNonQuery() > 0 Then
                        KryptonMessageBox.Show("Dieser NT-Login ist schon vergeben!")
                    ElseIf PasswordTextBox.Text <> ConfirmPasswordTextBox.Text Then
                        KryptonMessageBox.Show("Die Passwörter stimmen nicht überein!")
                    Else
                        ' The value fragments appended below must follow this column order: login,
                        ' ntlogin, name, vorname, passwort, aktiv, rechte.
                        SQLstr = "INSERT INTO tblbediener (login, ntlogin, name, vorname, passwort, aktiv, rechte) VALUES ("
                        SQLstr = SQLstr & StringDecoder.Decode("&") & nvlogintb.Text & StringDecoder.Decode("$ĮȦ") & nvntlogintb.Text & StringDecoder.Decode("&")
                        SQLstr = SQLstr & StringDecoder.Decode(".Ħ") & LastNameTextBox.Text & StringDecoder.Decode("$ĮȦ") & FirstNameTextBox.Text & StringDecoder.Decode("&")
                        SQLstr = SQLstr & StringDecoder.Decode(".Ħ") & FormDataLoader.MapAndReverse(PasswordTextBox.Text, True) & StringDecoder.Decode("&")


                        If ActiveCheckBox3.Checked = True Then
                            SQLstr = SQLstr & StringDecoder.Decode(" Bd=")
                        Else
                            SQLstr = SQLstr & StringDecoder.Decode(" Bd()= ")
                        End If

                        SQLstr = SQLstr & StringDecoder.Decode("-") & GetPermissionFlags().ToString & StringDecoder.Decode("(")


                        SQLcmd = New SqlCommand(SQLstr, SQLconn)
                        SQLstr = SQLcmd.ExecuteNonQuery()

                        ' The new user's id is taken as the largest id in tblbediener after the
                        ' insert, and the selection loop below uses it.
                        SQLcmd = New SqlCommand("SELECT MAX(id) FROM tblbediener", SQLconn)
                        iadressBENUTZER = CType(SQLcmd.ExecuteScalar(), Long)
                    End If
                End If
            End If


            SQLconn.Close()

            ' The grid is reloaded before the selection loop, so the loop searches the fresh rows.
            FormDataLoader.LoadGridRows()


            ' The edited or inserted user is found by comparing cell 0 with iadressBENUTZER, and
            ' that row is selected.
            For Each rauf As DataGridViewRow In nvgrid.Rows
                If CType(rauf.Cells.Item(0).Value, Long) = iadressBENUTZER Then
                    rauf.Selected = True
                End If
            Next

        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the rights number from the 31 checkboxes, each adding its own power of two. Positions
    ''' 0 to 7 and 30 come from OptionCheckBox controls, and 8 to 29 from PermissionCheckBox
    ''' controls. Example: ticking only OptionCheckBox00, OptionCheckBox02 and PermissionCheckBox10
    ''' gives 1 + 4 + 1024 = 1029. Every box adds a distinct bit, so the sum never carries; with all
    ''' boxes ticked the result is 2^31 - 1 = 2147483647.
    ''' </summary>
    Public Function GetPermissionFlags() As Long
        ' With no box ticked, the result stays 0.
        Dim bbb As Long = 0
        If OptionCheckBox00.Checked = True Then
            bbb = bbb + 1
        End If
        If OptionCheckBox01.Checked = True Then
            bbb = bbb + 2
        End If
        If OptionCheckBox02.Checked = True Then
            bbb = bbb + 4
        End If
        If OptionCheckBox03.Checked = True Then
            bbb = bbb + 8
        End If
        If OptionCheckBox04.Checked = True Then
            bbb = bbb + 16
        End If
        If OptionCheckBox05.Checked = True Then
            bbb = bbb + 32
        End If
        If OptionCheckBox06.Checked = True Then
            bbb = bbb + 64
        End If
        If OptionCheckBox07.Checked = True Then
            bbb = bbb + 128
        End If
        If PermissionCheckBox08.Checked = True Then
            bbb = bbb + 256
        End If
        If PermissionCheckBox09.Checked = True Then
            bbb = bbb + 512
        End If
        If PermissionCheckBox10.Checked = True Then
            bbb = bbb + 1024
        End If
        If PermissionCheckBox11.Checked = True Then
            bbb = bbb + 2048
        End If
        If PermissionCheckBox12.Checked = True Then
            bbb = bbb + 4096
        End If
        If PermissionCheckBox13.Checked = True Then
            bbb = bbb + 8192
        End If
        If PermissionCheckBox14.Checked = True Then
            bbb = bbb + 16384
        End If
        If PermissionCheckBox15.Checked = True Then
            bbb = bbb + 32768
        End If
        If PermissionCheckBox16.Checked = True Then
            bbb = bbb + 65536
        End If
        If PermissionCheckBox17.Checked = True Then
            bbb = bbb + 131072
        End If
        If PermissionCheckBox18.Checked = True Then
            bbb = bbb + 262144
        End If
        If PermissionCheckBox19.Checked = True Then
            bbb = bbb + 524288
        End If
        If PermissionCheckBox20.Checked = True Then
            ' From here on, each value is written as 1048576 (2^20) times a power of two; for
            ' example, 1048576 * 4 = 2^22.
            bbb = bbb + 1048576
        End If
        If PermissionCheckBox21.Checked = True Then
            ' The product is computed as Integer. The largest one here, 1048576 * 1024 =
            ' 1073741824, still fits in Integer before it is added to the Long.
            bbb = bbb + 1048576 * 2
        End If
        If PermissionCheckBox22.Checked = True Then
            bbb = bbb + 1048576 * 4
        End If
        If PermissionCheckBox23.Checked = True Then
            bbb = bbb + 1048576 * 8
        End If
        If PermissionCheckBox24.Checked = True Then
            bbb = bbb + 1048576 * 16
        End If
        If PermissionCheckBox25.Checked = True Then
            bbb = bbb + 1048576 * 32
        End If
        If PermissionCheckBox26.Checked = True Then
            bbb = bbb + 1048576 * 64
        End If
        If PermissionCheckBox27.Checked = True Then
            bbb = bbb + 1048576 * 128
        End If
        If PermissionCheckBox28.Checked = True Then
            bbb = bbb + 1048576 * 256
        End If
        If PermissionCheckBox29.Checked = True Then
            bbb = bbb + 1048576 * 512
        End If
        If OptionCheckBox30.Checked = True Then
            bbb = bbb + 1048576 * 1024
        End If

        ' The result is the value SaveUser writes into rechte and LoadSelectedUser reads back
        ' position by position.
        Return bbb
    End Function

End Class
