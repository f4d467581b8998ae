Imports ComponentFactory.Krypton.Toolkit

Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Target record number that OnLastClick passes to ShowCustomerInvoices; because it is Public,
    ''' it can be set from outside this class.
    ''' </summary>
    Public _savedNumber As Long

    ''' <summary>
    ''' Flips HasPendingChanges and swaps the button image between filter and filteron to match the
    ''' new state. SaveInvoiceRecord then runs with the new value already set.
    ''' </summary>
    Private Sub OnFilterClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles filterbutton.Click
        FormDataLoader.ResetSearchBox()
        If HasPendingChanges = True Then
            HasPendingChanges = False
            filterbutton.Values.Text = ""
            filterbutton.Values.Image = App.Resources.Resources2.filter
        Else
            HasPendingChanges = True
            filterbutton.Values.Text = ""
            filterbutton.Values.Image = App.Resources.Resources2.filteron
        End If
        FormDataLoader.SaveInvoiceRecord()
    End Sub


    ''' <summary>
    ''' All three sort handlers follow one pattern. Interval is set to 1, 2 or 3, the clicked button
    ''' gets its highlighted image, and the other two get their grau images. UpdateInvoiceNumber and
    ''' then SaveInvoiceRecord run in that order.
    ''' </summary>
    Private Sub OnSortNameClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton17.Click
        FormDataLoader.ResetSearchBox()
        Interval = 1
        KryptonButton17.Values.Image = App.Resources.Resources2.sortname
        KryptonButton15.Values.Image = App.Resources.Resources2.sortnrgrau
        KryptonButton18.Values.Image = App.Resources.Resources2.sortortgrau
        FormDataLoader.UpdateInvoiceNumber()
        FormDataLoader.SaveInvoiceRecord()
    End Sub

    ''' <summary>
    ''' Interval 2 goes with the sortnr image; keep values and images paired the same way when
    ''' adding a sort button.
    ''' </summary>
    Private Sub OnSortNumberClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton15.Click
        FormDataLoader.ResetSearchBox()
        Interval = 2
        KryptonButton17.Values.Image = App.Resources.Resources2.sortnamegrau
        KryptonButton15.Values.Image = App.Resources.Resources2.sortnr
        KryptonButton18.Values.Image = App.Resources.Resources2.sortortgrau
        FormDataLoader.UpdateInvoiceNumber()
        FormDataLoader.SaveInvoiceRecord()
    End Sub

    ''' <summary>
    ''' Interval 3 goes with the sortort image, with the other two buttons greyed.
    ''' </summary>
    Private Sub OnSortCityClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton18.Click
        FormDataLoader.ResetSearchBox()
        Interval = 3
        KryptonButton17.Values.Image = App.Resources.Resources2.sortnamegrau
        KryptonButton15.Values.Image = App.Resources.Resources2.sortnrgrau
        KryptonButton18.Values.Image = App.Resources.Resources2.sortort
        FormDataLoader.UpdateInvoiceNumber()
        FormDataLoader.SaveInvoiceRecord()
    End Sub

    ''' <summary>
    ''' AutoRefresh is turned off and the whole form disabled before CustomerSearchForm opens
    ''' non-modally, so this form takes no input while the search form is shown.
    ''' </summary>
    Private Sub OnSearchClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles kundensuchenbutton.Click
        FormDataLoader.ResetSearchBox()
        AutoRefresh = False
        Me.Enabled = False
        CustomerSearchForm.Show()
    End Sub

    ''' <summary>
    ''' Moves one record forward from PositionId. Nothing is range-checked here; the bounds are left
    ''' to ShowCustomerInvoices.
    ''' </summary>
    Private Sub OnNextClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton13.Click
        FormDataLoader.ResetSearchBox()
        FormDataLoader.ShowCustomerInvoices(PositionId + 1)
    End Sub

    Private Sub OnLastClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton14.Click
        FormDataLoader.ResetSearchBox()
        FormDataLoader.ShowCustomerInvoices(_savedNumber)
    End Sub

    ''' <summary>
    ''' PositionId - 1 becomes 0 when the first record is shown, and it is passed on unchecked.
    ''' </summary>
    Private Sub OnPreviousClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton12.Click
        FormDataLoader.ResetSearchBox()
        FormDataLoader.ShowCustomerInvoices(PositionId - 1)
    End Sub

    ''' <summary>
    ''' Always jumps to record number 1, regardless of PositionId.
    ''' </summary>
    Private Sub OnFirstClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton11.Click
        FormDataLoader.ResetSearchBox()
        FormDataLoader.ShowCustomerInvoices(1)
    End Sub

    ''' <summary>
    ''' After the raanredebox dropdown closes, focus moves on to rbox1.
    ''' </summary>
    Private Sub OnSearchBoxSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles raanredebox.DropDownClosed
        rbox1.Select()
    End Sub

    ''' <summary>
    ''' The customer panel is hidden and AutoRefresh switched off before FilterEditorForm is shown.
    ''' </summary>
    Private Sub OnFilterOpenClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles filterdefbutton.Click
        FormDataLoader.ResetSearchBox()
        AutoRefresh = False
        kundenpanel.Visible = False
        FilterEditorForm.Show()
    End Sub

    ''' <summary>
    ''' Handles kundeneubutton.Click and works in two modes chosen by IsRecording. When not
    ''' recording, it starts a new entry subject to the limit check. When recording, it validates
    ''' and stores the entry and leaves recording mode.
    ''' </summary>
    Private Sub OnSaveClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles kundeneubutton.Click
        FormDataLoader.ResetSearchBox()
        Dim messageText As String
        Dim limit As Long
        If IsRecording = False Then

            ' Without a valid license, new entries stop once QueryNextNumber reaches 50. A next
            ' number of 50 with IsLicenseValid False shows the prompt instead of resetting the
            ' form, while 49 goes on to ResetCustomerForm.
            limit = 50

            If FormDataLoader.QueryNextNumber() >= limit And FormDataLoader.IsLicenseValid() = False Then
                messageText = "" & limit.ToString() & "" & Environment.NewLine & Environment.NewLine
                messageText = messageText & "" & Environment.NewLine & Environment.NewLine & ""
                ' Yes swaps the customer panel for infopanel and loads the info page; No changes
                ' nothing.
                If KryptonMessageBox.Show(messageText, "!", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                    kundenpanel.Visible = False
                    infopanel.Visible = True
                    verlagspanel.ValuesSecondary.Heading = ""
                    FormDataLoader.LoadInfoPage()
                End If

            Else
                ' Reached when under the limit or when the license check passes.
                FormDataLoader.ResetCustomerForm()
            End If


        Else
            ' When rbox1 fails this check, only the message appears and nothing is submitted.
            If rbox1.Text = "" Then
                KryptonMessageBox.Show("Bitte einen Namen in Zeile 1 der Rechnungsanschrift eingeben.", "Kunde", MessageBoxButtons.OK)
            Else

                ' There is no Try here, so an exception from SubmitInvoiceDataWithDates skips the
                ' remaining steps and IsRecording stays True.
                FormDataLoader.SubmitInvoiceDataWithDates()

                kdstammdatenpage.Text = ""
                kdnotizenpage.Text = ""
                ' Drops the last 11 characters of the panel heading; a heading shorter than 11
                ' characters makes Substring throw.
                kundenpanel.ValuesPrimary.Heading = kundenpanel.ValuesPrimary.Heading.Substring(0, kundenpanel.ValuesPrimary.Heading.Length - 11) ' -11 wegen der " - NR 2014..." schau vor

                FormDataLoader.ExportInvoiceLines()
                ' IsRecording is cleared before SaveInvoiceRecord, so that call runs in the normal
                ' mode.
                IsRecording = False
                FormDataLoader.SaveInvoiceRecord()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Handles kdnotizenspeichernbutton.Click and only calls SaveNote.
    ''' </summary>
    Private Sub OnRefreshClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles kdnotizenspeichernbutton.Click
        FormDataLoader.ResetSearchBox()
        FormDataLoader.SaveNote()
    End Sub

    ''' <summary>
    ''' Handles kundeloeschenbutton.Click. Outside recording mode it runs CheckInvoiceState and then
    ''' ConfigureMainForm; while recording it reloads the record at PositionId instead.
    ''' </summary>
    Private Sub OnEditClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles kundeloeschenbutton.Click
        FormDataLoader.ResetSearchBox()
        If IsRecording = False Then
            FormDataLoader.CheckInvoiceState()
            FormDataLoader.ConfigureMainForm()
        Else
            FormDataLoader.ShowCustomerInvoices(PositionId)
        End If
    End Sub

    ''' <summary>
    ''' Same rbox1 check as the recording branch of OnSaveClick, but it calls SubmitInvoiceData and
    ''' leaves IsRecording and the headings untouched.
    ''' </summary>
    Private Sub OnConfirmClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles kdstammdatenspeichernbutton.Click
        FormDataLoader.ResetSearchBox()
        If rbox1.Text = "" Then
            KryptonMessageBox.Show("Bitte einen Namen in Zeile 1 der Rechnungsanschrift eingeben.", "Kunde", MessageBoxButtons.OK)
        Else
            FormDataLoader.SubmitInvoiceData()

            FormDataLoader.ExportInvoiceLines()
            FormDataLoader.SaveInvoiceRecord()
        End If
    End Sub

    ''' <summary>
    ''' Handles kddruckeinzeletikettbutton.Click. Inserts one 'Etiketten' row into rechnung for the
    ''' customer in KryptonLabel34, built from the lbox fields. It then confirms with a message and
    ''' refreshes the ribbon counts.
    ''' </summary>
    Private Sub SaveNewCustomer(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles kddruckeinzeletikettbutton.Click
        FormDataLoader.ResetSearchBox()
        Try

            Dim d As New System.Data.SqlClient.SqlConnection, scsb As New System.Data.SqlClient.SqlConnectionStringBuilder
            Dim zuchrneu As Boolean = True
            scsb.DataSource = ServerName
            scsb.InitialCatalog = DatabaseName
            scsb.IntegratedSecurity = False
            scsb.UserID = UserName
            scsb.Password = Password
            d.ConnectionString = scsb.ConnectionString
            d.Open()


            Dim zusatz As String = StringDecoder.Decode("Pűɷͤ")
            Dim geschlecht As String = ""
            ' Parameterised check: returns 1 when any 'Etiketten' row already exists for this
            ' Kunde, else 0.
            Dim cmd As New System.Data.SqlClient.SqlCommand("SELECT CASE WHEN COUNT(*) > 0 THEN 1 ELSE 0 END FROM rechnung WHERE geschaeft = 'Etiketten' AND Kunde = @kunde", d)
            cmd.Parameters.AddWithValue("@kunde", KryptonLabel34.Text)
            Dim kdnr As Long = cmd.ExecuteScalar
            ' On 0 the decoded value goes into geschlecht, and on 1 into zusatz, with the other
            ' variable taking the fixed literal. These two fill the erstetikett and zusatz
            ' columns, so the first label for a customer is marked differently from later ones.
            Select Case kdnr
                Case 0
                    geschlecht = StringDecoder.Decode("Pűɷͤ")
                    zusatz = ""
                Case 1

                    geschlecht = ""
                    zusatz = StringDecoder.Decode("Pűɷͤ")
            End Select

            Dim letzterName As String
            Dim vorNamen As String

            ' For the three listed laanredeBox items, the item itself becomes the name column and
            ' lbox1 and lbox2 are joined into vorname. Any other item uses lbox1 as name and lbox2
            ' as vorname. With nothing selected, SelectedItem is Nothing and ToString throws into
            ' the Catch.
            Select Case laanredeBox.SelectedItem.ToString
                Case "LŦɰͳ", "Bűɣʹ", ""
                    letzterName = laanredeBox.SelectedItem.ToString

                    vorNamen = lbox1.Text & StringDecoder.Decode(".ġ") & lbox2.Text
                Case Else
                    letzterName = lbox1.Text
                    vorNamen = lbox2.Text
            End Select

            Dim strasse As String = lbox3.Text
            ' ort is lbox5 and lbox6 joined with a decoded separator, while lbox5 alone is reused
            ' below as vorwahl for the plz column.
            Dim stadt As String = lbox5.Text & StringDecoder.Decode("!") & lbox6.Text
            Dim land As String = ""

            ' lbox4 maps to the land value: listed codes map to fixed values, one maps to itself,
            ' and unlisted text passes through unchanged. Only the first case clears zuchrneu.
            Select Case lbox4.Text
                Case "", StringDecoder.Decode("E")

                    land = ""
                    zuchrneu = False
                Case "EŃ"
                    land = ""
                Case "@"
                    land = ""
                Case "Vőɀ"
                    land = "Vőɀ"
                Case "Lō"
                    land = ""
                Case "G"
                    land = ""
                Case "Aś"
                    land = ""
                Case "M"
                    land = ""
                Case "FŊ"
                    land = ""
                Case "Aŉ"
                    land = ""
                Case "Rō"
                    land = "Uŋɏ͇я"
                Case "C"
                    land = ""
                Case Else
                    land = lbox4.Text
            End Select

            Dim vorwahl As String = lbox5.Text

            ' The VALUES list is positional. After the fixed leading values come name, vorname,
            ' strasse, ort, land, inland, plz, Kunde, erstetikett and zusatz, in exactly the order
            ' the lines below append them.
            Dim q As String = "INSERT INTO rechnung (geschaeft, versandfertig, bezahlt, bezahltebox, rechnungsnummer, rechnungsjahr, ps, telefon, name, vorname, strasse, ort, land, inland, plz, Kunde, erstetikett, zusatz) VALUES ('Etiketten', 'false', 0, 'Ne', '', '', '', '', "


            q = q & StringDecoder.Decode("&") & letzterName & StringDecoder.Decode("%ĭ")
            q = q & StringDecoder.Decode("&") & vorNamen & StringDecoder.Decode("%ĭ")
            q = q & StringDecoder.Decode("&") & strasse & StringDecoder.Decode("%ĭ")

            q = q & StringDecoder.Decode("&") & stadt & StringDecoder.Decode("%ĭ")

            q = q & StringDecoder.Decode("&") & land & "', "

            ' inland gets 1 only when the first lbox4 case cleared zuchrneu; otherwise it gets 0.
            If zuchrneu = True Then
                q = q & "0, "
            Else
                q = q & "1, "
            End If

            ' Closes the VALUES list with vorwahl for plz, the label text for Kunde, geschlecht
            ' for erstetikett, and zusatz.
            q = q & StringDecoder.Decode("&") & vorwahl & StringDecoder.Decode("$ĮȦ") & KryptonLabel34.Text & StringDecoder.Decode("$ĮȦ") & geschlecht & StringDecoder.Decode("$ĮȦ") & zusatz & StringDecoder.Decode("%Ĩ")

            cmd = New System.Data.SqlClient.SqlCommand(q, d)
            ' The row count from ExecuteNonQuery replaces the SQL text in q and is not used
            ' further.
            q = cmd.ExecuteNonQuery()
            KryptonMessageBox.Show("Das Etikett steht im Druckstapel.", "Etikett", MessageBoxButtons.OK)
            FormDataLoader.RefreshRibbonCounts()

            ' Focus returns to lbox1 once the row is written.
            lbox1.Select()

            d.Close()
        Catch ex As Exception
            FormDataLoader.ReportError(ex)

        End Try
    End Sub

    ''' <summary>
    ''' Handles kddruckbundzetteletikettbutton.Click. Inserts a 'Bundzettel' row into rechnung with
    ''' the same name, address and land rules as SaveNewCustomer, but without the inland,
    ''' erstetikett and zusatz columns.
    ''' </summary>
    Private Sub UpdateCustomer(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles kddruckbundzetteletikettbutton.Click
        FormDataLoader.ResetSearchBox()
        Try
            ' Only the two lbox4 values matched by the first land case pass; anything else shows
            ' the message and writes nothing.
            If lbox4.Text <> StringDecoder.Decode("E") And lbox4.Text <> "" Then
                KryptonMessageBox.Show("Bundzettel-Etiketten gibt es nur für Anschriften im Inland.", "Etikett", MessageBoxButtons.OK)
            Else
                Dim d As New System.Data.SqlClient.SqlConnection, scsb As New System.Data.SqlClient.SqlConnectionStringBuilder
                scsb.DataSource = ServerName
                scsb.InitialCatalog = DatabaseName
                scsb.IntegratedSecurity = False
                scsb.UserID = UserName
                scsb.Password = Password
                d.ConnectionString = scsb.ConnectionString
                d.Open()

                Dim letzterName As String
                Dim vorNamen As String

                Select Case laanredeBox.SelectedItem.ToString
                    Case "LŦɰͳ", "Bűɣʹ", ""
                        letzterName = laanredeBox.SelectedItem.ToString

                        vorNamen = lbox1.Text & StringDecoder.Decode(".ġ") & lbox2.Text
                    Case Else
                        letzterName = lbox1.Text
                        vorNamen = lbox2.Text
                End Select

                Dim strasse As String = lbox3.Text
                Dim stadt As String = lbox5.Text & StringDecoder.Decode("!") & lbox6.Text
                Dim land As String = ""

                Select Case lbox4.Text
                    Case "", StringDecoder.Decode("E")

                        land = ""
                    Case "EŃ"
                        land = ""
                    Case "@"
                        land = ""
                    Case "Vőɀ"
                        land = "Vőɀ"
                    Case "Lō"
                        land = ""
                    Case "G"
                        land = ""
                    Case "Aś"
                        land = ""
                    Case "M"
                        land = ""
                    Case "FŊ"
                        land = ""
                    Case "Aŉ"
                        land = ""
                    Case "Rō"
                        land = "Uŋɏ͇я"
                    Case "C"
                        land = ""
                    Case Else
                        land = lbox4.Text

                End Select

                Dim vorwahl As String = lbox5.Text

                ' Positional columns: name, vorname, strasse, ort, land, plz and Kunde follow the
                ' fixed leading values.
                Dim q As String = "INSERT INTO rechnung (geschaeft, versandfertig, bezahlt, bezahltebox, rechnungsnummer, rechnungsjahr, ps, telefon, name, vorname, strasse, ort, land, plz, Kunde) VALUES ('Bundzettel', 'false', 0, 'Ne', '', '', '', '', "


                q = q & StringDecoder.Decode("&") & letzterName & StringDecoder.Decode("%ĭ")
                q = q & StringDecoder.Decode("&") & vorNamen & StringDecoder.Decode("%ĭ")
                q = q & StringDecoder.Decode("&") & strasse & StringDecoder.Decode("%ĭ")

                q = q & StringDecoder.Decode("&") & stadt & StringDecoder.Decode("%ĭ")

                q = q & StringDecoder.Decode("&") & land & "', "

                ' Ends the VALUES list with vorwahl for plz and the label text for Kunde.
                q = q & StringDecoder.Decode("&") & vorwahl & StringDecoder.Decode("$ĮȦ") & KryptonLabel34.Text & "')"

                Dim cmd As New System.Data.SqlClient.SqlCommand(q, d)
                q = cmd.ExecuteNonQuery()
                KryptonMessageBox.Show("Das Bundzettel-Etikett steht im Druckstapel.", "Etikett", MessageBoxButtons.OK)
                FormDataLoader.RefreshRibbonCounts()

                lbox1.Select()

                d.Close()
            End If
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub


End Class
