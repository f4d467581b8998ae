Imports System.Data.SqlClient

Partial Module FormDataLoader
    ''' <summary>
    ''' Writes the report settings on ContractForm to the database over one connection, one
    ''' ExecuteNonQuery per setting, in a fixed order: the two date pickers, the period radio, four
    ''' article slots and six label colours. Each statement joins StringDecoder.Decode fragments
    ''' with control values. Any exception skips the remaining statements and goes to ReportError,
    ''' so settings written before the failure stay written.
    ''' </summary>
    Public Sub SaveReportSettings()

        Try
            Dim Conn As New SqlConnection
            Dim Builder As New SqlConnectionStringBuilder
            Dim sql As String
            Dim command As SqlCommand
            sql = StringDecoder.Decode("2{§ąµ")
            ' Every database method in this module builds its connection this way, from the
            ' server, database, user and password held on ContractForm, with SQL authentication
            ' because IntegratedSecurity is False.
            Builder.DataSource = ContractForm.ServerName
            Builder.InitialCatalog = ContractForm.DatabaseName
            Builder.IntegratedSecurity = False
            Builder.UserID = ContractForm.UserName
            Builder.Password = ContractForm.Password


            Conn.ConnectionString = Builder.ConnectionString

            Conn.Open()

            ' Substring(0, 10) keeps the first ten characters of the culture-dependent DateTime
            ' text. For dd.MM.yyyy HH:mm:ss text that is the dd.MM.yyyy part alone; a culture with
            ' a shorter date part would carry part of the time into the statement.
            sql = StringDecoder.Decode("ŇjŌé̅ьԑ") & ContractForm.diagavavonpicker.Value.ToString.Substring(0, 10) & StringDecoder.Decode("( ")
            command = New SqlCommand(sql, Conn)
            ' ExecuteNonQuery returns the affected-row count. Assigning it to sql turns it into
            ' text, and the next statement overwrites it, so the count has no effect.
            sql = command.ExecuteNonQuery

            sql = StringDecoder.Decode("ŇkōɁ͑ђԓ") & ContractForm.diagavabispicker.Value.ToString.Substring(0, 10) & StringDecoder.Decode("+[")
            command = New SqlCommand(sql, Conn)
            sql = command.ExecuteNonQuery

            If ContractForm.diagavamonatradio.Checked = True Then
                sql = StringDecoder.Decode("Lō͂ѝԐ")
            Else
                sql = StringDecoder.Decode("Lō͂ѝԐ")

            End If
            command = New SqlCommand(sql, Conn)
            sql = command.ExecuteNonQuery


            ' The article value is written only when its checkbox is ticked and an item is
            ' selected. SelectedIndex is -1 when nothing is selected, and then the shorter
            ' statement without a value is sent. And evaluates both sides, which changes nothing
            ' here because neither side has side effects.
            If ContractForm.diagavaartikelnummer1cb.Checked = True And ContractForm.diagavaartikelnummer1combo.SelectedIndex >= 0 Then
                ' SelectedItem is an Object joined to strings with +, so its text form becomes
                ' part of the statement.
                sql = StringDecoder.Decode("O˔ō͂я") + ContractForm.diagavaartikelnummer1combo.SelectedItem + StringDecoder.Decode("ó!")
            Else
                sql = StringDecoder.Decode("O˔ō͂я")

            End If
            command = New SqlCommand(sql, Conn)
            sql = command.ExecuteNonQuery

            ' Slots 2 to 4 repeat slot 1, each with its own checkbox, combo and decoded prefix, so
            ' adding a slot means adding another full block.
            If ContractForm.diagavaartikelnummer2cb.Checked = True And ContractForm.diagavaartikelnummer2combo.SelectedIndex >= 0 Then
                sql = StringDecoder.Decode("O˕ō͂я") + ContractForm.diagavaartikelnummer2combo.SelectedItem + StringDecoder.Decode("ó!")
            Else
                sql = StringDecoder.Decode("O˕ō͂я")

            End If

            command = New SqlCommand(sql, Conn)
            sql = command.ExecuteNonQuery

            If ContractForm.diagavaartikelnummer3cb.Checked = True And ContractForm.diagavaartikelnummer3combo.SelectedIndex >= 0 Then
                sql = StringDecoder.Decode("O˖ō͂я") + ContractForm.diagavaartikelnummer3combo.SelectedItem + StringDecoder.Decode("ó!")
            Else
                sql = StringDecoder.Decode("O˖ō͂я")

            End If

            command = New SqlCommand(sql, Conn)
            sql = command.ExecuteNonQuery

            If ContractForm.diagavaartikelnummer4cb.Checked = True And ContractForm.diagavaartikelnummer4combo.SelectedIndex >= 0 Then
                sql = StringDecoder.Decode("O˗ō͂я") + ContractForm.diagavaartikelnummer4combo.SelectedItem + StringDecoder.Decode("ó!")
            Else
                sql = StringDecoder.Decode("O˗ō͂я")

            End If

            command = New SqlCommand(sql, Conn)
            sql = command.ExecuteNonQuery

            ' Each label BackColor is stored as its signed 32-bit ARGB integer, e.g. opaque red
            ' (alpha 255, red 255) gives -65536. Color.FromArgb on that integer restores the same
            ' colour, alpha included.
            command = New SqlCommand(StringDecoder.Decode("O˵΄Ţ̿ ˯ɷ͙͕Խ") + ContractForm.diagavaartikelnummer1label.BackColor.ToArgb.ToString + StringDecoder.Decode(" "), Conn)
            sql = command.ExecuteNonQuery
            command = New SqlCommand(StringDecoder.Decode("O˸΄Ţ̿ ˯ɷ͙͕Խ") + ContractForm.diagavaartikelnummer2label.BackColor.ToArgb.ToString + StringDecoder.Decode(" "), Conn)
            sql = command.ExecuteNonQuery
            command = New SqlCommand(StringDecoder.Decode("O˹΄Ţ̿ ˯ɷ͙͕Խ") + ContractForm.diagavaartikelnummer3label.BackColor.ToArgb.ToString + StringDecoder.Decode(" "), Conn)
            sql = command.ExecuteNonQuery
            command = New SqlCommand(StringDecoder.Decode("O˺΄Ţ̿ ˯ɷ͙͕Խ") + ContractForm.diagavaartikelnummer4label.BackColor.ToArgb.ToString + StringDecoder.Decode(" "), Conn)
            sql = command.ExecuteNonQuery


            ' The text and background label colours follow the article colours and are stored the
            ' same way.
            command = New SqlCommand(StringDecoder.Decode("@΄Ţ̿ ˯ɷ͙͕Խ") + ContractForm.diagavaschriftlab.BackColor.ToArgb.ToString + StringDecoder.Decode(" "), Conn)
            sql = command.ExecuteNonQuery

            command = New SqlCommand(StringDecoder.Decode("@͵΄Ţ̿ ˯ɷ͙͕Խ") + ContractForm.diagavahintergrundlab.BackColor.ToArgb.ToString + StringDecoder.Decode(" "), Conn)
            sql = command.ExecuteNonQuery

            Conn.Close()
        Catch ex As Exception
            ReportError(ex)

        End Try

    End Sub


    ''' <summary>
    ''' Rebuilds the report data for the current BatchId. It first runs a statement keyed by
    ''' BatchId, then builds one statement from a fixed head plus optional clauses chosen by the
    ''' filter controls. It then cuts trailing text and executes the result. The order of the
    ''' clauses below is the order of the statement text, so a new filter must be placed where its
    ''' fragment fits the text around it.
    ''' </summary>
    Public Sub ApplyReportFilters()

        Try
            Dim Conn As New SqlConnection
            Dim Builder As New SqlConnectionStringBuilder
            Builder.DataSource = ContractForm.ServerName
            Builder.InitialCatalog = ContractForm.DatabaseName
            Builder.IntegratedSecurity = False
            Builder.UserID = ContractForm.UserName
            Builder.Password = ContractForm.Password


            Conn.ConnectionString = Builder.ConnectionString
            Conn.Open()

            Dim sql As String
            Dim command As SqlCommand
            Dim vorhanden1 As Boolean
            Dim vorhanden2 As Boolean
            ' The first statement runs in its own Try with an empty Catch. If it fails, the
            ' failure is ignored and the filter statement is still built and run.
            Try
                command = New SqlCommand(StringDecoder.Decode("YnńɎ͌уԚѤ~") + ContractForm.BatchId.ToString, Conn)
                sql = command.ExecuteNonQuery


            Catch ex As Exception

            End Try

            sql = StringDecoder.Decode("Tľēɋΐ͘ҁՃ**") + ContractForm.BatchId.ToString
            sql = sql + StringDecoder.Decode("BķɁϜ́҇ՃѪ% ")
            sql = sql + StringDecoder.Decode("+źɛ̆ΚѶӤՍۧ^ ")
            ' bdklfilterradio adds a clause that embeds BatchId twice.
            If ContractForm.bdklfilterradio.Checked = True Then
                sql = sql + StringDecoder.Decode("BļɎϞ̷҇ԐѪ( ") + ContractForm.BatchId.ToString + StringDecoder.Decode("? +ժ*") + ContractForm.BatchId.ToString + StringDecoder.Decode("ũ % ")
            End If

            ' vorhanden1 becomes True when at least one bdklagrid row has Cells(1) ticked. The
            ' date clauses further down require it, so if the filter box is ticked but no row is,
            ' no article date clause is added.
            If ContractForm.bdklartikelfiltercb.Checked = True Then
                vorhanden1 = False

                For Each reihe As DataGridViewRow In ContractForm.bdklagrid.Rows
                    ' The cell value is used directly as the condition and must convert to
                    ' Boolean; a ticked checkbox cell holds True.
                    If reihe.Cells(1).Value Then
                        vorhanden1 = True
                    End If
                Next

                If vorhanden1 = True Then

                    sql = sql + StringDecoder.Decode("?ƐŽ")

                End If

            End If


            If ContractForm.bdklartikelgruppenfiltercb.Checked = True Then
                vorhanden2 = False

                For Each reihe As DataGridViewRow In ContractForm.GroupGrid.Rows
                    If reihe.Cells(1).Value Then
                        vorhanden2 = True
                    End If
                Next

                If vorhanden2 = True Then

                    sql = sql + StringDecoder.Decode("GƆ̇ț")

                End If

            End If
            sql = sql + StringDecoder.Decode("QōɁ͑чԡ")

            ' CheckState has three values. Checked adds one fragment and Unchecked adds another.
            ' Indeterminate adds neither, so that criterion is left out of the statement.
            ' BlockedCheckBox and bdklagenturcb behave the same way.
            If ContractForm.ActiveCheckBox2.CheckState = CheckState.Checked Then

                sql = sql + StringDecoder.Decode("GƆӅҋ̅")


            End If
            If ContractForm.ActiveCheckBox2.CheckState = CheckState.Unchecked Then

                sql = sql + StringDecoder.Decode("TƐ҉Ӂը̞")


            End If
            If ContractForm.BlockedCheckBox.CheckState = CheckState.Checked Then

                sql = sql + StringDecoder.Decode("BƆӅӓҌԍ")


            End If

            If ContractForm.BlockedCheckBox.CheckState = CheckState.Unchecked Then

                sql = sql + StringDecoder.Decode("@ƐӉӗҊ")


            End If
            If ContractForm.bdklagenturcb.CheckState = CheckState.Checked Then

                sql = sql + StringDecoder.Decode("GƆ͖ϒ̝͒")


            End If

            If ContractForm.bdklagenturcb.CheckState = CheckState.Unchecked Then

                sql = sql + StringDecoder.Decode("CƐ͖ϒ̝͒")


            End If

            ' A from-date clause needs three things: its list filter ticked, its from-checkbox
            ' ticked, and at least one grid row ticked.
            If ContractForm.bdklartikelfiltercb.Checked = True And ContractForm.AgencyFromCheckBox.Checked = True And vorhanden1 = True Then

                sql = sql + StringDecoder.Decode("GƆ͐ӌɛҁԑ") + ContractForm.bdklavonpicker.Value.ToString.Substring(0, 10) + StringDecoder.Decode("!ĥɅ͍цԡ")

            End If
            If ContractForm.bdklartikelgruppenfiltercb.Checked = True And ContractForm.GroupFromCheckBox.Checked = True And vorhanden2 = True Then

                sql = sql + StringDecoder.Decode("GƆ͐Ӎɛҁԑ") + ContractForm.GroupFromPicker.Value.ToString.Substring(0, 10) + StringDecoder.Decode("!ĥɅ͍цԡ")


            End If

            'Bis
            If ContractForm.bdklartikelfiltercb.Checked = True And ContractForm.AgencyUntilCheckBox.Checked = True And vorhanden1 = True Then

                ' Value.Date drops the time and AddDays(1) moves to the next midnight, e.g. a
                ' picked day at 14:30 becomes the following day at 00:00. The result is then cut
                ' to ten characters like the from date.
                sql = sql + StringDecoder.Decode("FƆͳɠɱҁԑ") + ContractForm.bdklabispicker.Value.Date.AddDays(1).ToString.Substring(0, 10) + StringDecoder.Decode("!ĥɅ͍цԡ")

            End If
            If ContractForm.bdklartikelgruppenfiltercb.Checked = True And ContractForm.GroupUntilCheckBox.Checked = True And vorhanden2 = True Then

                sql = sql + StringDecoder.Decode("FƆͳӍɠɱҁԑ") + ContractForm.bdklgbispicker.Value.Date.AddDays(1).ToString.Substring(0, 10) + StringDecoder.Decode("!ĥɅ͍цԡ")


            End If


            If ContractForm.bdklartikelfiltercb.Checked = True Then
                ' Collects Cells(2) of each ticked row, each followed by a decoded separator.
                ' Substring then cuts the last 4 characters before the list is wrapped into the
                ' clause. If no row is ticked, the list keeps its initial value and no clause is
                ' added.
                Dim artikelfilter As String = StringDecoder.Decode("")
                For Each reihe1 As DataGridViewRow In ContractForm.bdklagrid.Rows
                    If reihe1.Cells(1).Value Then
                        artikelfilter = artikelfilter + StringDecoder.Decode("") + reihe1.Cells(2).Value.ToString + StringDecoder.Decode("""ĤɌ͐С")
                    End If
                Next
                If artikelfilter <> StringDecoder.Decode("") Then
                    sql = sql + StringDecoder.Decode(")") + artikelfilter.Substring(0, artikelfilter.Length - 4) + StringDecoder.Decode("/ĥɅ͍цԡ")
                End If
            End If

            If ContractForm.bdklartikelgruppenfiltercb.Checked = True Then
                ' The group and customer-group lists work the same way but read Cells(0) instead
                ' of Cells(2).
                Dim artikelgruppenfilter As String = StringDecoder.Decode("")
                For Each reihe1 As DataGridViewRow In ContractForm.GroupGrid.Rows
                    If reihe1.Cells(1).Value Then
                        artikelgruppenfilter = artikelgruppenfilter + StringDecoder.Decode("") + reihe1.Cells(0).Value.ToString + StringDecoder.Decode("$Ōɐ̡")
                    End If
                Next
                If artikelgruppenfilter <> StringDecoder.Decode("") Then
                    sql = sql + StringDecoder.Decode(")") + artikelgruppenfilter.Substring(0, artikelgruppenfilter.Length - 4) + StringDecoder.Decode("/ĥɅ͍цԡ")
                End If
            End If

            If ContractForm.bdklkundengruppenfiltercb.Checked = True Then
                Dim kundengruppenfilter As String = StringDecoder.Decode("")
                For Each reihe1 As DataGridViewRow In ContractForm.bdklkundengruppengrid.Rows
                    If reihe1.Cells(1).Value Then
                        kundengruppenfilter = kundengruppenfilter + StringDecoder.Decode("") + reihe1.Cells(0).Value.ToString + StringDecoder.Decode("$Ōɐ̡")
                    End If
                Next
                If kundengruppenfilter <> StringDecoder.Decode("") Then
                    sql = sql + StringDecoder.Decode(")") + kundengruppenfilter.Substring(0, kundengruppenfilter.Length - 4) + StringDecoder.Decode("/ĥɅ͍цԡ")
                End If
            End If

            ' After Trim, up to three trailing tokens are removed in order: 5, then 3, then 2
            ' characters, each only when sql ends with the matching decoded text. Because the
            ' checks run one after another, a single pass can remove more than one token.
            sql = sql.Trim
            If sql.EndsWith(StringDecoder.Decode("RŌɆ͐ф")) = True Then
                sql = sql.Substring(0, sql.Length - 5)
            End If

            If sql.EndsWith(StringDecoder.Decode("BŌɅ")) = True Then
                sql = sql.Substring(0, sql.Length - 3)
            End If
            If sql.EndsWith(StringDecoder.Decode("Mœ")) = True Then
                sql = sql.Substring(0, sql.Length - 2)
            End If

            ' The final fragment is appended only after the trimming, so it can never be cut
            ' itself.
            sql = sql + StringDecoder.Decode("@")
            command = New SqlCommand(sql, Conn)
            sql = command.ExecuteNonQuery

            Conn.Close()
        Catch ex As Exception
            ReportError(ex)


        End Try

    End Sub
End Module
