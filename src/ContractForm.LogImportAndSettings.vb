Imports System.IO
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports PdfSharp
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Imports ComponentFactory.Krypton.Toolkit
Imports ComponentFactory.Krypton.Navigator
Imports ComponentFactory.Krypton.Ribbon

Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gives the event grid focus as soon as the pointer rests on it, so mouse-wheel and keyboard
    ''' input reach the grid without a click first.
    ''' </summary>
    Private Sub SelectEventGrid(ByVal sender As Object, ByVal e As System.EventArgs) Handles eventgrid.MouseHover
        eventgrid.Select()
    End Sub

    ''' <summary>
    ''' Reads every row returned by the decoded query into LineBuffer, lets the user pick a target
    ''' file and writes the buffered lines there. A log entry is added and both grids are reloaded
    ''' only when the save dialog is confirmed. Any exception, including a failed connection Open,
    ''' goes to FormDataLoader.ReportError.
    ''' </summary>
    Private Sub ExportLogToFile(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonButton106.Click
        FormDataLoader.ResetSearchBox()
        Try
            ' The connection uses SQL Server authentication with the form-level ServerName,
            ' DatabaseName, UserName and Password; the same builder block recurs in each database
            ' handler of this file.
            Dim connection As New SqlClient.SqlConnection()

            Dim builder As New SqlClient.SqlConnectionStringBuilder()
            ' Counts the rows read and is also the index of the last filled LineBuffer slot, so
            ' the buffer is used from index 1 upward.
            Dim zaehler As Integer = 0
            Dim dilog As New SaveFileDialog
            builder.DataSource = ServerName
            builder.InitialCatalog = DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = UserName
            builder.Password = Password
            connection.ConnectionString = builder.ConnectionString

            connection.Open()
            Dim cmd1 As New SqlClient.SqlCommand(StringDecoder.Decode("nLePkNhMkLnOqPoKrPrKkGpN9KiuC/gnC7g_=pPh"), connection)
            Dim reader4 As SqlClient.SqlDataReader = cmd1.ExecuteReader
            ' zaehler is incremented before the assignment, so the first row lands in Lines(1);
            ' three rows fill Lines(1) to Lines(3) and leave zaehler at 3. Each line is the row's
            ' date column, formatted by CDate(...).ToString in the current culture, then the
            ' decoded separator and the second column.
            While reader4.Read
                zaehler += 1
                LineBuffer.Lines(zaehler) = (CDate(reader4(StringDecoder.Decode("eXlYvȧʑ̀͹Ѥ"))).ToString & StringDecoder.Decode(":")) + reader4(StringDecoder.Decode("`Ųɦͬѵ"))
            End While
            ' The reader is closed before the dialog opens, so the query's results are fully
            ' buffered by the time the user chooses a file.
            reader4.Close()
            dilog.FileName = "ereignisprotokoll.txt"
            dilog.Filter = StringDecoder.Decode("NŊ̣Ѽѵѱѿ")
            If (dilog.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                ' LineCount is set only after the user confirms, so a cancelled dialog leaves the
                ' buffer's count as it was even though its slots were overwritten.
                LineBuffer.LineCount = zaehler
                ' An existing file is removed before saving; if that delete throws, the save, the
                ' log entry and the grid reload are all skipped and the error is reported.
                If File.Exists(dilog.FileName) Then File.Delete(dilog.FileName)
                LineBuffer.SaveLines(dilog.FileName)
                ' The entry is inserted before the grids are reloaded, so the reload reads the
                ' tables after the insert.
                FormDataLoader.InsertLogEntry(StringDecoder.Decode(""))

                FormDataLoader.LoadErrorAndEventGrids()
            End If


            connection.Close()
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation first, and a No returns without opening a connection. A Yes runs the
    ''' decoded non-query, confirms with a second message box, writes a log entry and reloads the
    ''' grids, in that order.
    ''' </summary>
    Private Sub ConfirmAndClearLog(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonButton3.Click
        FormDataLoader.ResetSearchBox()
        Dim ergebnis As DialogResult = KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), Windows.Forms.MessageBoxButtons.YesNo)
        If ergebnis = Windows.Forms.DialogResult.Yes Then
            Try
                Dim connection As New SqlClient.SqlConnection()

                Dim builder As New SqlClient.SqlConnectionStringBuilder()
                builder.DataSource = ServerName
                builder.InitialCatalog = DatabaseName
                builder.IntegratedSecurity = False
                builder.UserID = UserName
                builder.Password = Password
                connection.ConnectionString = builder.ConnectionString
                connection.Open()
                Dim cmd4 As New SqlClient.SqlCommand(StringDecoder.Decode("jiǖ̪ͩϻ"), connection)
                Dim entries4 As String = cmd4.ExecuteNonQuery

                KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode(""), Windows.Forms.MessageBoxButtons.OK)

                FormDataLoader.InsertLogEntry(StringDecoder.Decode(""))

                FormDataLoader.LoadErrorAndEventGrids()

                connection.Close()
            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Hides the import panel and re-enables the ribbon, the counterpart of DisableRibbon as
    ''' ShowSettingsPanel uses it. The import handlers below disable the header button that triggers
    ''' this while a job runs, so the panel cannot be closed mid-import.
    ''' </summary>
    Private Sub HideImportPanel(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSpecHeaderGroup5.Click
        importpanel.Visible = False

        EnableRibbon()
    End Sub

    ''' <summary>
    ''' IsLocked is a form-level flag shared by the import and batch handlers in this file; a click
    ''' that arrives while another job holds it does nothing.
    ''' </summary>
    Private Sub RunMaintenanceStepOne(ByVal sender As Object, ByVal e As System.EventArgs) Handles blzbutton.Click

        FormDataLoader.ResetSearchBox()
        If Not IsLocked Then

            IsLocked = True
            ' The import panel's close button stays disabled while ImportInvoices runs. It is
            ' re-enabled, and the lock released, only after the log entry is written.
            CType(ButtonSpecHeaderGroup5, ButtonSpecAny).Enabled = ComponentFactory.Krypton.Toolkit.ButtonEnabled.False


            FormDataLoader.ImportInvoices()

            FormDataLoader.InsertLogEntry(StringDecoder.Decode(""))

            CType(ButtonSpecHeaderGroup5, ButtonSpecAny).Enabled = ComponentFactory.Krypton.Toolkit.ButtonEnabled.True
            IsLocked = False
        End If
    End Sub

    ''' <summary>
    ''' Calls FormDataLoader.ImportFromText in two passes. With 0, its return value sizes the zebupb
    ''' progress bar; with 1, the import runs while the bar is shown starting from 0. The bar is
    ''' hidden again afterwards.
    ''' </summary>
    Private Sub RunProgressTaskA(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonButton7.Click

        FormDataLoader.ResetSearchBox()
        If Not IsLocked Then
            IsLocked = True

            CType(ButtonSpecHeaderGroup5, ButtonSpecAny).Enabled = ComponentFactory.Krypton.Toolkit.ButtonEnabled.False


            ' Maximum is set before Value is reset, and Value must stay within Minimum..Maximum,
            ' so even a returned 0 still accepts Value 0.
            zebupb.Maximum = FormDataLoader.ImportFromText(0)
            zebupb.Value = 0
            zebupb.Visible = True
            FormDataLoader.ImportFromText(1)
            zebupb.Visible = False

            CType(ButtonSpecHeaderGroup5, ButtonSpecAny).Enabled = ComponentFactory.Krypton.Toolkit.ButtonEnabled.True
            IsLocked = False
        End If
    End Sub

    ''' <summary>
    ''' Follows the same lock-and-disable pattern as RunMaintenanceStepOne, but runs
    ''' FormDataLoader.ImportFromFile before writing the log entry.
    ''' </summary>
    Private Sub RunMaintenanceStepTwo(ByVal sender As Object, ByVal e As System.EventArgs) Handles zebubutton2.Click

        FormDataLoader.ResetSearchBox()
        If Not IsLocked Then

            IsLocked = True
            CType(ButtonSpecHeaderGroup5, ButtonSpecAny).Enabled = ComponentFactory.Krypton.Toolkit.ButtonEnabled.False


            FormDataLoader.ImportFromFile()

            FormDataLoader.InsertLogEntry(StringDecoder.Decode(""))

            CType(ButtonSpecHeaderGroup5, ButtonSpecAny).Enabled = ComponentFactory.Krypton.Toolkit.ButtonEnabled.True
            IsLocked = False
        End If
    End Sub

    ''' <summary>
    ''' Takes the lock and disables the panel close button before asking. A No skips the batch but
    ''' still falls through to re-enable the button and release the lock. With Yes,
    ''' InvoiceDatabase.RunInvoiceBatch is called with 0 to size ProgressBar1 and with 1 to do the
    ''' run, and a completion message follows.
    ''' </summary>
    Private Sub ConfirmAndRunProgressTask(ByVal sender As Object, ByVal e As System.EventArgs)
        FormDataLoader.ResetSearchBox()
        If Not IsLocked Then
            IsLocked = True

            CType(ButtonSpecHeaderGroup5, ButtonSpecAny).Enabled = ComponentFactory.Krypton.Toolkit.ButtonEnabled.False
            Dim ergebnis As DialogResult = KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), Windows.Forms.MessageBoxButtons.YesNo)
            If ergebnis = Windows.Forms.DialogResult.Yes Then

                ProgressBar1.Maximum = InvoiceDatabase.RunInvoiceBatch(0)
                ProgressBar1.Value = 0
                ProgressBar1.Visible = True
                InvoiceDatabase.RunInvoiceBatch(1)
                ProgressBar1.Visible = False
                KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), Windows.Forms.MessageBoxButtons.OK)

            End If


            CType(ButtonSpecHeaderGroup5, ButtonSpecAny).Enabled = ComponentFactory.Krypton.Toolkit.ButtonEnabled.True
            IsLocked = False
        End If
    End Sub

    ''' <summary>
    ''' Closes the settings panel and re-enables the ribbon without saving; edits not yet saved
    ''' through optionenspeichernbutton remain only in the controls.
    ''' </summary>
    Private Sub HideSettingsPanel(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSpecHeaderGroup6.Click
        einstellungspanel.Visible = False

        EnableRibbon()
    End Sub

    ''' <summary>
    ''' Shows the settings panel, reloads its values and disables the ribbon until HideSettingsPanel
    ''' re-enables it.
    ''' </summary>
    Private Sub ShowSettingsPanel(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribeinstellungen.Click
        einstellungspanel.Visible = True

        ResetSettingsPage()
        DisableRibbon()
        verlagspanel.ValuesSecondary.Heading = StringDecoder.Decode("")
    End Sub
    ''' <summary>
    ''' AutoRefresh is switched off while LoadSettingsFromDatabase fills the controls, so the
    ''' TextChanged and CheckedChanged handlers below do not show the save button for values that
    ''' only came from the database. It is set back to True last, after the first navigator page is
    ''' selected.
    ''' </summary>
    Public Sub ResetSettingsPage()
        AutoRefresh = False
        FormDataLoader.LoadSettingsFromDatabase()

        einstellungspanel.ValuesPrimary.Heading = StringDecoder.Decode("")
        KryptonNavigator11.SelectedPage = KryptonPage67
        AutoRefresh = True
    End Sub
    ''' <summary>
    ''' Values are clamped before SaveSettings, so the stored numbers are the clamped ones. The
    ''' button hides only after a successful save; if SaveSettings throws, it stays visible. It
    ''' reappears on the next user edit.
    ''' </summary>
    Private Sub SaveOptionsAndHideButton(ByVal sender As Object, ByVal e As System.EventArgs) Handles optionenspeichernbutton.Click

        FormDataLoader.ResetSearchBox()
        FormDataLoader.ClampInvoiceTextBoxes()
        FormDataLoader.SaveSettings()
        optionenspeichernbutton.Visible = False
    End Sub

    ''' <summary>
    ''' Opens the folder dialog at the current copy path and changes the box only on OK. That change
    ''' fires ShowSaveButtonOnChangeS, which shows the save button while AutoRefresh is set.
    ''' </summary>
    Private Sub BrowseCopyFolder(ByVal sender As Object, ByVal e As System.EventArgs) Handles cpfadbutton.Click
        Dim FOpen2 As New FolderBrowserDialog
        FOpen2.SelectedPath = PathTextBox.Text

        If (FOpen2.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            PathTextBox.Text = FOpen2.SelectedPath.ToString
        End If
    End Sub
    ''' <summary>
    ''' Runs a T-SQL BACKUP DATABASE of the current database into the folder in BackupPathTextBox,
    ''' with a file name built from the database name and the current time. Errors inside the backup
    ''' step show a message box; only errors outside it, such as a failed connection Open, reach
    ''' FormDataLoader.ReportError.
    ''' </summary>
    Private Sub BackupDatabase(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonButton92.Click
        Try
            Dim connection As New SqlClient.SqlConnection()
            Dim builder As New SqlClient.SqlConnectionStringBuilder()
            Dim ergebnis As String = StringDecoder.Decode("")
            Dim backupfilename As String
            Dim backupzaehler As Long = 0
            builder.DataSource = ServerName
            builder.InitialCatalog = DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = UserName
            builder.Password = Password
            connection.ConnectionString = builder.ConnectionString
            connection.Open()

            Try

                ' The name is built from DatabaseName and "_", then characters 0–9 of
                ' Now.ToString, then characters 11–12 and 14–15 each followed by a decoded
                ' separator, then 17–18 with a decoded ending. These offsets pick date, hour,
                ' minute and second only when the culture renders Now as a ten-character date, a
                ' space and two-digit time fields. Now is read anew for each piece.
                backupfilename = DatabaseName & "_"
                backupfilename = backupfilename & Now.ToString.Substring(0, 10)
                backupfilename = backupfilename & Now.ToString.Substring(11, 2) & StringDecoder.Decode(",")
                backupfilename = backupfilename & Now.ToString.Substring(14, 2) & StringDecoder.Decode(",")
                backupfilename = backupfilename & Now.ToString.Substring(17, 2) & StringDecoder.Decode("*šɣͪ")
                ' ergebnis becomes the full target path: the BackupPathTextBox folder, the decoded
                ' separator and the file name.
                ergebnis = BackupPathTextBox.Text & StringDecoder.Decode("]") & backupfilename
                ' The database name is bracketed as an identifier and every single quote in the
                ' path is doubled, so a path containing it's stays inside the T-SQL string
                ' literal.
                Dim cmd4 As New SqlClient.SqlCommand("BACKUP DATABASE [" + DatabaseName + "] TO DISK = '" + ergebnis.Replace("'", "''") + StringDecoder.Decode("&"), connection)
                ' ExecuteNonQuery returns only when the server has finished the backup; the disk
                ' path is resolved on the SQL Server machine, not on the client.
                ergebnis = cmd4.ExecuteNonQuery
                ' Next the code looks for the same file name in the PathTextBox folder. If the
                ' file exists, it is deleted, the connection is reopened on master and the final
                ' message is shown. Otherwise the Else branch shows a message naming the
                ' BackupPathTextBox path.
                If File.Exists(PathTextBox.Text & StringDecoder.Decode("]") & backupfilename) Then
                    Try
                        File.Delete(PathTextBox.Text & StringDecoder.Decode("]") & backupfilename)
                        Try
                            ' Reconnecting switches the builder's InitialCatalog to master. A
                            ' failure here gets its own message box (ex3), separate from a failed
                            ' delete (ex4).
                            connection.Close()
                            builder.InitialCatalog = "master"
                            connection.ConnectionString = builder.ConnectionString
                            connection.Open()

                            KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), Windows.Forms.MessageBoxButtons.OK)
                        Catch ex3 As Exception

                            KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), Windows.Forms.MessageBoxButtons.OK)
                        End Try
                    Catch ex4 As Exception
                        KryptonMessageBox.Show(StringDecoder.Decode("") + PathTextBox.Text + StringDecoder.Decode("]") + backupfilename + StringDecoder.Decode(""), StringDecoder.Decode("!"), Windows.Forms.MessageBoxButtons.OK)
                    End Try
                Else
                    KryptonMessageBox.Show(StringDecoder.Decode("") + BackupPathTextBox.Text + StringDecoder.Decode("]") + backupfilename + StringDecoder.Decode(""), StringDecoder.Decode("!"), Windows.Forms.MessageBoxButtons.OK)
                End If

            Catch ex As Exception
                KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), Windows.Forms.MessageBoxButtons.OK)
            End Try
            ' The connection may be open on the original database, open on master, or already
            ' closed because a reopen failed, so it is closed only when it is not Closed.
            If connection.State <> ConnectionState.Closed Then
                connection.Close()
            End If
        Catch ex2 As Exception
            FormDataLoader.ReportError(ex2)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the temp-directory box with the system temp path and passes it through
    ''' RemoveAmpersands. It then drops the last character while the text ends with the decoded
    ''' suffix, so the stored path has no such ending. Each assignment fires
    ''' ShowSaveButtonOnChangeT.
    ''' </summary>
    Private Sub InitTempDirectory(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonButton103.Click
        ctempdirtb.Text = System.IO.Path.GetTempPath
        ctempdirtb.Text = FormDataLoader.RemoveAmpersands(ctempdirtb.Text)
        While ctempdirtb.Text.EndsWith(StringDecoder.Decode("]"))
            ctempdirtb.Text = ctempdirtb.Text.Substring(0, ctempdirtb.Text.Length - 1)
        End While
    End Sub

    ''' <summary>
    ''' Checks that the temp directory can be written and read. An old pruefung.tmp is deleted with
    ''' errors ignored, so a missing file is fine. Then a one-line file is saved through LineBuffer,
    ''' loaded back and deleted. Any failure in that sequence shows the second message box instead
    ''' of the first.
    ''' </summary>
    Private Sub CleanUpTempFile(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonButton102.Click
        Try
            File.Delete(ctempdirtb.Text & "\pruefung.tmp")
        Catch ex As Exception

        End Try
        Try
            ' LineBuffer is shared with ExportLogToFile; this overwrites slot 1 and sets LineCount
            ' to 1, so the saved file holds exactly the line "Test".
            LineBuffer.Lines(1) = "Test"
            LineBuffer.LineCount = 1
            LineBuffer.SaveLines(ctempdirtb.Text & "\pruefung.tmp")

            LineBuffer.LoadLines(ctempdirtb.Text & "\pruefung.tmp")
            File.Delete(ctempdirtb.Text & "\pruefung.tmp")

            KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), Windows.Forms.MessageBoxButtons.OK)
        Catch ex As Exception

            KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), Windows.Forms.MessageBoxButtons.OK)
        End Try

    End Sub

    ''' <summary>
    ''' Works like BrowseCopyFolder, but for the temp-directory box; confirming fires
    ''' ShowSaveButtonOnChangeT.
    ''' </summary>
    Private Sub BrowseTempDirectory(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonButton101.Click

        Dim FOpen2 As New FolderBrowserDialog
        FOpen2.SelectedPath = ctempdirtb.Text
        If (FOpen2.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            ctempdirtb.Text = FOpen2.SelectedPath.ToString
        End If
    End Sub

    ''' <summary>
    ''' Sends a test message using the mail settings as currently typed in the boxes, not as last
    ''' saved. The sender comes from cmailsendertb and the recipient is SupportMailAddress; the
    ''' server is cmailservertb with SSL, using the user and password boxes as credentials. Success
    ''' and failure each show a message box, and the exception is not passed to ReportError.
    ''' </summary>
    Private Sub SendMailMessage(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonButton107.Click

        Try
            Dim mail As MailMessage
            Dim client As SmtpClient
            mail = New MailMessage(cmailsendertb.Text, SupportMailAddress)
            ' The subject ends with My.Settings.version, so the received message carries the
            ' program version.
            mail.Subject = StringDecoder.Decode("ÚØ^ϨͥթќѝЯӐիkѲ_ͮϣьҭ:") + My.Settings.version

            mail.Body = StringDecoder.Decode("ϯγձϱҦյͧζиͨλҖѲԣζͬϬιԧҬԺѣԯϣաʖӑϸҐɨKͷϽϯ:ҍԸꚈהkͳα͵Хө_ɧͪ")

            ' The client is created with the host only, so the SmtpClient default port applies.
            client = New SmtpClient(cmailservertb.Text)


            client.DeliveryMethod = SmtpDeliveryMethod.Network
            client.EnableSsl = True
            client.Credentials = New System.Net.NetworkCredential(cmailusertb.Text, cmailpasswordtb.Text)


            client.Send(mail)

            KryptonMessageBox.Show(StringDecoder.Decode("ʃ"), StringDecoder.Decode("!"), Windows.Forms.MessageBoxButtons.OK)
        Catch ex2 As Exception
            KryptonMessageBox.Show(StringDecoder.Decode("ʃ"), StringDecoder.Decode("!"), Windows.Forms.MessageBoxButtons.OK)
        End Try

    End Sub


    ''' <summary>
    ''' Opens a file dialog preselected with the current template path; only OK replaces the box
    ''' text. The search box is reset whether or not the dialog was confirmed.
    ''' </summary>
    Private Sub BrowseTemplateFile(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonButton46.Click

        Dim FOpen2 As New OpenFileDialog
        FOpen2.FileName = cwordvorlagetb.Text
        FOpen2.Filter = StringDecoder.Decode("")
        If (FOpen2.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            cwordvorlagetb.Text = FOpen2.FileName.ToString
        End If
        FormDataLoader.ResetSearchBox()

    End Sub

    ''' <summary>
    ''' This handler and all the ShowSaveButtonOnChange handlers below follow one rule: an edit to a
    ''' settings control shows optionenspeichernbutton only while AutoRefresh is True, so values
    ''' loaded by ResetSettingsPage do not count as changes.
    ''' </summary>
    Private Sub ShowSaveButtonOnChangeA(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonTextBox42.TextChanged
        If AutoRefresh Then optionenspeichernbutton.Visible = True
    End Sub

    Private Sub ShowSaveButtonOnChangeB(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonTextBox41.TextChanged
        If AutoRefresh Then optionenspeichernbutton.Visible = True
    End Sub

    Private Sub ShowSaveButtonOnChangeC(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles via01cb.CheckedChanged
        If AutoRefresh Then optionenspeichernbutton.Visible = True
    End Sub

    Private Sub ShowSaveButtonOnChangeD(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles via02cb.CheckedChanged
        If AutoRefresh Then optionenspeichernbutton.Visible = True
    End Sub

    Private Sub ShowSaveButtonOnChangeE(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles via03cb.CheckedChanged
        If AutoRefresh Then optionenspeichernbutton.Visible = True
    End Sub
    Private Sub ShowSaveButtonOnChangeF(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonCheckBox30.CheckedChanged
        If AutoRefresh Then optionenspeichernbutton.Visible = True
    End Sub

    Private Sub ShowSaveButtonOnChangeG(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonCheckBox28.CheckedChanged
        If AutoRefresh Then optionenspeichernbutton.Visible = True
    End Sub

    Private Sub ShowSaveButtonOnChangeH(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonCheckBox29.CheckedChanged
        If AutoRefresh Then optionenspeichernbutton.Visible = True
    End Sub

    Private Sub ShowSaveButtonOnChangeI(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonCheckBox31.CheckedChanged
        If AutoRefresh Then optionenspeichernbutton.Visible = True
    End Sub
    Private Sub ShowSaveButtonOnChangeJ(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonCheckBox32.CheckedChanged
        If AutoRefresh Then optionenspeichernbutton.Visible = True
    End Sub

    Private Sub ShowSaveButtonOnChangeK(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonCheckBox36.CheckedChanged
        If AutoRefresh Then optionenspeichernbutton.Visible = True
    End Sub

    Private Sub ShowSaveButtonOnChangeL(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemCheckBox01.CheckedChanged
        If AutoRefresh Then optionenspeichernbutton.Visible = True
    End Sub

    Private Sub ShowSaveButtonOnChangeM(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemCheckBox02.CheckedChanged
        If AutoRefresh Then optionenspeichernbutton.Visible = True
    End Sub

    Private Sub ShowSaveButtonOnChangeN(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemCheckBox03.CheckedChanged
        If AutoRefresh Then optionenspeichernbutton.Visible = True
    End Sub

    Private Sub ShowSaveButtonOnChangeO(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemCheckBox04.CheckedChanged
        If AutoRefresh Then optionenspeichernbutton.Visible = True
    End Sub

    Private Sub ShowSaveButtonOnChangeP(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContractCheckBox01.CheckedChanged
        If AutoRefresh Then optionenspeichernbutton.Visible = True
    End Sub
    Private Sub ShowSaveButtonOnChangeQ(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContractCheckBox02.CheckedChanged
        If AutoRefresh Then optionenspeichernbutton.Visible = True
    End Sub
    Private Sub ShowSaveButtonOnChangeR(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackupPathTextBox.TextChanged
        If AutoRefresh Then optionenspeichernbutton.Visible = True
    End Sub
    Private Sub ShowSaveButtonOnChangeS(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PathTextBox.TextChanged
        If AutoRefresh Then optionenspeichernbutton.Visible = True
    End Sub

    Private Sub ShowSaveButtonOnChangeT(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctempdirtb.TextChanged
        If AutoRefresh Then optionenspeichernbutton.Visible = True
    End Sub

    Private Sub ShowSaveButtonOnChangeU(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cwordvorlagetb.TextChanged
        If AutoRefresh Then optionenspeichernbutton.Visible = True
    End Sub


    Private Sub ShowSaveButtonOnChangeV(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles srkundetb.TextChanged
        If AutoRefresh Then optionenspeichernbutton.Visible = True
    End Sub

    Private Sub ShowSaveButtonOnChangeW(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles srrabatttb.TextChanged
        If AutoRefresh Then optionenspeichernbutton.Visible = True
    End Sub


    Private Sub ShowSaveButtonOnChangeX(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmailservertb.TextChanged
        If AutoRefresh Then optionenspeichernbutton.Visible = True
    End Sub

    Private Sub ShowSaveButtonOnChangeY(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmailusertb.TextChanged
        If AutoRefresh Then optionenspeichernbutton.Visible = True
    End Sub

    Private Sub ShowSaveButtonOnChangeZ(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmailpasswordtb.TextChanged
        If AutoRefresh Then optionenspeichernbutton.Visible = True
    End Sub

    Private Sub ShowSaveButtonOnChangeAA(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmailsendertb.TextChanged
        If AutoRefresh Then optionenspeichernbutton.Visible = True
    End Sub
    ''' <summary>
    ''' Handles the second radio but tests the first: when LsOptionRadioFirst is not checked, the
    ''' surcharge, processing and article boxes become visible. HideLegacyOptionControls does the
    ''' reverse, so switching between the two radios keeps the three boxes in step.
    ''' </summary>
    Private Sub UpdateLegacyOptionVisibility(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LsOptionRadioSecond.CheckedChanged
        If AutoRefresh Then optionenspeichernbutton.Visible = True
        If LsOptionRadioFirst.Checked = False Then SurchargeCheckBox.Visible = True : ProcessingCheckBox.Visible = True : ArticleCheckBox.Visible = True
    End Sub
    ''' <summary>
    ''' Runs on both checking and unchecking the first radio; only the checked case hides the three
    ''' boxes, while the unchecked case applies just the save-button rule.
    ''' </summary>
    Private Sub HideLegacyOptionControls(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LsOptionRadioFirst.CheckedChanged
        If AutoRefresh Then optionenspeichernbutton.Visible = True
        If LsOptionRadioFirst.Checked = True Then SurchargeCheckBox.Visible = False : ProcessingCheckBox.Visible = False : ArticleCheckBox.Visible = False
    End Sub


    Private Sub ShowSaveButtonOnChangeAB(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SurchargeCheckBox.CheckedChanged
        If AutoRefresh Then optionenspeichernbutton.Visible = True
    End Sub

    Private Sub ShowSaveButtonOnChangeAC(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ArticleCheckBox.CheckedChanged
        If AutoRefresh Then optionenspeichernbutton.Visible = True
    End Sub

    Private Sub ShowSaveButtonOnChangeAD(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProcessingCheckBox.CheckedChanged
        If AutoRefresh Then optionenspeichernbutton.Visible = True
    End Sub
    Private Sub ShowSaveButtonOnChangeAE(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles aggueltigkeittb.TextChanged
        If AutoRefresh Then optionenspeichernbutton.Visible = True
    End Sub
    Private Sub ShowSaveButtonOnChangeAF(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaxRangeTextBox.TextChanged
        If AutoRefresh Then optionenspeichernbutton.Visible = True
    End Sub

    ''' <summary>
    ''' Also resets the search box, but, like the save button, only for changes made while
    ''' AutoRefresh is True.
    ''' </summary>
    Private Sub ShowSaveButtonAndRefresh(ByVal sender As Object, ByVal e As System.EventArgs) Handles standardversandcombo.SelectedIndexChanged
        If AutoRefresh Then
            optionenspeichernbutton.Visible = True
            FormDataLoader.ResetSearchBox()
        End If
    End Sub

    Private Sub ShowSaveButtonOnChangeAG(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChoiceRadio0.CheckedChanged
        If AutoRefresh Then optionenspeichernbutton.Visible = True
    End Sub

    Private Sub ShowSaveButtonOnChangeAH(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChoiceRadio1.CheckedChanged
        If AutoRefresh Then optionenspeichernbutton.Visible = True
    End Sub

    Private Sub ShowSaveButtonOnChangeAI(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChoiceRadio2.CheckedChanged
        If AutoRefresh Then optionenspeichernbutton.Visible = True
    End Sub
    ''' <summary>
    ''' Leaving either invoice text box applies ClampInvoiceTextBoxes at once rather than waiting
    ''' for a save; any text it changes fires the matching TextChanged handler.
    ''' </summary>
    Private Sub RefreshAppStateA(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonTextBox41.Leave


        FormDataLoader.ClampInvoiceTextBoxes()
    End Sub

    Private Sub RefreshAppStateB(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonTextBox42.Leave

        FormDataLoader.ClampInvoiceTextBoxes()
    End Sub

    ''' <summary>
    ''' Normalises the backup path on leaving the box, as InitTempDirectory does. Ampersands are
    ''' removed and the last character is dropped while the text ends with the decoded suffix,
    ''' because BackupDatabase appends its own separator.
    ''' </summary>
    Private Sub TrimSavePath(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackupPathTextBox.Leave

        BackupPathTextBox.Text = FormDataLoader.RemoveAmpersands(BackupPathTextBox.Text)
        While BackupPathTextBox.Text.EndsWith(StringDecoder.Decode("]"))
            BackupPathTextBox.Text = BackupPathTextBox.Text.Substring(0, BackupPathTextBox.Text.Length - 1)
        End While
    End Sub
    ''' <summary>
    ''' Applies the same normalisation to the copy path, which BackupDatabase combines with the same
    ''' separator and file name.
    ''' </summary>
    Private Sub TrimCopyPath(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PathTextBox.Leave
        PathTextBox.Text = FormDataLoader.RemoveAmpersands(PathTextBox.Text)
        While PathTextBox.Text.EndsWith(StringDecoder.Decode("]"))
            PathTextBox.Text = PathTextBox.Text.Substring(0, PathTextBox.Text.Length - 1)
        End While
    End Sub
End Class
