Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit
Imports Microsoft.Win32
Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles dbkspeichernbutton.Click. Writes one connection profile, named from
    ''' DatabaseNameTextBox, as a subkey of hivepath under HKEY_LOCAL_MACHINE. It then reloads the
    ''' config grid and reselects the saved row.
    ''' </summary>
    Private Sub SaveDatabaseSettings(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dbkspeichernbutton.Click
        FormDataLoader.ResetSearchBox()
        Dim dbname As String = DatabaseNameTextBox.Text
        ' When dbname fails this check, a message appears and the registry stays untouched.
        If dbname = "" Then
            KryptonMessageBox.Show("", "!", MessageBoxButtons.OK)
        Else
            Try
                ' Opening writable needs write access to that HKLM path. A missing key returns
                ' Nothing, and the following SetValue or DeleteSubKey throws into the outer Catch.
                Dim key As Microsoft.Win32.RegistryKey = Registry.LocalMachine.OpenSubKey(hivepath, True)
                ' With dbkstandardcb checked, the profile name is also stored under the xinstanz
                ' value of the parent key.
                If dbkstandardcb.Checked = True Then
                    key.SetValue(xinstanz, dbname)
                End If
                ' The old subkey is deleted before being recreated. When dbkneubutton is hidden,
                ' the subkey named dbname is deleted; otherwise the one named in the selected
                ' row's third cell, so a renamed profile loses its old key. Errors such as a
                ' missing subkey are swallowed so a first save still proceeds.
                If dbkneubutton.Visible = False Then
                    Try
                        key.DeleteSubKey(dbname)
                    Catch ex As Exception
                    End Try
                Else
                    Try
                        key.DeleteSubKey(dbkonfiggrid.SelectedCells(2).Value.ToString)          'löschen, da Schlüssel wieder neu erstellt werden muss, weil sich der name geändert hat
                    Catch ex As Exception
                    End Try
                End If
                ' Reopening via xuserroot & dbname reaches the new subkey only when xuserroot is
                ' hivepath followed by a separator. If nothing exists there, OpenSubKey returns
                ' Nothing and SetValue throws.
                key.CreateSubKey(dbname)
                key = Registry.LocalMachine.OpenSubKey(xuserroot & dbname, True)
                key.SetValue("xml-pfad", dbkbeschreibungtb.Text)
                key.SetValue(xservername, dbkservertb.Text)
                key.SetValue(xdatabase, dbkdatabasetb.Text)
                key.SetValue(xuser, DatabaseUserTextBox.Text)
                ' The password is stored as the result of MapAndReverse with True, not as typed.
                key.SetValue(xpasswort, FormDataLoader.MapAndReverse(DatabasePasswordTextBox.Text, True))
            Catch ex As Exception
                KryptonMessageBox.Show("", "!", MessageBoxButtons.OK)
            End Try
            ' The grid is reloaded even after a failed write. Rows whose third cell equals dbname
            ' are selected; other rows keep their selection state.
            FormDataLoader.LoadConfigGrid()
            For Each r As DataGridViewRow In dbkonfiggrid.Rows
                If r.Cells(2).Value.ToString = dbname Then
                    r.Selected = True
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Acts only when exactly one config row is selected. It confirms using the name in that row's
    ''' third cell, deletes that subkey under hivepath, and reloads the grid whether or not the
    ''' delete worked. DeleteSubKey throws for a missing subkey or one with child keys, which shows
    ''' the message.
    ''' </summary>
    Private Sub DeleteDatabaseEntry(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dbkentfernenbutton.Click
        FormDataLoader.ResetSearchBox()
        If dbkonfiggrid.SelectedRows.Count = 1 Then
            Dim dbname As String = dbkonfiggrid.SelectedCells(2).Value.ToString
            If KryptonMessageBox.Show("" & dbname & "?", "!", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                Try
                    Dim key As Microsoft.Win32.RegistryKey = Registry.LocalMachine.OpenSubKey(hivepath, True)
                    key.DeleteSubKey(dbname)
                Catch ex As Exception
                    KryptonMessageBox.Show("", "!", MessageBoxButtons.OK)
                End Try
                FormDataLoader.LoadConfigGrid()
            End If
        End If
    End Sub

    Private Sub RefreshSettings(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FormDataLoader.LoadConfigGrid()
    End Sub

    ''' <summary>
    ''' Handles dbkanlegenbutton.Click. Tries to connect with the four text box values; success only
    ''' shows a message and closes. Any failure to open is taken as the cue to set the database up.
    ''' </summary>
    Private Sub TestConnection2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dbkanlegenbutton.Click
        FormDataLoader.ResetSearchBox()
        ' The progress bar is shown before the attempt and hidden on both the success and the
        ' setup path.
        dbkprogressbar.Visible = True
        Dim selbstneu As SqlConnectionStringBuilder
        Dim server As String = dbkservertb.Text
        Dim datenbank As String = dbkdatabasetb.Text
        Dim benutzer As String = DatabaseUserTextBox.Text
        Dim pw As String = DatabasePasswordTextBox.Text
        Dim conn2 As New SqlConnection
        selbstneu = New SqlConnectionStringBuilder
        selbstneu.DataSource = server
        selbstneu.InitialCatalog = datenbank
        selbstneu.IntegratedSecurity = False
        selbstneu.UserID = benutzer
        selbstneu.Password = pw
        Try
            conn2.ConnectionString = selbstneu.ConnectionString
            conn2.Open()
            dbkprogressbar.Visible = False
            KryptonMessageBox.Show("", "!", MessageBoxButtons.OK)
            conn2.Close()
        Catch ex As Exception
            ' Setup runs in order: ExecuteScript with the entered values, then PrepareDatabase,
            ' then Initialize. Each later step runs only if the earlier one succeeded, and the
            ' nesting decides which message belongs to which failing step.
            Try
                InvoiceDatabase.ExecuteScript(server, datenbank, benutzer, pw)
                Try
                    InvoiceDatabase.PrepareDatabase()
                    Try
                        InvoiceDatabase.Initialize()
                        KryptonMessageBox.Show("", "!", MessageBoxButtons.OK)
                    Catch exc As Exception
                        KryptonMessageBox.Show("", "!", MessageBoxButtons.OK)

                    End Try
                Catch verz As Exception
                    KryptonMessageBox.Show("", "!", MessageBoxButtons.OK)

                End Try
            Catch weiter As Exception
                KryptonMessageBox.Show("", "!", MessageBoxButtons.OK)

            End Try
            dbkprogressbar.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' Disables this form and then shows DatabaseUpdateForm non-modally.
    ''' </summary>
    Private Sub OpenUpdatePasswordForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dbkupdatebutton.Click
        FormDataLoader.ResetSearchBox()
        Me.Enabled = False
        My.Forms.DatabaseUpdateForm.Show()
    End Sub

    ''' <summary>
    ''' Only after Yes is this form disabled and dbdeletepwenter shown.
    ''' </summary>
    Private Sub ConfirmDeletePasswordForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dbkloeschenbutton.Click
        FormDataLoader.ResetSearchBox()
        If KryptonMessageBox.Show("", "!", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            Me.Enabled = False
            My.Forms.dbdeletepwenter.Show()
        End If
    End Sub

    ''' <summary>
    ''' Hides auftragswesenpanel, which the create handlers for vouchers, quotes and orders show,
    ''' and re-enables the ribbon.
    ''' </summary>
    Private Sub HideOrderPanel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSpecHeaderGroup9.Click
        auftragswesenpanel.Visible = False
        EnableRibbon()
    End Sub

    ''' <summary>
    ''' Each delivery-note filter (two date pickers, two check boxes, five radio buttons) calls
    ''' LoadDeliveryNotes only while AutoRefresh is True. Code that changes several filters can
    ''' clear AutoRefresh first to avoid a reload per change.
    ''' </summary>
    Private Sub RefreshOnTrigger1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvonpicker.ValueChanged
        If AutoRefresh = True Then
            FormDataLoader.LoadDeliveryNotes()
        End If
    End Sub

    Private Sub RefreshOnTrigger2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsbispicker.ValueChanged
        If AutoRefresh = True Then
            FormDataLoader.LoadDeliveryNotes()
        End If
    End Sub

    Private Sub RefreshOnTrigger3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintedCheckBox.CheckStateChanged
        If AutoRefresh = True Then
            FormDataLoader.LoadDeliveryNotes()
        End If
    End Sub

    Private Sub RefreshOnTrigger4(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsgesperrtcb.CheckStateChanged
        If AutoRefresh = True Then
            FormDataLoader.LoadDeliveryNotes()
        End If
    End Sub

    ''' <summary>
    ''' Radio buttons raise CheckedChanged for both the one cleared and the one set, so one switch
    ''' can call LoadDeliveryNotes twice while AutoRefresh is True.
    ''' </summary>
    Private Sub RefreshOnTrigger5(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvertragradio.CheckedChanged
        If AutoRefresh = True Then
            FormDataLoader.LoadDeliveryNotes()
        End If
    End Sub

    Private Sub RefreshOnTrigger6(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsauftragradio.CheckedChanged
        If AutoRefresh = True Then
            FormDataLoader.LoadDeliveryNotes()
        End If
    End Sub

    Private Sub RefreshOnTrigger7(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsrechnungradio.CheckedChanged
        If AutoRefresh = True Then
            FormDataLoader.LoadDeliveryNotes()
        End If
    End Sub

    Private Sub RefreshOnTrigger8(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsmanuellradio.CheckedChanged
        If AutoRefresh = True Then
            FormDataLoader.LoadDeliveryNotes()
        End If
    End Sub

    Private Sub RefreshOnTrigger9(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsegalradio.CheckedChanged
        If AutoRefresh = True Then
            FormDataLoader.LoadDeliveryNotes()
        End If
    End Sub


    ''' <summary>
    ''' Hides the save button on every selection change, then sets the actions by selection count.
    ''' None hides all actions. One shows the navigator and the single-note actions and loads that
    ''' note. Several hide the navigator and lsaufloesenbutton and show lszusammenfassenbutton.
    ''' </summary>
    Private Sub UpdateDeliveryButtons(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lieferscheingrid.SelectionChanged
        lieferscheinspeichernbutton.Visible = False
        Select Case lieferscheingrid.SelectedRows.Count
            Case 0
                KryptonNavigator10.Visible = False
                lsdruckenbutton.Visible = False
                lssperrenbutton.Visible = False
                lsaufloesenbutton.Visible = False
                lszusammenfassenbutton.Visible = False
                lsloeschenbutton.Visible = False
            Case 1
                KryptonNavigator10.Visible = True
                lsdruckenbutton.Visible = True
                lssperrenbutton.Visible = True
                lsaufloesenbutton.Visible = True
                lszusammenfassenbutton.Visible = False
                lsloeschenbutton.Visible = True
                ' The first selected cell is the key handed to ShowCustomerDetails, and
                ' LoadPositions follows it.
                FormDataLoader.ShowCustomerDetails(lieferscheingrid.SelectedCells(0).Value)
                FormDataLoader.LoadPositions()
            Case Else
                KryptonNavigator10.Visible = False
                lsdruckenbutton.Visible = True
                lssperrenbutton.Visible = True
                lsaufloesenbutton.Visible = False
                lszusammenfassenbutton.Visible = True
                lsloeschenbutton.Visible = True
        End Select
    End Sub

    Private Sub LoadSelectedPosition(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsposgrid.SelectionChanged
        ' IsReady is False while the fields are filled, so the edit handlers below neither show
        ' the save button nor write back into the grid. It is set True again after the If block,
        ' also when the Try fails.
        IsReady = False
        If lsposgrid.SelectedRows.Count = 0 Then
            lsposuntengroup.Visible = False
        Else
            lsposuntengroup.Visible = True
            Dim selbstneu As SqlConnectionStringBuilder
            Dim conn2 As SqlConnection
            Dim cmd As SqlCommand
            Dim anzahl As Decimal

            Try
                conn2 = New SqlConnection
                selbstneu = New SqlConnectionStringBuilder
                selbstneu.DataSource = ServerName
                selbstneu.InitialCatalog = DatabaseName
                selbstneu.IntegratedSecurity = False
                selbstneu.UserID = UserName
                selbstneu.Password = Password
                conn2.ConnectionString = selbstneu.ConnectionString
                conn2.Open()
                ' AutoRefresh is cleared while loading so the AutoRefresh-gated handlers ignore
                ' these assignments.
                AutoRefresh = False
                ' lsposgrid layout used here and below: cell 1 anzahl, 2 artikelnummer, 3 name, 5
                ' description. anzahl is shown through FormatDecimalTrimmed with 5 and 3.
                anzahl = lsposgrid.SelectedCells(1).Value
                PositionQuantityBox.Text = FormDataLoader.FormatDecimalTrimmed(anzahl, 5, 3)
                lsposnametb.Text = lsposgrid.SelectedCells(3).Value.ToString
                lsposbeschreibungtb.Text = lsposgrid.SelectedCells(5).Value.ToString
                cmd = New SqlCommand("SELECT (SELECT name FROM artikelgruppe WHERE id = gruppe_id) FROM artikel WHERE artikelnummer = @wert", conn2)
                cmd.Parameters.AddWithValue("@wert", lsposgrid.SelectedCells(2).Value.ToString)
                ' Setting the group first fires LoadArticleGroups, which refills
                ' lsposartikelnummercombo for that group; only then can the next line select the
                ' position's number. Swapping the two lines would select from the previous group's
                ' list.
                lsposartikelgruppecombo.SelectedItem = cmd.ExecuteScalar
                lsposartikelnummercombo.SelectedItem = lsposgrid.SelectedCells(2).Value.ToString
                cmd = New SqlCommand("SELECT bild FROM artikel WHERE artikelnummer = @wert", conn2)
                cmd.Parameters.AddWithValue("@wert", "" + lsposartikelnummercombo.SelectedItem)
                ' ExecuteScalar runs once for the DBNull test and again for the bytes. A null
                ' picture or a failed cast or conversion both fall back to keinbild.
                If IsDBNull(cmd.ExecuteScalar) <> True Then
                    Try
                        Dim byteImg As Byte() = DirectCast(cmd.ExecuteScalar, Byte())
                        LsPosPictureBox.Image = FormDataLoader.BytesToImage(byteImg)
                    Catch ex As Exception
                        LsPosPictureBox.Image = App.Resources.Resources2.keinbild
                    End Try
                Else
                    LsPosPictureBox.Image = App.Resources.Resources2.keinbild
                End If
                conn2.Close()
                AutoRefresh = True
            Catch ew As Exception
                FormDataLoader.ReportError(ew)
            End Try
        End If
        IsReady = True
    End Sub

    ''' <summary>
    ''' Runs when the group changes. Lists every artikelnummer whose gruppe_id matches the group
    ''' name into lsposartikelnummercombo, then selects the first entry.
    ''' </summary>
    Private Sub LoadArticleGroups(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsposartikelgruppecombo.SelectedIndexChanged
        Try
            Dim selbstneu As SqlConnectionStringBuilder
            Dim conn2 As SqlConnection
            Dim _Command As SqlCommand
            Dim SDR As SqlDataReader
            conn2 = New SqlConnection
            selbstneu = New SqlConnectionStringBuilder
            selbstneu.DataSource = ServerName
            selbstneu.InitialCatalog = DatabaseName
            selbstneu.IntegratedSecurity = False
            selbstneu.UserID = UserName
            selbstneu.Password = Password
            conn2.ConnectionString = selbstneu.ConnectionString
            conn2.Open()
            _Command =
            New SqlCommand("SELECT artikelnummer FROM artikel WHERE gruppe_id = (SELECT id FROM artikelgruppe WHERE name = @wert)", conn2)
            _Command.Parameters.AddWithValue("@wert", "" + lsposartikelgruppecombo.SelectedItem)
            SDR = _Command.ExecuteReader
            ' The combo is cleared only after the reader opened, so a failed query leaves the
            ' previous list in place.
            lsposartikelnummercombo.Items.Clear()
            Do While SDR.Read() = True
                lsposartikelnummercombo.Items.Add(SDR("artikelnummer")) 'Füllt Combo  mit Einträgen
            Loop
            SDR.Close()
            ' Setting index 0 fires LoadSelectedArticleDetails. A group with no articles makes the
            ' index out of range, and ReportError gets the exception.
            lsposartikelnummercombo.SelectedIndex = 0
            conn2.Close()
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The three position boxes reveal the save button only when IsReady is True, so values set by
    ''' LoadSelectedPosition do not count as edits.
    ''' </summary>
    Private Sub ShowSaveButton1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PositionQuantityBox.TextChanged
        If IsReady = True Then
            lieferscheinspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowSaveButton2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsposnametb.TextChanged
        If IsReady = True Then
            lieferscheinspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowSaveButton3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsposbeschreibungtb.TextChanged
        If IsReady = True Then
            lieferscheinspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' On leaving the box, the description passes through RemoveAmpersands and is copied into cell
    ''' 5 of the selected row; this is how typed edits reach the grid.
    ''' </summary>
    Private Sub TrimPositionDescription(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsposbeschreibungtb.Leave
        If IsReady = True Then
            lsposbeschreibungtb.Text = FormDataLoader.RemoveAmpersands(lsposbeschreibungtb.Text)
            lsposgrid.SelectedCells(5).Value = lsposbeschreibungtb.Text
        End If
    End Sub

    ''' <summary>
    ''' Same as for the description, but for the name box and cell 3.
    ''' </summary>
    Private Sub TrimPositionName(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsposnametb.Leave
        If IsReady = True Then
            lsposnametb.Text = FormDataLoader.RemoveAmpersands(lsposnametb.Text)
            lsposgrid.SelectedCells(3).Value = lsposnametb.Text
        End If
    End Sub

    ''' <summary>
    ''' The typed anzahl is reformatted with the same FormatDecimalTrimmed arguments used when
    ''' loading, then written to cell 1.
    ''' </summary>
    Private Sub FormatPositionQuantity(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PositionQuantityBox.Leave
        If IsReady = True Then
            PositionQuantityBox.Text = FormDataLoader.FormatDecimalTrimmed(PositionQuantityBox.Text, 5, 3)
            lsposgrid.SelectedCells(1).Value = PositionQuantityBox.Text
        End If
    End Sub

    ''' <summary>
    ''' When another artikelnummer is picked, cell 2 takes it, the name from artikel fills the name
    ''' box and cell 3, and the picture reloads with the keinbild fallback.
    ''' </summary>
    Private Sub LoadSelectedArticleDetails(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsposartikelnummercombo.SelectedIndexChanged
        If IsReady = True Then
            lieferscheinspeichernbutton.Visible = True
            lsposgrid.SelectedCells(2).Value = lsposartikelnummercombo.SelectedItem
            Try
                Dim selbstneu As SqlConnectionStringBuilder
                Dim conn2 As SqlConnection
                Dim _Command As SqlCommand
                conn2 = New SqlConnection
                selbstneu = New SqlConnectionStringBuilder
                selbstneu.DataSource = ServerName
                selbstneu.InitialCatalog = DatabaseName
                selbstneu.IntegratedSecurity = False
                selbstneu.UserID = UserName
                selbstneu.Password = Password
                conn2.ConnectionString = selbstneu.ConnectionString
                conn2.Open()
                _Command = New SqlCommand("SELECT name FROM artikel WHERE artikelnummer = @wert", conn2)
                _Command.Parameters.AddWithValue("@wert", "" + lsposartikelnummercombo.SelectedItem)
                ' Setting the name box also fires ShowSaveButton2, which only shows the save
                ' button already made visible above.
                lsposnametb.Text = _Command.ExecuteScalar
                lsposgrid.SelectedCells(3).Value = lsposnametb.Text
                _Command = New SqlCommand("SELECT bild FROM artikel WHERE artikelnummer = @wert", conn2)
                _Command.Parameters.AddWithValue("@wert", "" + lsposartikelnummercombo.SelectedItem)
                If IsDBNull(_Command.ExecuteScalar) <> True Then
                    Try
                        Dim byteImg As Byte() = DirectCast(_Command.ExecuteScalar, Byte())
                        LsPosPictureBox.Image = FormDataLoader.BytesToImage(byteImg)
                    Catch ex As Exception
                        LsPosPictureBox.Image = App.Resources.Resources2.keinbild
                    End Try
                Else
                    LsPosPictureBox.Image = App.Resources.Resources2.keinbild
                End If
                conn2.Close()
            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The date, remarks and text fields are gated by AutoRefresh rather than IsReady, so changes
    ''' count as edits whenever AutoRefresh is True.
    ''' </summary>
    Private Sub ShowSaveButtonWhenEnabled1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsdatumpicker.ValueChanged
        If AutoRefresh = True Then
            lieferscheinspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowSaveButtonWhenEnabled2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsbemerkungentb.TextChanged
        If AutoRefresh = True Then
            lieferscheinspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowSaveButtonWhenEnabled3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstexttb.TextChanged
        If AutoRefresh = True Then
            lieferscheinspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Remarks and text pass through RemoveAmpersands on every Leave, with no flag check.
    ''' </summary>
    Private Sub TrimRemarks(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsbemerkungentb.Leave
        lsbemerkungentb.Text = FormDataLoader.RemoveAmpersands(lsbemerkungentb.Text)
    End Sub

    Private Sub TrimText(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstexttb.Leave
        lstexttb.Text = FormDataLoader.RemoveAmpersands(lstexttb.Text)
    End Sub

    ''' <summary>
    ''' Removes a position only when HasMatchingRecord is False for the selected note's first cell
    ''' and exactly one position row is selected. The change is in the grid only, and the save
    ''' button is shown for it.
    ''' </summary>
    Private Sub RemoveSelectedPositions(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsposloeschenbutton.Click
        FormDataLoader.ResetSearchBox()
        If FormDataLoader.HasMatchingRecord(lieferscheingrid.SelectedCells(0).Value) = False Then
            If lsposgrid.SelectedRows.Count = 1 Then
                IsReady = False
                Dim selectedrowindex As Long
                ' The removed row's index is kept so a neighbour can be selected. With 4 rows,
                ' removing index 1 leaves 3 and 3 >= 2, so the new index 1 is selected. Removing
                ' index 3 leaves 3 and 3 < 4, so index 2 is selected.
                selectedrowindex = lsposgrid.SelectedRows.Item(0).Index
                For Each lp As DataGridViewRow In lsposgrid.SelectedRows
                    lsposgrid.Rows.Remove(lp)
                Next
                lieferscheinspeichernbutton.Visible = True
                IsReady = False
                lsposgrid.Select()
                If lsposgrid.RowCount > 0 Then
                    If lsposgrid.RowCount >= selectedrowindex + 1 Then
                        ' Selecting a row fires LoadSelectedPosition, which fills the edit fields
                        ' and itself sets IsReady back to True.
                        lsposgrid.Rows(selectedrowindex).Selected = True
                    Else
                        lsposgrid.Rows(selectedrowindex - 1).Selected = True
                    End If
                Else
                    ' With no rows left, the lower edit group is hidden.
                    lsposuntengroup.Visible = False
                End If
                IsReady = True
            End If
        End If
    End Sub

End Class
