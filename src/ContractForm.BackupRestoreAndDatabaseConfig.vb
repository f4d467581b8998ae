Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports ComponentFactory.Krypton.Toolkit
Imports App.Resources
Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

''' <summary>
''' Runs the database-configuration panel of the form. A confirmed handler drops the current
''' database and writes a row to dbuserconfig. Other handlers store the chosen standard
''' configuration under the registry key hivepath and rebuild the main view. Two checks compare
''' server login and the newest dbversion against My.Settings.supporteddbversion, one for every grid
''' row and one for the typed values. A selection handler copies the selected dbkonfiggrid row into
''' the edit fields. Grid columns are addressed by index: 0 flag icon, 1 status icon, 2
''' configuration name (also the registry subkey holding user and password), 4 server, 5 database, 6
''' version and 7 status text.
''' </summary>
Private Sub RestoreBackup(sender As System.Object, e As System.EventArgs) Handles KryptonButton96.Click
    FormDataLoader.ResetSearchBox()
    ' Nothing below runs unless the user answers Yes; answering No leaves the database untouched.
    If KryptonMessageBox.Show("Wollen Sie die Loginseite wirklich löschen?", "!", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
        Dim SQLcount As String
        Dim SQLVar As String
        Dim sqlverb As SqlConnection
        Dim dbverbstr As SqlConnectionStringBuilder

        ' All steps share one Try, so a failure at any step skips the later ones and only the
        ' generic failure text is shown; for example, a failed DROP means neither the insert nor
        ' the delete runs.
        Try
            sqlverb = New SqlConnection
            dbverbstr = New SqlConnectionStringBuilder
            dbverbstr.DataSource = ServerName
                dbverbstr.InitialCatalog = DatabaseName
                dbverbstr.IntegratedSecurity = False
                dbverbstr.UserID = UserName
                dbverbstr.Password = Password
                sqlverb.ConnectionString = dbverbstr.ConnectionString
                sqlverb.Open()
                ' The server version text is read first, while the catalog still names the
                ' database, because it is stored later in logincredentials.
                Dim Command As New SqlCommand("Select @@version", sqlverb)
                SQLVar = Command.ExecuteScalar
                sqlverb.Close()

            ' The catalog is cleared and the connection reopened so the session is not using the
            ' database the next statement drops; SQL Server refuses to drop a database the
            ' dropping connection is using.
            dbverbstr.InitialCatalog = ""
            sqlverb.ConnectionString = dbverbstr.ConnectionString
            sqlverb.Open()
            ' Closing brackets are doubled so the name stays one bracketed identifier: a name such
            ' as a]b becomes [a]]b].
            Command = New SqlCommand("drop database [" + Replace(DatabaseName, "]", "]]") + "]", sqlverb)
            SQLcount = Command.ExecuteNonQuery

            ' The insert runs on the reopened connection, so dbuserconfig is resolved in whatever
            ' database that connection now uses, not in the dropped one.
            Dim sqlcom As String = "insert into dbo.dbuserconfig (logindescription, loginname, logincredentials) values ('stdloginname', @loginname, @logincredentials)"

            Command = New SqlCommand(sqlcom, sqlverb)
            Command.Parameters.AddWithValue("@loginname", DatabaseName)
            ' The stored text joins the @@version result, a ] separator, the first selected cell
            ' of sicherungsgrid and a trailing &; with no selected cell this indexing throws and
            ' the failure message is shown.
            Command.Parameters.AddWithValue("@logincredentials", SQLVar & "]" & sicherungsgrid.SelectedCells(0).Value.ToString & "&")
            SQLcount = Command.ExecuteNonQuery

            ' The name is used as a LIKE pattern, so % or _ inside it act as wildcards and can
            ' match further rows.
            Command = New SqlCommand("delete from dbuserconfig where database like @database", sqlverb)
            Command.Parameters.AddWithValue("@database", DatabaseName)
            SQLcount = Command.ExecuteNonQuery
            sqlverb.Close()

            KryptonMessageBox.Show("Loginseite gelöscht.", "!", MessageBoxButtons.OK)
                ' The form closes only after every step above has succeeded.
                Me.Close()

            Catch ex As Exception
            KryptonMessageBox.Show("Loginseite(n) konnte nicht gelöscht werden.", "!", MessageBoxButtons.OK)
        End Try
    End If
End Sub

''' <summary>
''' Returns from the configuration panel to the main view; when IsEnabled is False the click does
''' nothing beyond resetting the search box.
''' </summary>
Private Sub ShowMainView(sender As System.Object, e As System.EventArgs) Handles KryptonButton99.Click
    FormDataLoader.ResetSearchBox()
    If IsEnabled = True Then
            kundenpanel.ValuesPrimary.Heading = ""
            dbkonfigpanel.Visible = False

            EnableRibbon()
            ' The order matches the double-click handler: load state, reset BatchId to -1, then
            ' process and sync invoices.
            LoadDatabaseState()
            BatchId = -1
            FormDataLoader.ProcessInvoiceBatch()
            FormDataLoader.SyncInvoices()
            verlagspanel.ValuesSecondary.Heading = ""
            KryptonRibbon1.SelectedTab = KryptonRibbonTab2
        End If

    End Sub

    ''' <summary>
    ''' Checks every configuration row in turn. Rows with an empty server or database get "Login
    ''' geändert", and rows whose credentials or login fail get "Fehler". Rows whose newest
    ''' dbversion differs from the supported one get a "Version" text. Each marked row gets a cross
    ''' icon and the others a tick.
    ''' </summary>
    Private Sub CheckDatabaseVersions(sender As System.Object, e As System.EventArgs) Handles dbkallepruefenbutton.Click
        FormDataLoader.ResetSearchBox()
        KryptonLabel245.Visible = True

        Dim number As Long
        number = dbkonfiggrid.Rows.Count

        Dim Command As SqlCommand
        Dim teststring As String
        Dim runindex As Long = 0
        ' One connection and one builder serve all rows. The connection string is reassigned per
        ' row, which SqlConnection allows only while closed, so each path below closes it before
        ' the next row.
        Dim sqlverb As New SqlConnection
        Dim dbverbstr As New SqlConnectionStringBuilder

        teststring = "Status: "
        Dim continuecheck As Boolean
        Dim verbunserver As String
        Dim verbundatabase As String
        Dim verbunusername As String
        Dim verbunpw As String
        Dim row As DataGridViewRow
        For Each row In dbkonfiggrid.Rows
            runindex = runindex + 1
            KryptonLabel245.Text = "Geprüfter User: " & runindex & "/" & number
            ' The question icon plus DoEvents let the grid and the progress label repaint before
            ' the possibly slow login attempt.
            row.Cells(1).Value = Resources2.question
            Application.DoEvents()
            continuecheck = False
            teststring = "Login OK"
            verbunserver = row.Cells(4).Value.ToString
            If verbunserver = "" Then
                continuecheck = True
                teststring = "Login geändert"
            End If
            If continuecheck = False Then
                If row.Cells(5).Value.ToString = "" Then
                    continuecheck = True
                    teststring = "Login geändert"
                End If
            End If
            If continuecheck = False Then
                verbundatabase = row.Cells(5).Value.ToString
                Try
                    ' A missing subkey makes OpenSubKey return Nothing and a missing value makes
                    ' GetValue return Nothing; either way the chained call throws and the row ends
                    ' as "Fehler".
                    verbunusername = Registry.LocalMachine.OpenSubKey(hivepath & "\" & row.Cells(2).Value.ToString).GetValue(xuser).ToString
                    Try
                        verbunpw = Registry.LocalMachine.OpenSubKey(hivepath & "\" & row.Cells(2).Value.ToString).GetValue(xpasswort).ToString
                        ' The stored password goes through MapAndReverse with False before use,
                        ' the same call ConfigSelectionChanged uses to show it.
                        verbunpw = FormDataLoader.MapAndReverse(verbunpw, False)
                        Try
                            dbverbstr.DataSource = verbunserver
                            dbverbstr.InitialCatalog = verbundatabase
                            dbverbstr.IntegratedSecurity = False
                            dbverbstr.UserID = verbunusername
                            dbverbstr.Password = verbunpw
                            sqlverb.ConnectionString = dbverbstr.ConnectionString
                            sqlverb.Open()
                            ' The subquery picks the highest buchversion, so stored rows 3, 4 and
                            ' 5 put 5 into column 6; an empty table makes ExecuteScalar return
                            ' Nothing, ToString throws and the row ends as "Fehler".
                            Command = New SqlCommand("Select buchversion from dbversion where buchversion = (Select max(buchversion) from dbversion)", sqlverb)
                            row.Cells(6).Value = Command.ExecuteScalar.ToString
                            sqlverb.Close()
                            ' Both sides go through CInt, so the text "5" and the setting 5
                            ' compare equal; 4 against a supported 5 marks the row and writes
                            ' "Version 5/".
                            If CInt(row.Cells(6).Value) <> CInt(My.Settings.supporteddbversion) Then
                                continuecheck = True
                                teststring = "Version " & My.Settings.supporteddbversion.ToString & "/"
                            End If
                        Catch ex As Exception
                            ' Closing here keeps the shared connection usable for the next row's
                            ' connection string.
                            If sqlverb.State = ConnectionState.Open Then
                                sqlverb.Close()
                            End If
                            continuecheck = True
                            teststring = "Fehler"
                        End Try
                    Catch ex As Exception
                        continuecheck = True
                        teststring = "Fehler"
                    End Try
                Catch ex As Exception
                    continuecheck = True
                    teststring = "Fehler"
                End Try
            End If
            If continuecheck = True Then
                row.Cells(1).Value = Resources2.cross
            Else
                row.Cells(1).Value = Resources2.tick
            End If
            row.Cells(7).Value = teststring
        Next

        KryptonLabel245.Visible = False
        ' This handler only ever shows the update button; hiding it is left to
        ' ConfigSelectionChanged.
        If dbkonfiggrid.SelectedCells(7).Value.ToString.StartsWith("S") Then
            dbkupdatebutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Makes the selected configuration the standard one by writing its name into the
    ''' standardzeilenbez value under hivepath and moving the green flag to its row.
    ''' </summary>
    Private Sub SetStandardDatabase(sender As System.Object, e As System.EventArgs) Handles dbkstandardkonfbutton.Click
        FormDataLoader.ResetSearchBox()
        Try
            Dim dbsetting As String

            dbsetting = dbkonfiggrid.SelectedCells(2).Value.ToString
            Dim boRegistryKey As Microsoft.Win32.RegistryKey

            boRegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(hivepath, True)

            Try
                ' The delete may fail silently, for example when no standard is stored yet; if
                ' hivepath itself is missing the key is Nothing, the error is swallowed here and
                ' the SetValue below throws into the outer catch, which reports it.
                boRegistryKey.DeleteValue("standardzeilenbez")
            Catch ex As Exception

            End Try


            boRegistryKey.SetValue("standardzeilenbez", dbsetting)
            Dim row As DataGridViewRow

            ' Every row whose name equals the chosen one gets the flag, so duplicate names would
            ' all be flagged; all others get the NULL resource image.
            For Each row In dbkonfiggrid.Rows
                If row.Cells(2).Value.ToString = dbsetting Then
                    row.Cells(0).Value = Resources2.flag_green
                Else
                    row.Cells(0).Value = Resources2.NULL
                End If
            Next row
            FormDataLoader.ValidateDatabaseConfigs("Einstellung wurde übernommen")

            LoadDatabaseState()

        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on double-click despite its name. It sets the clicked row as standard exactly like
    ''' SetStandardDatabase. If IsEnabled, it then switches to the main view like ShowMainView and
    ''' also calls CheckLicenseActivation.
    ''' </summary>
    Private Sub ConfigGridMouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles dbkonfiggrid.MouseDoubleClick
        ' Clicks whose Y lies within the header band are ignored, as is a grid without rows.
        If e.Y > dbkonfiggrid.ColumnHeadersHeight And dbkonfiggrid.RowCount > 0 Then
            ' Lets pending window messages such as repaints run before the registry work starts.
            Application.DoEvents()
            Try
                Dim dbsetting As String

                dbsetting = dbkonfiggrid.SelectedCells(2).Value.ToString
                Dim boRegistryKey As Microsoft.Win32.RegistryKey

                boRegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(hivepath, True)

                Try
                    boRegistryKey.DeleteValue("standardzeilenbez")
                Catch ex As Exception

                End Try

                boRegistryKey.SetValue("standardzeilenbez", dbsetting)
                Dim row As DataGridViewRow

                For Each row In dbkonfiggrid.Rows
                    If row.Cells(2).Value.ToString = dbsetting Then
                        row.Cells(0).Value = Resources2.flag_green
                    Else
                        row.Cells(0).Value = Resources2.NULL
                    End If
                Next row
                FormDataLoader.ValidateDatabaseConfigs("Einstellung wurde übernommen")
                LoadDatabaseState()

                If IsEnabled = True Then 'Bedingung muss bei jeder Funktion die einen DB Wechsel ermöglicht angegeben werden.
                    ' AutoRefresh stays False while the view is rebuilt and returns to True only
                    ' after the ribbon tab is switched; an exception in between leaves it False.
                    AutoRefresh = False

                    dbkonfigpanel.Visible = False

                    EnableRibbon()
                    LoadDatabaseState()
                    BatchId = -1
                    kundenpanel.ValuesPrimary.Heading = ""
                    FormDataLoader.ProcessInvoiceBatch()
                    FormDataLoader.SyncInvoices()
                    verlagspanel.ValuesSecondary.Heading = ""
                    KryptonRibbon1.SelectedTab = KryptonRibbonTab2
                    AutoRefresh = True
                    BatchId = -1
                    ' BatchId is reset to -1 a second time after AutoRefresh is restored, just
                    ' before the license check.
                    FormDataLoader.CheckLicenseActivation()
                End If
            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            End Try

            ' Reached even when the Try above failed, after the error was reported.
            If dbkonfiggrid.SelectedCells(7).Value.ToString.StartsWith("S") Then
                dbkupdatebutton.Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the selected configuration into the edit fields; AutoRefresh is False for the whole
    ''' handler.
    ''' </summary>
    Private Sub ConfigSelectionChanged(sender As Object, e As System.EventArgs) Handles dbkonfiggrid.SelectionChanged
        AutoRefresh = False
                ' With no selected row all action buttons, including the update button, are hidden
                ' and every field is emptied.
                If dbkonfiggrid.SelectedRows.Count = 0 Then
                    dbkallepruefenbutton.Visible = False
                    dbkstandardkonfbutton.Visible = False
                    dbkentfernenbutton.Visible = False
                    dbkloeschenbutton.Visible = False
                dbkneubutton.Visible = False

                DatabaseNameTextBox.Text = ""
                dbkbeschreibungtb.Text = ""
                dbkstandardcb.Checked = False
                dbkservertb.Text = ""
                dbkdatabasetb.Text = ""
                DatabaseUserTextBox.Text = ""
                    DatabasePasswordTextBox.Text = ""
                dbkupdatebutton.Visible = False

            Else
                    dbkallepruefenbutton.Visible = True
                    dbkstandardkonfbutton.Visible = True
                dbkentfernenbutton.Visible = True
                dbkloeschenbutton.Visible = True

                ' User and password are cleared first so that a failed registry read below leaves
                ' them empty instead of showing the previous configuration's values.
                DatabaseUserTextBox.Text = ""
                DatabasePasswordTextBox.Text = ""

                dbkneubutton.Visible = True
                DatabaseNameTextBox.Text = dbkonfiggrid.SelectedCells(2).Value.ToString
                dbkbeschreibungtb.Text = dbkonfiggrid.SelectedCells(3).Value.ToString
                dbkservertb.Text = dbkonfiggrid.SelectedCells(4).Value.ToString
                dbkdatabasetb.Text = dbkonfiggrid.SelectedCells(5).Value.ToString
                Try
                    ' And evaluates CInt before the empty check, so an empty version cell throws
                    ' and the catch leaves the update button as it was. Version 4 against a
                    ' supported 5 shows it, while 5 or 6 hides it.
                    If CInt(dbkonfiggrid.SelectedCells(6).Value) < CInt(My.Settings.supporteddbversion) And dbkonfiggrid.SelectedCells(6).Value.ToString <> "" Then
                        dbkupdatebutton.Visible = True
                    Else
                        dbkupdatebutton.Visible = False
                    End If
                Catch ex As Exception

                End Try

                Try
                    Dim registryKey As Microsoft.Win32.RegistryKey
                    ' The configuration name from column 2 is the registry subkey under hivepath
                    ' that holds the user and the stored password.
                    registryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(hivepath & "\" & dbkonfiggrid.SelectedCells(2).Value.ToString, True)

                    DatabaseUserTextBox.Text = registryKey.GetValue(xuser).ToString
                    DatabasePasswordTextBox.Text = FormDataLoader.MapAndReverse(registryKey.GetValue(xpasswort).ToString, False)

                    registryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(hivepath, True)
                    ' Compares against the name just put into DatabaseNameTextBox; if
                    ' standardzeilenbez is absent GetValue returns Nothing, the call throws and
                    ' dbkstandardcb keeps its current state.
                    If registryKey.GetValue("standardzeilenbez").ToString = DatabaseNameTextBox.Text Then
                        dbkstandardcb.Checked = True
                    Else
                        dbkstandardcb.Checked = False
                    End If

                Catch ex2 As Exception

                End Try
            End If
        AutoRefresh = True
    End Sub

    ''' <summary>
    ''' Empties the edit fields and hides the action buttons so the panel shows no configuration.
    ''' </summary>
    Private Sub ClearDatabaseFields(sender As System.Object, e As System.EventArgs) Handles dbkneubutton.Click
        FormDataLoader.ResetSearchBox()
        dbkneubutton.Visible = False
        dbkallepruefenbutton.Visible = False
        dbkstandardkonfbutton.Visible = False
        dbkentfernenbutton.Visible = False
        dbkloeschenbutton.Visible = False

        DatabaseNameTextBox.Text = ""
        dbkbeschreibungtb.Text = ""
        dbkstandardcb.Checked = False
        dbkservertb.Text = ""
        dbkdatabasetb.Text = ""
        DatabaseUserTextBox.Text = ""
        DatabasePasswordTextBox.Text = ""
        ' ClearSelection raises SelectionChanged when rows were selected, so
        ' ConfigSelectionChanged runs its empty branch and also hides the update button.
        dbkonfiggrid.ClearSelection()
    End Sub

    ''' <summary>
    ''' Tests the server, database, user and password currently typed into the panel, not the stored
    ''' configuration, and reports the outcome in a single message box.
    ''' </summary>
    Private Sub TestConnection(sender As System.Object, e As System.EventArgs) Handles dbktestbutton.Click
        FormDataLoader.ResetSearchBox()
        Dim test As SqlCommand
        Dim verbunterlagert As Long
        Dim verbtestps As String
        Dim verbtestloginname As String
        Dim verbtestserver As String
        Dim verbtestdatabase As String
        Dim verbtestpw As String
        verbunterlagert = 0
        verbtestps = ""
        Dim sqlverb As New SqlConnection
        Dim dbverbstr As New SqlConnectionStringBuilder

        verbtestps = ""
        verbtestserver = dbkservertb.Text
        verbtestdatabase = dbkdatabasetb.Text
        ' Only the server box is checked for emptiness; the second check uses the form's
        ' DatabaseName, so an empty dbkdatabasetb still gets a login attempt.
        If verbtestserver = "" Then
            verbtestps = "Kein Server angegeben"
        ElseIf DatabaseName = "" Then
            verbtestps = "Verbindungsaufbau fehlgeschlagen"
        Else
            verbtestloginname = DatabaseUserTextBox.Text
            verbtestpw = DatabasePasswordTextBox.Text
            Try
                dbverbstr.DataSource = verbtestserver
                dbverbstr.InitialCatalog = verbtestdatabase
                dbverbstr.IntegratedSecurity = False
                dbverbstr.UserID = verbtestloginname
                dbverbstr.Password = verbtestpw
                sqlverb.ConnectionString = dbverbstr.ConnectionString
                sqlverb.Open()
                test = New SqlCommand("Select buchversion from dbversion where buchversion = (Select max(buchversion) from dbversion)", sqlverb)
                ' When dbversion is empty no row comes back, ExecuteScalar returns Nothing, and
                ' that converts to 0, so the mismatch text shows 0 as the found version.
                verbunterlagert = test.ExecuteScalar
                ' On a match verbtestps stays empty and the box below shows empty text; supported
                ' 5 against found 4 gives a text ending "Server: 5/4/".
                If verbunterlagert <> CInt(My.Settings.supporteddbversion) Then
                    verbtestps = "Der Server ist unter dieser Konfiguration erreichbar. Die Version stimmt nicht überein. Server: " & My.Settings.supporteddbversion.ToString & "/" & verbunterlagert & "/"
                End If
                sqlverb.Close()
            Catch ex As Exception
                ' Every failure, from login to a missing table, produces this one text.
                verbtestps = "Verbindungsaufbau fehlgeschlagen oder Datenbankversion ist nicht auslesbar. Eine der Tabellen 'teile' oder 'dbversion' wurde umbenannt oder gelöscht. "
            End Try
        End If
        KryptonMessageBox.Show(verbtestps, "!", MessageBoxButtons.OK)
    End Sub

End Class
