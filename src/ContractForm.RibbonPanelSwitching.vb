Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit

Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the connection settings from the registry, then the publisher settings from velag and
    ''' the tax rate from allgdaten into form fields, and fills the labels that show the publisher
    ''' short name. IsEnabled ends True only when all of that succeeds and Level equals
    ''' My.Settings.supporteddbversion. Any exception, or a level mismatch checked after the Try,
    ''' sets IsEnabled False and sets the verlagspanel heading according to ContractMode.
    ''' </summary>
    Sub LoadDatabaseState()
        Try
            Dim objConnection As New SqlConnection
            Dim sqlconstr As New SqlConnectionStringBuilder
            Dim instanz As String
            ' The instance name under hivepath selects a second key, xuserroot followed by that
            ' name, which holds server, user, password and database. A missing key or value raises
            ' an exception on GetValue or ToString and lands in the outer Catch.
            Dim RegKey8 As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(hivepath)
            instanz = RegKey8.GetValue(xinstanz).ToString
            InstanceName = instanz
            RegKey8 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(xuserroot & instanz)
            ServerName = RegKey8.GetValue(xservername).ToString
            UserName = RegKey8.GetValue(xuser).ToString
            ' The stored password passes through MapAndReverse with False before use; ControlText
            ' below is read through the same call.
            Password = MapAndReverse(RegKey8.GetValue(xpasswort).ToString, False)
            DatabaseName = RegKey8.GetValue(xdatabase).ToString
            sqlconstr.DataSource = ServerName
            sqlconstr.InitialCatalog = DatabaseName
            sqlconstr.IntegratedSecurity = False
            sqlconstr.UserID = UserName
            sqlconstr.Password = Password
            objConnection.ConnectionString = sqlconstr.ConnectionString
            objConnection.Open()

            Dim verlagsletter As String
            Dim spezialagentur As String
            Dim objCommand As SqlCommand
            verlagsletter = "" 'am besten zur Sicherheit einen Defaultwert
            spezialagentur = ""
            objCommand = New SqlCommand("select verlagskuerzel, verlagsort, verlagsname, mpdbversion, lastuserid, rechnungsdatum, bkontrolltext, KuchenDiagrammein, " _
                                        & "lastschriftStornoIntervallTagevon, lastschriftStornoIntervallTagebis, lastschriftStornoMailabsender, lastschriftStornoMailTitel, lastschriftStornoMailText, " _
                                        & "kontofuellzeichen, spezialkundenbox, spezialkundenfarbe, zahlungskondvkbk from velag", objConnection)
            Dim objReader As SqlDataReader
            objReader = objCommand.ExecuteReader
            ' Each velag row read overwrites the fields, so the values kept are those of the last
            ' row returned.
            While objReader.Read
                PublisherName = CType(objReader("verlagsname"), String)
                PublisherLocation = CType(objReader("verlagsort"), String)
                Level = CType(objReader("mpdbversion"), Integer)
                LastUserId = CType(objReader("lastuserid"), Long)
                PaymentTermsId = CType(objReader("zahlungskondvkbk"), Long)
                ' PieChartEnabled is True only when KuchenDiagrammein equals xeinsystemjanein; any
                ' other value turns it off.
                If objReader("KuchenDiagrammein") = xeinsystemjanein Then
                    PieChartEnabled = True
                Else
                    PieChartEnabled = False
                End If
                ReversalIntervalFrom = CType(objReader("lastschriftStornoIntervallTagevon"), String)
                ReversalIntervalTo = CType(objReader("lastschriftStornoIntervallTagebis"), String)
                ControlText = MapAndReverse(CType(objReader("bkontrolltext"), String), False)
                AccountFillChar = CType(objReader("kontofuellzeichen"), String)
                verlagsletter = CType(objReader("verlagskuerzel"), String)
                spezialagentur = CType(objReader("spezialkundenbox"), String)
            End While
            objReader.Close()
            objCommand = New SqlCommand("SELECT mwstsatz FROM allgdaten", objConnection)
            ' Amount receives mwstsatz as a Decimal; a NULL value there fails the cast and
            ' disables the form through the outer Catch.
            Amount = CType(objCommand.ExecuteScalar, Decimal)
            objConnection.Close()
            ' The inner Try isolates the helper-button check, so a missing registry value only
            ' hides ribbastelhilfe and does not disable the form.
            Try
                RegKey8 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(hivepath)
                ' IsPublic is set and the button shown only when that registry value reads as
                ' blank; any other value hides it.
                If RegKey8.GetValue("dŠɮͫѯ").ToString = "" Then
                    IsPublic = True
                    ribbastelhilfe.Visible = True
                Else
                    ribbastelhilfe.Visible = False
                End If
            Catch ex As Exception
                ribbastelhilfe.Visible = False
            End Try
            ' The publisher short name is copied into each label and box that displays it, so a
            ' new place that shows it has to be added here.
            spezialkundenbox.Text = spezialagentur
            KryptonLabel141.Text = verlagsletter
            autofakposlab8.Text = "Verlag: " & verlagsletter
            manfakposlab8.Text = "Verlag: " & verlagsletter
            KryptonLabel379.Text = "Verlag: " & verlagsletter
            KryptonLabel406.Text = verlagsletter
            KryptonLabel361.Text = "Verlag: " & verlagsletter
            artikelaltartikelgruppenarabattcb.Text = verlagsletter
            KryptonGroupBox46.Text = verlagsletter
            KryptonGroupBox46.Values.Heading = verlagsletter
            KryptonLabel195.Text = verlagsletter
            bdklagenturcb.Text = spezialagentur
            IsEnabled = True

        Catch ex As Exception
            ' On failure, the heading depends on ContractMode, the helper button is hidden and
            ' IsEnabled is cleared; fields read before the failure keep their new values.
            If ContractMode = 1 Then
                verlagspanel.ValuesPrimary.Heading = ""
            Else
                verlagspanel.ValuesPrimary.Heading = "Verlagswechsel"
            End If
            ribbastelhilfe.Visible = False
            IsEnabled = False

        End Try


        ' The version check runs after the Try even when loading failed, comparing Level with the
        ' supported version from the settings; a mismatch disables the form the same way a failure
        ' does.
        If Level <> CInt(My.Settings.supporteddbversion) Then
            If ContractMode = 1 Then
                verlagspanel.ValuesPrimary.Heading = ""
            Else
                verlagspanel.ValuesPrimary.Heading = "Verlagswechsel"
            End If
            IsEnabled = False

        End If
    End Sub
    ''' <summary>
    ''' Disables the ribbon buttons listed here so that only one panel is open at a time; the
    ''' panel-opening handlers below call it. ribbastelhilfe is not in this list.
    ''' </summary>
    Sub DisableRibbon()
        ribnutzerwechseln.Enabled = False
        riblog.Enabled = False
        ribversand.Enabled = False
        ribkunden.Enabled = False
        ribartikel.Enabled = False
        ribfakturierung.Enabled = False
        ribstammdaten.Enabled = False
        ribeinstellungen.Enabled = False
        ribimport.Enabled = False
        ribpasswort.Enabled = False
        ribauswertungen.Enabled = False
        ribvertragspruefung.Enabled = False
        ribauftragswesen.Enabled = False
        ribzuchtimport.Enabled = False
        ribdruckstapel.Enabled = False
        ribrw.Enabled = False
        ribruecksicherung.Enabled = False
        ribsicherung.Enabled = False
        ribdbkonfig.Enabled = False
        ribinfo.Enabled = False
        ribnutzerverwaltung.Enabled = False
    End Sub
    ''' <summary>
    ''' Counterpart of DisableRibbon; it also sets the secondary heading of verlagspanel, which the
    ''' panel handlers overwrite when they open. A new ribbon button belongs in both lists.
    ''' </summary>
    Sub EnableRibbon()
        ribnutzerwechseln.Enabled = True
        riblog.Enabled = True
        ribversand.Enabled = True
        ribkunden.Enabled = True
        verlagspanel.ValuesSecondary.Heading = "!"
        ribartikel.Enabled = True
        ribfakturierung.Enabled = True
        ribstammdaten.Enabled = True
        ribeinstellungen.Enabled = True
        ribimport.Enabled = True
        ribpasswort.Enabled = True
        ribauswertungen.Enabled = True
        ribvertragspruefung.Enabled = True
        ribauftragswesen.Enabled = True
        ribzuchtimport.Enabled = True
        ribdruckstapel.Enabled = True
        ribrw.Enabled = True
        ribruecksicherung.Enabled = True
        ribsicherung.Enabled = True
        ribdbkonfig.Enabled = True
        ribinfo.Enabled = True
        ribnutzerverwaltung.Enabled = True
    End Sub
    ''' <summary>
    ''' Each tick of userchecktimer runs ProcessInvoiceBatch.
    ''' </summary>
    Private Sub OnBackupRequested(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles userchecktimer.Tick
        ProcessInvoiceBatch()
    End Sub

#Region "kundenclick"
    Private Sub ShowCustomerPanel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribkunden.Click
        ' moralbar is hidden while the customer panel loads and shown again afterwards only if
        ' moralgroup is visible.
        moralbar.Visible = False
        DisableRibbon()
        kundenpanel.Visible = True
        If kdstammdatenpage.Visible = True Then
            KryptonNavigator1.SelectedPage = kdstammdatenpage
        End If
        verlagspanel.ValuesSecondary.Heading = ""

        kundenpanel.ValuesPrimary.Heading = ""
        LoadFormLists()
        ' A QueryNextNumber result above zero loads invoices for PositionId; zero or less resets
        ' the customer form instead.
        If QueryNextNumber() > 0 Then
            ShowCustomerInvoices(PositionId)
        Else
            ResetCustomerForm()
        End If
        If moralgroup.Visible = True Then
            moralbar.Visible = True
        End If
    End Sub
#End Region

    Private Sub RunPrimaryAction(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribnutzerwechseln.Click
        CheckLicenseActivation()
    End Sub

    Private Sub OpenAdminForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribbastelhilfe.Click
        ' Opens ImportForm without blocking the main form; the button's visibility is set by
        ' LoadDatabaseState.
        My.Forms.ImportForm.Show()
    End Sub

    Private Sub ShowLogPanel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles riblog.Click

        DisableRibbon()
        logpanel.Visible = True
        verlagspanel.ValuesSecondary.Heading = ""

        LoadErrorAndEventGrids()

        KryptonNavigator13.SelectedPage = KryptonPage40
    End Sub

    Private Sub ShowOrderPanel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribauftragswesen.Click
        ' Two gates come before the panel. A QueryNextNumber of 0 shows the administrator notice
        ' and opens nothing, and a QueryLongValue below 3 shows the access-rights notice; only a
        ' value of 3 or more opens the order panel.
        If QueryNextNumber() = 0 Then
            KryptonMessageBox.Show("Als Administrator arbeiten Sie auf eigene Gefahr." & Chr(10) _
                              & "Sollen Fakturierungsaufträge dauerhaft als Administrator" & Chr(10) _
                              & "getätigt werden, erstellen Sie dazu bitte einen gesonderten" & Chr(10) _
                              & "Account für diesen Zweck.", "Administratormodus", MessageBoxButtons.OK)
        Else
            If QueryLongValue() < 3 Then
                KryptonMessageBox.Show("Sie besitzen nicht die Zugriffsrechte die benötigt werden" & Chr(10) _
                                   & "um den Vorgang beenden zu können.", "Zugriffsrechte", MessageBoxButtons.OK)
            Else
                DisableRibbon()
                auftragswesenpanel.Visible = True
                verlagspanel.ValuesSecondary.Heading = ""

                LoadFormDefaults()
            End If
        End If


    End Sub

    Private Sub ShowImportPanel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribimport.Click
        importpanel.Visible = True
        ResetImportView()
        DisableRibbon()
        verlagspanel.ValuesSecondary.Heading = ""


    End Sub

    Private Sub OpenPasswordChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribpasswort.Click
        ' The main form is disabled while ChangePasswordForm is open; the dialog is shown without
        ' blocking, so re-enabling the main form is not done here.
        Me.Enabled = False
        My.Forms.ChangePasswordForm.Show()


    End Sub

    Private Sub ShowEvaluationPanel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribauswertungen.Click
        DisableRibbon()
        auswertungspanel.Visible = True
        verlagspanel.ValuesSecondary.Heading = ""


        LoadEvaluations()
    End Sub

    Private Sub ShowMasterDataPanel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribstammdaten.Click
        DisableRibbon()
        stammdatenpanel.Visible = True
        verlagspanel.ValuesSecondary.Heading = ""


        LoadInvoiceForm()
    End Sub

    Private Sub ShowNewArticlePanel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribartikel.Click
        DisableRibbon()
        LoadArticleLists()
        artikelneupanel.Visible = True
        verlagspanel.ValuesSecondary.Heading = ""


        KryptonNavigator15.SelectedPage = KryptonPage45
        KryptonNavigator14.SelectedPage = KryptonPage42


    End Sub

    Private Sub ShowDbConfigPanel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribdbkonfig.Click
        DisableRibbon()
        dbkonfigpanel.Visible = True
        LoadConfigGrid()
        verlagspanel.ValuesSecondary.Heading = ""

    End Sub

    ''' <summary>
    ''' Level is raised before the command runs, so the number shown in the message and written to
    ''' the log is the new value.
    ''' </summary>
    Private Sub IncrementInvoiceNumber(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim objCommand As SqlCommand
            Dim objConnection As New SqlConnection
            Dim sqlconstr As New SqlConnectionStringBuilder
            Dim sicherungsdialog As New SaveFileDialog
            sqlconstr.DataSource = ServerName
            sqlconstr.InitialCatalog = DatabaseName
            sqlconstr.IntegratedSecurity = False
            sqlconstr.UserID = UserName
            sqlconstr.Password = Password
            objConnection.ConnectionString = sqlconstr.ConnectionString
            objConnection.Open()
            Level = Level + 1
            objCommand = New SqlCommand("", objConnection)
            Dim objReader As String
            objReader = objCommand.ExecuteNonQuery
            objConnection.Close()
            KryptonMessageBox.Show("Sicherung wurde unter der Sicherungsnummer " & Level.ToString, "Informationen:", MessageBoxButtons.OK)
            InsertLogEntry("Administrator hat ein Backup erstellt mit der Dokid: " & Level.ToString)
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a SQL Server backup of DatabaseName. The base path comes from the systemwerte row
    ''' named DatabaseBackup. The file name adds a space, the database name, '^', the date, '!', the
    ''' time as hour, minute and second joined by commas, and .bak.
    ''' </summary>
    Private Sub WriteDailyLog(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribsicherung.Click
        Try
            Dim objCommand As SqlCommand
            Dim objConnection As New SqlConnection
            Dim sqlconstr As New SqlConnectionStringBuilder
            sqlconstr.DataSource = ServerName
            sqlconstr.InitialCatalog = DatabaseName
            sqlconstr.IntegratedSecurity = False
            sqlconstr.UserID = UserName
            sqlconstr.Password = Password
            objConnection.ConnectionString = sqlconstr.ConnectionString
            objConnection.Open()
            objCommand = New SqlCommand("select top(1) wert from systemwerte where name = 'DatabaseBackup'", objConnection)
            Dim newbackupDB As String
            newbackupDB = objCommand.ExecuteScalar
            Try
                newbackupDB = newbackupDB & " " & DatabaseName & "^"
                ' The Substring offsets assume Date.Now.ToString gives a 10-character date, a
                ' space and a 24-hour hh:mm:ss time. The form DD.MM.YYYY hh:mm:ss yields a file
                ' such as <base> <db>^DD.MM.YYYY!hh,mm,ss.bak. A different regional format puts
                ' other characters at these positions.
                newbackupDB = newbackupDB & Date.Now.ToString.Substring(0, 10) & "!"
                newbackupDB = newbackupDB & Date.Now.ToString.Substring(11, 2) & ","
                newbackupDB = newbackupDB & Date.Now.ToString.Substring(14, 2) & ","
                newbackupDB = newbackupDB & Date.Now.ToString.Substring(17, 2)
                ' BACKUP DATABASE accepts both the database name and the target file as variables,
                ' so the statement is parameterized rather than built by concatenation.
                objCommand = New SqlCommand("backup database @datenbank To disk=@datei", objConnection)
                objCommand.Parameters.AddWithValue("@datenbank", DatabaseName)
                objCommand.Parameters.AddWithValue("@datei", newbackupDB & ".bak")
                newbackupDB = objCommand.ExecuteNonQuery
                KryptonMessageBox.Show("Rücksicherung wurde erfolgreich abgeschlossen!", "Informationen", MessageBoxButtons.OK)
                InsertLogEntry("Rücksicherung erfolgreich ausgeführt")
            Catch ex As Exception
                ReportError(ex)
            End Try
            If Not objConnection.State = ConnectionState.Closed Then
                objConnection.Close()
            End If
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub ShowSafetyBackupPanel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribruecksicherung.Click
        DisableRibbon()
        sicherungspanel.Visible = True
        verlagspanel.ValuesSecondary.Heading = ""

        LoadBackupList()
    End Sub

    Private Sub ShowContractCheckPanel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribvertragspruefung.Click
        DisableRibbon()

        vertragspruefungspanel.Visible = True
        verlagspanel.ValuesSecondary.Heading = ""

        Call LoadReviewRows()
    End Sub

    Private Sub ShowDispatchStackPanel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribdruckstapel.Click
        DisableRibbon()
        druckstapelpanel.Visible = True
        verlagspanel.ValuesSecondary.Heading = ""

        KryptonNavigator7.SelectedPage = KryptonPage30

        Call LoadDocumentGrids()


        einlieferungspicker.Value = Date.Now

        Dim zeitungsmonat As Long
        Dim zeitungsmonatstring As String
        Dim zeitungsjahr As Long
        ' The field defaults to next month as MM.0 followed by the year. In month 4 it shows
        ' "05.0" and the current year, and month 12 wraps to 1 with the year raised, giving "01.0"
        ' and the next year.
        zeitungsmonat = Date.Now.Date.Month + 1
        zeitungsjahr = Date.Now.Year
        If zeitungsmonat = 13 Then
            zeitungsmonat = 1
            zeitungsjahr = zeitungsjahr + 1
        End If
        zeitungsmonatstring = zeitungsmonat.ToString
        If zeitungsmonatstring.Length = 1 Then
            zeitungsmonatstring = "0" & zeitungsmonatstring
        End If
        zeitungsmonatstring = zeitungsmonatstring & ".0" & zeitungsjahr.ToString
        zeitungsnummerbox.Text = zeitungsmonatstring
    End Sub

    Private Sub ShowShippingPanel(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DisableRibbon()
        versandpanel.Visible = True
        verlagspanel.ValuesSecondary.Heading = ""

        ' AutoRefresh stays False while the year and month boxes are filled and set, and
        ' LoadDispatchGrids runs once after it is turned back on.
        AutoRefresh = False
        versandvonjahrbox.Items.Clear()
        versandbisjahrbox.Items.Clear()
        ' Both year boxes list 2007 through 2100; the current year has to fall in that range for
        ' SelectedItem to find it.
        For stertzyx As Integer = 2007 To 2100
            versandvonjahrbox.Items.Add(CStr(stertzyx))
            versandbisjahrbox.Items.Add(CStr(stertzyx))
        Next
        Dim versandlabelmonat As Long
        versandlabelmonat = Date.Now.Month
        ' SelectedIndex is the month minus one, so January selects index 0.
        versandvonmonatbox.SelectedIndex = versandlabelmonat - 1
        versandbismonatbox.SelectedIndex = versandlabelmonat - 1
        versandvonjahrbox.SelectedItem = Date.Now.Year.ToString
        versandbisjahrbox.SelectedItem = Date.Now.Year.ToString
        versandaktivevertraegecb.Checked = True
        versandversandtcb.Checked = False
        AutoRefresh = True
        LoadDispatchGrids()

    End Sub

    Private Sub ShowBreedingPanel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribzuchtimport.Click
        DisableRibbon()
        Call ResetBreedingControls()
        zuchtpanel.Visible = True
        verlagspanel.ValuesSecondary.Heading = ""

    End Sub

    Private Sub ShowInvoicePanel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribfakturierung.Click

        ' Same two gates as the order panel: a QueryNextNumber of 0 shows the administrator
        ' notice, and a QueryLongValue below 3 refuses access.
        If QueryNextNumber() = 0 Then
            KryptonMessageBox.Show("Als Administrator arbeiten Sie auf eigene Gefahr." & Chr(10) _
                              & "Sollen Fakturierungsaufträge dauerhaft als Administrator" & Chr(10) _
                              & "getätigt werden, erstellen Sie dazu bitte einen gesonderten" & Chr(10) _
                              & "Account für diesen Zweck.", "Administratormodus", MessageBoxButtons.OK)
        Else
            If QueryLongValue() < 3 Then
                KryptonMessageBox.Show("Sie besitzen nicht die Zugriffsrechte die benötigt werden um den Vorgang beenden zu können.", "Zugriffsrechte", MessageBoxButtons.OK)
            Else
                DisableRibbon()

                fakturierpanel.Visible = True
                If fakvertragswesenpage.Visible = True Then
                    KryptonNavigator8.SelectedPage = fakvertragswesenpage
                End If
                autofaknavigator.SelectedPage = KryptonPage33
                verlagspanel.ValuesSecondary.Heading = ""

                ' AutoRefresh, IsReadOnly and IsSelected are lowered around InitializeInvoiceForms
                ' and raised again right after it.
                AutoRefresh = False
                IsReadOnly = False
                IsSelected = False
                Call InitializeInvoiceForms()
                AutoRefresh = True
                IsReadOnly = True
                IsSelected = True

                ' The navigator pages are selected again after initialization, so the panel ends
                ' on these pages whatever InitializeInvoiceForms selected.
                If fakvertragswesenpage.Visible = True Then
                    KryptonNavigator8.SelectedPage = fakvertragswesenpage
                End If
                autofaknavigator.SelectedPage = KryptonPage33
                manfaknavigator.SelectedPage = KryptonPage36
            End If
        End If

    End Sub

    Private Sub ShowReconciliationPanel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribrw.Click
        IsReady2 = True
        If rgrechnungenpage.Visible = True Then
            KryptonNavigator20.SelectedPage = rgrechnungenpage
        End If
        rwnerrorlabel.Visible = False
        rwnerrorpanel.Visible = False
        DisableRibbon()
        rwpanel.Visible = True
        verlagspanel.ValuesSecondary.Heading = ""

        ' IsChecked is False while the filter controls are reset: the radio is set, both date
        ' checkboxes are cleared with their pickers hidden, and both filter checkboxes are put
        ' into the Indeterminate state. ApplyReminderViewMode then runs once with the reset
        ' filters.
        IsChecked = False
        rwnradio.Checked = True
        FromCheckBox2.Checked = False
        ToCheckBox2.Checked = False
        rwnvonpicker.Visible = False
        rwnbispicker.Visible = False
        rwnstornofiltercb.CheckState = CheckState.Indeterminate
        rwnlastschriftfiltercb.CheckState = CheckState.Indeterminate
        IsChecked = True
        If rgrechnungenpage.Visible = True Then
            KryptonNavigator20.SelectedPage = rgrechnungenpage
        End If
        ApplyReminderViewMode()

    End Sub


    Private Sub ShowInfoPanel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribinfo.Click
        DisableRibbon()

        infopanel.Visible = True
        verlagspanel.ValuesSecondary.Heading = ""

        LoadInfoPage()

    End Sub

    Private Sub ShowUserPanel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribnutzerverwaltung.Click
        DisableRibbon()

        nutzerpanel.Visible = True
        verlagspanel.ValuesSecondary.Heading = ""


        LoadGridRows()
    End Sub

    Private Sub ConfirmAndHideCustomerPanel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSpecHeaderGroup3.Click
        Dim weiter As Boolean = True

        ' Closing asks for confirmation only when IsRecording is set. No keeps the panel open and
        ' the ribbon disabled, while Yes clears IsRecording before closing.
        If IsRecording = True Then
            If Not KryptonMessageBox.Show("Noch nicht gespeicherte Einstellungen gehen" & Chr(10) _
                                                   & "verloren!!" & Chr(10) _
                                                   & "Befehl wirklich ausführen?", "Warnung!", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                weiter = False
            Else
                weiter = True
                IsRecording = False
            End If
        End If
        If weiter = True Then
            ' Hiding the customer panel goes together with re-enabling the ribbon that
            ' ShowCustomerPanel disabled.
            kundenpanel.Visible = False
            EnableRibbon()
        End If
    End Sub

End Class
