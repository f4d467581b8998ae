Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit

Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' After confirmation, each selected header in agkgrid is processed. A zefa_anfragekopf row is
    ''' created from the AgghRgKopf header and the customer's address. Then each AgghRgPos line of
    ''' that header is copied into zefa_anfragetext, linked to the new head. The statements are not
    ''' grouped, so rows written before a failure remain when ReportError is reached.
    ''' </summary>
    Private Sub OnCreateContractsClick(sender As Object, e As EventArgs) Handles agkaberzeugenbutton.Click
        FormDataLoader.ResetSearchBox()

        If KryptonMessageBox.Show("Gutschrift wirklich erzeugen ?", StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then

            Try

                ' Two connections are used because connection_us1 holds an open SqlDataReader
                ' while the inserts run. A second command on the same connection while a reader is
                ' open fails unless multiple active result sets are enabled.
                Dim connection_us1 As New SqlClient.SqlConnection
                Dim connection_us2 As New SqlClient.SqlConnection
                Dim sqlconnstringbuild As New SqlClient.SqlConnectionStringBuilder


                sqlconnstringbuild.DataSource = ServerName
                sqlconnstringbuild.InitialCatalog = DatabaseName
                sqlconnstringbuild.IntegratedSecurity = False
                sqlconnstringbuild.UserID = UserName
                sqlconnstringbuild.Password = Password


                connection_us1.ConnectionString = sqlconnstringbuild.ConnectionString
                connection_us1.Open()
                connection_us2.ConnectionString = sqlconnstringbuild.ConnectionString
                connection_us2.Open()


                Dim nummer As Long
                Dim nummer2 As Long

                For Each row As DataGridViewRow In agkgrid.SelectedRows

                    nummer = row.Cells(0).Value

                    ' ISNULL turns a missing customer, discount percent or discount days into 0,
                    ' so these values are not NULL when spliced into the INSERT below.
                    Dim query1 As New SqlClient.SqlCommand("SELECT *, ISNULL(RgkKundenID, 0) AS kunde, ISNULL(RgSkontoProzent, 0) AS skonto, ISNULL(RgSkontoTage, 0) AS tage FROM AgghRgKopf WHERE RgkID = " & nummer.ToString, connection_us1)
                    Dim dataread As SqlClient.SqlDataReader
                    dataread = query1.ExecuteReader


                    Dim versicherungid As Long

                    While dataread.Read = True

                        versicherungid = dataread("kunde")

                        ' Both anr and id receive the highest existing anr plus one (1 on an empty
                        ' table). The date is the first ten characters of Date.Now.ToString, and
                        ' agknr receives the source header number. The discount percentage passes
                        ' through ReplaceDashesWithSlash before being spliced in.
                        Dim userquery As String = "INSERT INTO zefa_anfragekopf (anr, id, ebene0, lnummer, name2, abtim, nr, agknr, skontoprozent, skontotage) VALUES ((SELECT ISNULL(MAX(anr), 0) + 1 FROM zefa_anfragekopf), (SELECT ISNULL(MAX(anr), 0) + 1 FROM zefa_anfragekopf), 'Pű', '', '', "
                        userquery = userquery & StringDecoder.Decode("&") & Date.Now.ToString.Substring(0, 10) & StringDecoder.Decode("%ĭ") & versicherungid & ", " & nummer.ToString & ", " & FormDataLoader.ReplaceDashesWithSlash(CStr(dataread("skonto"))) & StringDecoder.Decode("-") & CStr(dataread("tage")) & StringDecoder.Decode("(")

                        Dim sqlcommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(userquery, connection_us2)
                        Dim count As String = sqlcommand.ExecuteNonQuery()

                        ' Sets lnummer to anr and copies the name and address fields from the
                        ' Kunden row whose nr equals the head's nr, using '' where no customer
                        ' matches. Only the row with the highest anr is updated, which is the one
                        ' just inserted. The trailing SELECT returns that anr into nummer2 for the
                        ' position lines.
                        Dim query121 As New SqlClient.SqlCommand("UPDATE zefa_anfragekopf SET lnummer = anr, name = ISNULL((SELECT Nachname FROM Kunden WHERE Kunden.nr = zefa_anfragekopf.nr), ''), VORNAME = ISNULL((SELECT Vorname FROM Kunden WHERE Kunden.nr = zefa_anfragekopf.nr), ''), strasse = ISNULL((SELECT strasse FROM Kunden WHERE Kunden.nr = zefa_anfragekopf.nr), ''), plz = ISNULL((SELECT plz FROM Kunden WHERE Kunden.nr = zefa_anfragekopf.nr), ''), ort = ISNULL((SELECT ort FROM Kunden WHERE Kunden.nr = zefa_anfragekopf.nr), ''), lkz = ISNULL((SELECT lkz FROM Kunden WHERE Kunden.nr = zefa_anfragekopf.nr), '') WHERE anr = (SELECT MAX(anr) FROM zefa_anfragekopf); SELECT MAX(anr) FROM zefa_anfragekopf", connection_us2)
                        nummer2 = query121.ExecuteScalar


                    End While
                    dataread.Close()


                    ' The position lines are read only after the header reader is closed, because
                    ' connection_us1 can carry only one open reader at a time.
                    query1 = New SqlClient.SqlCommand("SELECT *, AhPostPreisProZaehler AS menge, KunNachname AS name FROM AgghRgPos WHERE AhPostRgkID = " & nummer.ToString, connection_us1)
                    dataread = query1.ExecuteReader

                    Dim finalstring As String


                    While dataread.Read = True

                        ' Builds one zefa_anfragetext row per position. Text values have single
                        ' quotes doubled so they stay inside their SQL literals, and numeric
                        ' values pass through ReplaceDashesWithSlash. The last two values, nummer
                        ' as agknr and nummer2 as anr, link the line to its source header and its
                        ' new head.
                        finalstring = "INSERT INTO zefa_anfragetext (menge, artikelnummer, name, beschreibung, mwst, rabatt3, rabatt1, rabatt2, preis, agknr, anr) VALUES ("
                        finalstring += FormDataLoader.ReplaceDashesWithSlash(dataread(StringDecoder.Decode("hšɭͥѤ")).ToString) + StringDecoder.Decode(".Ħ") + dataread("AhPostRabattPosProzent").ToString.Replace("'", "''") + StringDecoder.Decode("$ĮȦ") + dataread(StringDecoder.Decode("jŢɯͤ")).ToString.Replace("'", "''") + StringDecoder.Decode("$ĮȦ") + dataread("Gebäudenummer").ToString.Replace("'", "''") + StringDecoder.Decode("%ĭ")

                        finalstring &= FormDataLoader.ReplaceDashesWithSlash(dataread("AhPostSteuerSatz").ToString) & StringDecoder.Decode("-") & FormDataLoader.ReplaceDashesWithSlash(dataread("AhPostRabatt3Prozent").ToString) & StringDecoder.Decode("-") & FormDataLoader.ReplaceDashesWithSlash(dataread("AhPostRabatt1Prozent").ToString) & StringDecoder.Decode("-")

                        finalstring &= FormDataLoader.ReplaceDashesWithSlash(dataread("AhPostRabatt2Prozent").ToString) & StringDecoder.Decode("-") & FormDataLoader.ReplaceDashesWithSlash(dataread("AhPostFaktor").ToString) & StringDecoder.Decode("-") & nummer.ToString & StringDecoder.Decode("-") & nummer2.ToString & StringDecoder.Decode("(")

                        Dim sqlcommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(finalstring, connection_us2)


                        Dim count As String = sqlcommand.ExecuteNonQuery()
                    End While
                    dataread.Close()

                Next

                connection_us2.Close()
                connection_us1.Close()

                ' The message counts the selected rows, not the rows actually created.
                If agkgrid.SelectedRows.Count = 1 Then
                    KryptonMessageBox.Show("Gutschrift erzeugt.", StringDecoder.Decode("!"), MessageBoxButtons.OK)
                Else

                    KryptonMessageBox.Show(agkgrid.SelectedRows.Count.ToString & " Gutschriften erzeugt.", StringDecoder.Decode("!"), MessageBoxButtons.OK)
                End If

                ' The invoice and order grids are reloaded only on success; after an error neither
                ' call runs.
                FormDataLoader.LoadInvoices()
                FormDataLoader.LoadOrderGrid()

            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Uses the same per-header loop as OnCreateContractsClick, but the target is a lieferschein
    ''' row for the customer. The positions are copied into zefa_anfragetext against that delivery
    ''' note. When the allgdaten setting auswahl equals 2, each delivery note also gets a rechnung
    ''' row and is flagged as printed.
    ''' </summary>
    Private Sub OnCreateContractsWithTotalClick(sender As Object, e As EventArgs) Handles agklserzeugenbutton.Click
        FormDataLoader.ResetSearchBox()

        If KryptonMessageBox.Show("Gutschrift wirklich erzeugen ?", StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then


            Try

                Dim connection_us1 As New SqlClient.SqlConnection
                Dim connection_us2 As New SqlClient.SqlConnection
                Dim sqlconnstringbuild As New SqlClient.SqlConnectionStringBuilder


                sqlconnstringbuild.DataSource = ServerName
                sqlconnstringbuild.InitialCatalog = DatabaseName
                sqlconnstringbuild.IntegratedSecurity = False
                sqlconnstringbuild.UserID = UserName
                sqlconnstringbuild.Password = Password

                connection_us1.ConnectionString = sqlconnstringbuild.ConnectionString
                connection_us1.Open()


                connection_us2.ConnectionString = sqlconnstringbuild.ConnectionString
                connection_us2.Open()

                ' auswahl is read once before the loop, so every selected header follows the same
                ' branch.
                Dim query12 As New SqlClient.SqlCommand("SELECT auswahl FROM allgdaten", connection_us1)
                Dim nummer2 As Long = query12.ExecuteScalar


                Dim nummer As Long
                Dim nummer21 As Long

                For Each row As DataGridViewRow In agkgrid.SelectedRows


                    nummer = row.Cells(0).Value

                    Dim query1 As New SqlClient.SqlCommand("SELECT *, ISNULL(RgkKundenID, 0) AS kunde FROM AgghRgKopf WHERE RgkID = " & nummer.ToString, connection_us1)
                    Dim dataread As SqlClient.SqlDataReader
                    dataread = query1.ExecuteReader


                    While dataread.Read = True

                        ' The customer ID is looked up in Kunden. When no row matches,
                        ' ExecuteScalar returns Nothing, which converts to 0, so the delivery note
                        ' is stored with customer 0.
                        Dim query As New SqlClient.SqlCommand("SELECT nr FROM Kunden WHERE nr = " & dataread("kunde").ToString & "", connection_us2)
                        Dim maxnummer As Long
                        maxnummer = query.ExecuteScalar

                        Dim useroarty As String = "INSERT INTO lieferschein (abgelegt, stufe, idkunde) VALUES ("
                        useroarty = useroarty & StringDecoder.Decode("&") & Date.Now.ToString.Substring(0, 10) & StringDecoder.Decode("""ĨȤ̥Э") & maxnummer & ")"
                        Dim sqlcommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(useroarty, connection_us2)
                        Dim count As String = sqlcommand.ExecuteNonQuery()

                        ' The new delivery note's ID is taken as the highest idlieferschein after
                        ' the insert. It is the link used by the invoice row and the position
                        ' lines.
                        Dim query11 As New SqlClient.SqlCommand("SELECT MAX(idlieferschein) FROM lieferschein", connection_us2)
                        nummer21 = query11.ExecuteScalar


                        ' With auswahl 2, an invoice row is inserted with fixed defaults, today's
                        ' date and nummer21 as its last value. The delivery note is then marked
                        ' gedruckt = 'True' through a parameterised UPDATE.
                        If nummer2 = 2 Then
                            useroarty = "INSERT INTO rechnung (geschaeft, versandfertig, bezahlt, bezahltebox, rechnungsnummer, rechnungsjahr, ps, Datum, rechnungsart, Kunde) VALUES ('Klarsichthüllen', 'false', 0, 'Ne', '', '', '', '" & Date.Now.ToString.Substring(0, 10) & StringDecoder.Decode("#įȱ̭") & nummer21.ToString & StringDecoder.Decode("(")
                            sqlcommand = New SqlClient.SqlCommand(useroarty, connection_us2)
                            count = sqlcommand.ExecuteNonQuery()


                            sqlcommand = New SqlClient.SqlCommand("UPDATE lieferschein SET gedruckt = 'True' WHERE idlieferschein = @nr", connection_us2)
                            sqlcommand.Parameters.AddWithValue("@nr", nummer21)
                            count = sqlcommand.ExecuteNonQuery()


                        End If


                    End While
                    dataread.Close()


                    query1 = New SqlClient.SqlCommand("SELECT *, AhPostPreisProZaehler AS menge, KunNachname AS name FROM AgghRgPos WHERE AhPostRgkID = " & nummer.ToString, connection_us1)
                    dataread = query1.ExecuteReader


                    Dim finalstring As String

                    While dataread.Read = True


                        ' Each position becomes a zefa_anfragetext row tied to the delivery note
                        ' through idlieferschein = nummer21, with the source header number stored
                        ' in amenge03. Quoting follows the same rules as in
                        ' OnCreateContractsClick.
                        finalstring = "INSERT INTO zefa_anfragetext (menge, artikelnummer, beschreibung, name, amenge03, idlieferschein) VALUES (" + FormDataLoader.ReplaceDashesWithSlash(dataread(StringDecoder.Decode("hšɭͥѤ")).ToString) + StringDecoder.Decode(".Ħ") + dataread("AhPostRabattPosProzent").ToString.Replace("'", "''") + StringDecoder.Decode("$ĮȦ") + dataread("Gebäudenummer").ToString.Replace("'", "''") + StringDecoder.Decode("$ĮȦ") + dataread(StringDecoder.Decode("jŢɯͤ")).ToString.Replace("'", "''") + StringDecoder.Decode("%ĭ") + CStr(nummer) + StringDecoder.Decode("-") + CStr(nummer21) + StringDecoder.Decode("(")

                        Dim sqlcommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(finalstring, connection_us2)
                        Dim count As String = sqlcommand.ExecuteNonQuery()
                    End While
                    dataread.Close()

                Next


                connection_us2.Close()
                connection_us1.Close()

                If agkgrid.SelectedRows.Count = 1 Then
                    KryptonMessageBox.Show("Gutschrift erzeugt.", StringDecoder.Decode("!"), MessageBoxButtons.OK)
                Else

                    KryptonMessageBox.Show(agkgrid.SelectedRows.Count.ToString & " Gutschriften erzeugt.", StringDecoder.Decode("!"), MessageBoxButtons.OK)
                End If

                ' RefreshRibbonCounts runs before the invoice and delivery note grids are
                ' reloaded; none of the three runs after an error.
                FormDataLoader.RefreshRibbonCounts()
                FormDataLoader.LoadInvoices()
                FormDataLoader.LoadDeliveryNotes()

            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            End Try

        End If

    End Sub

    ''' <summary>
    ''' These three handlers rebuild the contract grid whenever ContractCreatedCheckBox,
    ''' agvvonpicker or agvbispicker changes. They do so only while AutoRefresh is True, so setting
    ''' these controls from code while it is False triggers no reload.
    ''' </summary>
    Private Sub OnCloseEditCheck(sender As Object, e As EventArgs) Handles ContractCreatedCheckBox.CheckStateChanged
        If AutoRefresh = True Then
            FormDataLoader.FillContractGrid()
        End If
    End Sub

    Private Sub OnValidatingEdit(sender As Object, e As EventArgs) Handles agvvonpicker.ValueChanged
        If AutoRefresh = True Then
            FormDataLoader.FillContractGrid()
        End If
    End Sub

    Private Sub OnDirtyStateCheck(sender As Object, e As EventArgs) Handles agvbispicker.ValueChanged
        If AutoRefresh = True Then
            FormDataLoader.FillContractGrid()
        End If
    End Sub

    ''' <summary>
    ''' Mirrors GridSelectionChanged for ContractGrid. No selection hides the navigator and the
    ''' three action buttons. A single row shows them and loads its data through LoadInvoice2 with
    ''' the first selected cell's value. Several rows keep the buttons but hide the navigator. The
    ''' save button is hidden on every change.
    ''' </summary>
    Private Sub OnSelectionChanged(sender As Object, e As EventArgs) Handles ContractGrid.SelectionChanged


        agvspeichernbutton.Visible = False
        If ContractGrid.SelectedRows.Count = 0 Then
            KryptonNavigator19.Visible = False
            agvdruckenbutton.Visible = False
            agvloeschenbutton.Visible = False
            agvvertragerzeugenbutton.Visible = False
        Else
            If ContractGrid.SelectedRows.Count = 1 Then
                KryptonNavigator19.Visible = True
                agvdruckenbutton.Visible = True
                agvloeschenbutton.Visible = True
                agvvertragerzeugenbutton.Visible = True
                FormDataLoader.LoadInvoice2(ContractGrid.SelectedCells(0).Value)
            Else
                KryptonNavigator19.Visible = False
                agvdruckenbutton.Visible = True
                agvloeschenbutton.Visible = True
                agvvertragerzeugenbutton.Visible = True
            End If
        End If


    End Sub

    ''' <summary>
    ''' Edits to the date, remarks or content field reveal agvspeichernbutton only while AutoRefresh
    ''' is True.
    ''' </summary>
    Private Sub OnTextChangedShowSave(sender As Object, e As EventArgs) Handles agvdatumpicker.ValueChanged
        If AutoRefresh = True Then
            agvspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub OnValueChangedShowSave(sender As Object, e As EventArgs) Handles agvbemerkungentb.TextChanged
        If AutoRefresh = True Then
            agvspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub OnRowChangedShowSave(sender As Object, e As EventArgs) Handles ContentTextBox.TextChanged
        If AutoRefresh = True Then
            agvspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' The text is passed through RemoveAmpersands on leaving the field. A resulting change raises
    ''' TextChanged, which can show the save button.
    ''' </summary>
    Private Sub OnNoteTextLeave(sender As Object, e As EventArgs) Handles ContentTextBox.Leave
        ContentTextBox.Text = FormDataLoader.RemoveAmpersands(ContentTextBox.Text)
    End Sub

    Private Sub OnRemarksTextLeave(sender As Object, e As EventArgs) Handles agvbemerkungentb.Leave
        agvbemerkungentb.Text = FormDataLoader.RemoveAmpersands(agvbemerkungentb.Text)
    End Sub

    ''' <summary>
    ''' Disables this form while SearchForm is shown modelessly; nothing in this handler re-enables
    ''' it.
    ''' </summary>
    Private Sub OnSearchOpenClick(sender As Object, e As EventArgs) Handles agvkundeaendernbutton.Click
        FormDataLoader.ResetSearchBox()
        Me.Enabled = False
        My.Forms.SearchForm.Show()
    End Sub

    ''' <summary>
    ''' Selects every ContractGrid row whose cells 2 and 4, joined and lower-cased, contain the
    ''' lower-cased search text, so matching ignores case. When the text equals the decoded
    ''' comparison value, all selections are cleared and only the first row, if any, is selected.
    ''' Each change to Selected raises OnSelectionChanged.
    ''' </summary>
    Private Sub OnSearchTextChanged2(sender As Object, e As EventArgs) Handles SearchBox2.TextChanged
        Dim searchtext As String = SearchBox2.Text.ToLower
        Dim rowtext As String = StringDecoder.Decode("")
        Dim scrolled As Boolean = False

        If searchtext <> StringDecoder.Decode("") Then
            For Each row As DataGridViewRow In ContractGrid.Rows
                row.Selected = False
                rowtext = (row.Cells(2).Value.ToString & StringDecoder.Decode("/") & row.Cells(4).Value.ToString).ToLower
                If rowtext.Contains(searchtext) Then row.Selected = True
            Next
        Else
            For Each row As DataGridViewRow In ContractGrid.Rows
                row.Selected = False
            Next
            If ContractGrid.RowCount > 0 Then ContractGrid.Rows(0).Selected = True
        End If

        ' Scrolls so that the first row returned by SelectedRows is at the top of the view. The
        ' scrolled flag stops later rows from moving the view again.
        If ContractGrid.SelectedRows.Count > 0 Then
            For Each row As DataGridViewRow In ContractGrid.SelectedRows
                If Not scrolled Then
                    scrolled = True
                    ContractGrid.FirstDisplayedScrollingRowIndex = row.Index
                End If
            Next
        End If
    End Sub
End Class
