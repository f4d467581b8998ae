Imports System.Net.Mail
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports PdfSharp
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Partial Module FormDataLoader

    ''' <summary>
    ''' Loads the settings table into the shared ContractForm and sets up the customer page for a
    ''' new entry. LoadSettingsFromDatabase copies each settings column into text boxes, check
    ''' boxes, radio buttons and a combo, then fills the print-template grid with fixed rows.
    ''' ResetCustomerForm hides record-specific controls, clears the fields and starts a new
    ''' CurrentRecord. It then proposes the next customer number from the highest nr in KUNDEN. Both
    ''' methods build a SQL-authentication connection string from ContractForm's server, database,
    ''' user name and password, so those must be set first, and both pass database errors to
    ''' ReportError instead of throwing.
    ''' </summary>
    Public Sub LoadSettingsFromDatabase()
        Try
            Dim connection As New SqlConnection
            Dim builder As New SqlConnectionStringBuilder
            builder.DataSource = ContractForm.ServerName
            builder.InitialCatalog = ContractForm.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = ContractForm.UserName
            builder.Password = ContractForm.Password
            connection.ConnectionString = builder.ConnectionString
            connection.Open()
            ' Every row of allgdaten is read and nothing counts rows, so with several rows the
            ' last row's values win; with no rows every control keeps its previous value.
            Dim command As New SqlCommand("SELECT * FROM allgdaten", connection)
            Dim reader As SqlDataReader = command.ExecuteReader
            Do While reader.Read
                ' The two values are kept both in Slots and in the text boxes; ToString turns a DB
                ' null into an empty string instead of failing.
                ContractForm.Slots(1) = reader("wert41").ToString
                ContractForm.KryptonTextBox41.Text = ContractForm.Slots(1)
                ContractForm.Slots(2) = reader("wert42").ToString
                ContractForm.KryptonTextBox42.Text = ContractForm.Slots(2)

                ' All flag columns are compared with the same decoded marker string, but the
                ' polarity differs: for the via, artikel01 to 03 and vertrag columns a match
                ' clears the box, while for the option columns, artikel04 and the three
                ' decoded-name columns a match checks it.
                If reader("via01") = StringDecoder.Decode("Pűɷͤ") Then
                    ContractForm.via01cb.Checked = False
                Else
                    ContractForm.via01cb.Checked = True
                End If
                If reader("via02") = StringDecoder.Decode("Pűɷͤ") Then
                    ContractForm.via02cb.Checked = False
                Else
                    ContractForm.via02cb.Checked = True
                End If
                If reader("via03") = StringDecoder.Decode("Pűɷͤ") Then
                    ContractForm.via03cb.Checked = False
                Else
                    ContractForm.via03cb.Checked = True
                End If
                ' From here through option36 the polarity is reversed: a match checks the box.
                If reader("option30") = StringDecoder.Decode("Pűɷͤ") Then
                    ContractForm.KryptonCheckBox30.Checked = True
                Else
                    ContractForm.KryptonCheckBox30.Checked = False
                End If
                If reader("option28") = StringDecoder.Decode("Pűɷͤ") Then
                    ContractForm.KryptonCheckBox28.Checked = True
                Else
                    ContractForm.KryptonCheckBox28.Checked = False
                End If
                If reader("option29") = StringDecoder.Decode("Pűɷͤ") Then
                    ContractForm.KryptonCheckBox29.Checked = True
                Else
                    ContractForm.KryptonCheckBox29.Checked = False
                End If
                If reader("option31") = StringDecoder.Decode("Pűɷͤ") Then
                    ContractForm.KryptonCheckBox31.Checked = True
                Else
                    ContractForm.KryptonCheckBox31.Checked = False
                End If
                If reader("option32") = StringDecoder.Decode("Pűɷͤ") Then
                    ContractForm.KryptonCheckBox32.Checked = True
                Else
                    ContractForm.KryptonCheckBox32.Checked = False
                End If
                If reader("option36") = StringDecoder.Decode("Pűɷͤ") Then
                    ContractForm.KryptonCheckBox36.Checked = True
                Else
                    ContractForm.KryptonCheckBox36.Checked = False
                End If
                If reader("artikel01") = StringDecoder.Decode("Pűɷͤ") Then
                    ContractForm.ItemCheckBox01.Checked = False
                Else
                    ContractForm.ItemCheckBox01.Checked = True
                End If
                If reader("artikel02") = StringDecoder.Decode("Pűɷͤ") Then
                    ContractForm.ItemCheckBox02.Checked = False
                Else
                    ContractForm.ItemCheckBox02.Checked = True
                End If
                If reader("artikel03") = StringDecoder.Decode("Pűɷͤ") Then
                    ContractForm.ItemCheckBox03.Checked = False
                Else
                    ContractForm.ItemCheckBox03.Checked = True
                End If
                ' Unlike artikel01 to 03, a match here checks the box.
                If reader("artikel04") = StringDecoder.Decode("Pűɷͤ") Then
                    ContractForm.ItemCheckBox04.Checked = True
                Else
                    ContractForm.ItemCheckBox04.Checked = False
                End If
                If reader("vertrag01") = StringDecoder.Decode("Pűɷͤ") Then
                    ContractForm.ContractCheckBox01.Checked = False
                Else
                    ContractForm.ContractCheckBox01.Checked = True
                End If
                If reader("vertrag02") = StringDecoder.Decode("Pűɷͤ") Then
                    ContractForm.ContractCheckBox02.Checked = False
                Else
                    ContractForm.ContractCheckBox02.Checked = True
                End If
                ' The column name is also decoded at run time; as with the option columns, a match
                ' checks the box.
                If reader(StringDecoder.Decode("hŵɣͪ")) = StringDecoder.Decode("Pűɷͤ") Then
                    ContractForm.ArticleCheckBox.Checked = True
                Else
                    ContractForm.ArticleCheckBox.Checked = False
                End If
                If reader(StringDecoder.Decode("hŵɣ͠")) = StringDecoder.Decode("Pűɷͤ") Then
                    ContractForm.ProcessingCheckBox.Checked = True
                Else
                    ContractForm.ProcessingCheckBox.Checked = False
                End If
                If reader(StringDecoder.Decode("hŵɷͪ")) = StringDecoder.Decode("Pűɷͤ") Then
                    ContractForm.SurchargeCheckBox.Checked = True
                Else
                    ContractForm.SurchargeCheckBox.Checked = False
                End If

                ' CStr on a DB null throws, so a null in any of these path or mail columns skips
                ' the remaining assignments and the grid setup and goes to the catch.
                ContractForm.PathTextBox.Text = CStr(reader("doku_pfad"))
                ' TempDirectory is only stored in the field here; it is copied into ctempdirtb
                ' once the reader is closed.
                ContractForm.TempDirectory = CStr(reader("tempverzeichnis"))
                ContractForm.BackupPathTextBox.Text = CStr(reader("sicherungspfad"))
                ContractForm.cwordvorlagetb.Text = CStr(reader("wordvorlage"))
                ContractForm.srkundetb.Text = CStr(reader("srkunde"))
                ContractForm.srrabatttb.Text = CStr(reader("srrabatt"))
                ContractForm.cwordvorlagetb.Text = CStr(reader("wordvorlage"))
                ContractForm.cmailservertb.Text = CStr(reader("mailserver"))
                ContractForm.cmailusertb.Text = CStr(reader("mailbenutzer"))
                ' The stored mail password is not shown as stored but passed through MapAndReverse
                ' with False before display.
                ContractForm.cmailpasswordtb.Text = MapAndReverse(CStr(reader("mailpasswort")), False)
                ContractForm.cmailsendertb.Text = CStr(reader("mailabsender"))

                ' Exactly one of the two radio buttons is set: a match selects the first, any
                ' other value selects the second.
                If reader("lsoption") = StringDecoder.Decode("Pűɷͤ") Then
                    ContractForm.LsOptionRadioFirst.Checked = True
                Else
                    ContractForm.LsOptionRadioSecond.Checked = True
                End If

                ContractForm.aggueltigkeittb.Text = reader("aggueltigkeit").ToString
                ContractForm.MaxRangeTextBox.Text = reader("maxbereich").ToString
                ' standardversand is used directly as the combo's zero-based index; a value
                ' outside its item range throws and ends the load in the catch.
                ContractForm.standardversandcombo.SelectedIndex = CInt(reader("standardversand"))

                ' A value other than 0, 1 or 2 leaves all three choice radios unchanged.
                Select Case reader("auswahl")
                    Case 0
                        ContractForm.ChoiceRadio0.Checked = True
                    Case 1
                        ContractForm.ChoiceRadio1.Checked = True
                    Case 2
                        ContractForm.ChoiceRadio2.Checked = True
                End Select
            Loop
            reader.Close()

            ' Runs after the loop, so the text box shows the temp directory of the last row read.
            ContractForm.ctempdirtb.Text = ContractForm.TempDirectory

            ' The grid is rebuilt with seven fixed rows in the display order 2, 4, 1, 5, 7, 6, 3,
            ' each with an empty second cell; this happens only if the query succeeded.
            ContractForm.druckvorlagengrid.Rows.Clear()
            ContractForm.druckvorlagengrid.Rows.Add(2, "")
            ContractForm.druckvorlagengrid.Rows.Add(4, "")
            ContractForm.druckvorlagengrid.Rows.Add(1, "")
            ContractForm.druckvorlagengrid.Rows.Add(5, "")
            ContractForm.druckvorlagengrid.Rows.Add(7, "")
            ContractForm.druckvorlagengrid.Rows.Add(6, "")
            ContractForm.druckvorlagengrid.Rows.Add(3, "")
            connection.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try
        ' This is outside the Try, so the save button is hidden even when loading failed.
        ContractForm.optionenspeichernbutton.Visible = False
    End Sub

    ''' <summary>
    ''' Puts the customer page into new-customer mode. It hides navigation and record-specific
    ''' buttons, relabels the new and delete buttons as Save and Cancel (Speichern, Abbrechen),
    ''' clears every field and starts a fresh CurrentRecord. Only then does it query the next
    ''' number.
    ''' </summary>
    Public Sub ResetCustomerForm()
        'KRYPTON MORALBAR
        ContractForm.moralbar.Visible = False
        ContractForm.moralgroup.Visible = False
        ContractForm.kundenbuttonpanel.Visible = False
        'KRYPTON MORALBAR

        If ContractForm.kdstammdatenpage.Visible = True Then
            ' Switches to the master-data tab only when that page is visible.
            ContractForm.KryptonNavigator1.SelectedPage = ContractForm.kdstammdatenpage
        End If
        ContractForm.kdstammdatenpage.Text = ""
        ContractForm.kdnotizenpage.Text = ""
        ' AutoRefresh stays False while fields are cleared and RefreshFormFields runs; it is set
        ' True again at the end, even after a database error.
        ContractForm.AutoRefresh = False
        ContractForm.IsRecording = True

        ContractForm.kundensuchenbutton.Visible = False
        ContractForm.filterbutton.Visible = False
        ContractForm.filterdefbutton.Visible = False
        ContractForm.kdvertraegepage.Visible = False
        ContractForm.kdrechnungenpage.Visible = False
        ContractForm.KryptonButton11.Visible = False
        ContractForm.KryptonButton12.Visible = False
        ContractForm.KryptonButton13.Visible = False
        ContractForm.KryptonButton14.Visible = False
        ContractForm.KryptonButton15.Visible = False
        ContractForm.KryptonButton16.Visible = False
        ContractForm.KryptonButton17.Visible = False
        ContractForm.KryptonButton18.Visible = False
        ContractForm.kdstammdatenspeichernbutton.Visible = False
        ContractForm.kdnotizenspeichernbutton.Visible = False

        ContractForm.kundeneubutton.Values.Text = "Speichern"
        ContractForm.kundeneubutton.Values.Image = App.Resources.Resources2.disk2

        ContractForm.kundeloeschenbutton.Values.Text = "Abbrechen"
        ContractForm.kundeloeschenbutton.Values.Image = App.Resources.Resources2.cancelgross

        ContractForm.kundenpanel.ValuesPrimary.Heading = "Neuer Kunde"
        ' Substring(0, 10) takes the first ten characters of the current culture's date-time text.
        ' This is the date alone only when the short date is exactly ten characters, as in a
        ' dd.MM.yyyy format; a shorter format such as d.M.yyyy would pull in part of the time.
        ContractForm.KryptonLabel74.Text = Date.Now.ToString.Substring(0, 10)
        ContractForm.KryptonLabel75.Text = Date.Now.ToString.Substring(0, 10)
        ContractForm.ActiveCheckBox.Checked = True
        ContractForm.gesperrtbox.Checked = False
        ContractForm.spezialkundenbox.Checked = False
        ContractForm.NotizBox1.Text = ""
        ContractForm.KeyValueBox1.Text = ""
        ContractForm.KeyValueBox2.Text = ""
        ContractForm.KeyValueBox3.Text = ""
        ContractForm.KeyValueBox4.Text = ""
        ContractForm.KeyValueBox5.Text = ""
        ContractForm.KeyValueBox6.Text = ""
        ContractForm.bbox1.Text = ""
        ContractForm.bbox2.Text = ""
        ContractForm.bbox3.Text = ""
        ContractForm.bbox4.Text = ""
        ContractForm.rbox1.Text = ""
        ContractForm.rbox2.Text = ""
        ContractForm.rbox3.Text = ""
        ' rbox4 and the record's PostalCode get the same decoded default instead of an empty
        ' string.
        ContractForm.rbox4.Text = StringDecoder.Decode("E")
        ContractForm.rbox5.Text = ""
        ContractForm.rbox6.Text = ""
        ContractForm.zuordnungsBox.SelectedIndex = 0
        ' A new InvoiceRecord replaces the current one, and its fields get their defaults (Year 1,
        ' Number 0) before RefreshFormFields is called.
        ContractForm.CurrentRecord = New InvoiceRecord
        ContractForm.raanredebox.SelectedIndex = 0
        ContractForm.CurrentRecord.Notes = "L"
        ContractForm.CurrentRecord.CustomerName = ""
        ContractForm.CurrentRecord.Reference = ""
        ContractForm.CurrentRecord.Street = ""
        ContractForm.CurrentRecord.PostalCode = StringDecoder.Decode("E")
        ContractForm.CurrentRecord.City = ""
        ContractForm.CurrentRecord.Country = ""
        ContractForm.CurrentRecord.Year = 1
        ContractForm.CurrentRecord.Number = 0
        RefreshFormFields()
        Try
            Dim connection As New SqlConnection
            Dim builder As New SqlConnectionStringBuilder
            builder.DataSource = ContractForm.ServerName
            builder.InitialCatalog = ContractForm.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = ContractForm.UserName
            builder.Password = ContractForm.Password
            connection.ConnectionString = builder.ConnectionString
            connection.Open()
            ' The query returns the highest existing nr, and ExecuteScalar runs twice: once for
            ' the null test and once for the value. With an empty KUNDEN table it returns Nothing,
            ' which IsDBNull does not flag, so CInt gives 0 and the proposal is 1. The Else branch
            ' runs only when the first row's nr is null.
            Dim command As New SqlCommand("select top 1 nr from KUNDEN order by nr desc", connection)
            If IsDBNull(command.ExecuteScalar) = False Then
                ContractForm.KryptonLabel34.Text = CStr(CInt(command.ExecuteScalar) + 1)

                ' Pads on the left with the digit 1, not 0, up to eight characters. For example,
                ' highest 4711 gives 4712 and then 11114712, and an empty table gives 11111111.
                ' Numbers with eight or more digits are left as they are, and a value beyond the
                ' Int32 range makes CInt throw into the catch.
                Do While ContractForm.KryptonLabel34.Text.Length < 8
                    ContractForm.KryptonLabel34.Text = "1" + ContractForm.KryptonLabel34.Text
                Loop
            Else
                ContractForm.KryptonLabel34.Text = ""
            End If
            connection.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try
        ContractForm.AutoRefresh = True
    End Sub

End Module
