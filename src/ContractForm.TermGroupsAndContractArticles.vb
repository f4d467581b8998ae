Imports ComponentFactory.Krypton.Toolkit
Imports System.Data.SqlClient


Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Copies the selected row of artikelaltlaufzeitgrid into the editor controls and puts the two
    ''' action buttons back into edit and delete mode. Cells are read by position: 0 name, 1
    ''' duration text, 2 renewal flag, 3 pause, 4 record id. The empty Catch swallows any failure,
    ''' such as no selection or a short or non-numeric cell, and leaves the controls partly filled.
    ''' The search box is reset in every case because that call sits after the Try.
    ''' </summary>
    Public Sub LoadSelectedRuntime()

        Try
            artikelaltlaufzeitnametb.Text = artikelaltlaufzeitgrid.SelectedCells(0).Value
            artikelaltlaufzeitneubutton.Visible = True

            artikelaltlaufzeitaendernbutton.Text = $"Daten bearbeiten"
            artikelaltlaufzeitloeschenbutton.Text = $"Löschen"
            artikelaltlaufzeitaendernbutton.Values.Image = App.Resources.Resources2.disk
            artikelaltlaufzeitloeschenbutton.Values.Image = App.Resources.Resources2.bin

            ' Takes the second and third characters of the duration cell text. Example: if those
            ' two characters are "07", CInt gives 7 and index 6 is selected. This mirrors
            ' SaveRuntime, which stores SelectedIndex + 1 as dauer. A cell text shorter than three
            ' characters makes Substring throw, and the empty Catch swallows it.
            Dim einzug As String = artikelaltlaufzeitgrid.SelectedCells(1).Value.ToString.Substring(1, 2)
            ' The value "30" is sent to the first entry rather than to index 29.
            If einzug = $"30" Then
                artikelaltlaufzeitdauerbox.SelectedIndex = 0
            Else
                artikelaltlaufzeitdauerbox.SelectedIndex = CInt(einzug) - 1
            End If

            ' An empty third cell means no automatic renewal; any other text, even "0", ticks the
            ' box.
            If artikelaltlaufzeitgrid.SelectedCells(2).Value.ToString = $"" Then
                artikelaltlaufzeitautocb.Checked = False
            Else
                artikelaltlaufzeitautocb.Checked = True
            End If

            ' Passing the pause through CInt and back drops leading zeros, so "03" is shown as
            ' "3".
            artikelaltlaufzeitpausetb.Text = CInt(artikelaltlaufzeitgrid.SelectedCells(3).Value.ToString).ToString
            ' Ids 1 and 2 are protected entries: both action buttons are hidden for them and shown
            ' for every other id. The three ShowChangeButton handlers below skip the same two ids.
            Select Case CLng(artikelaltlaufzeitgrid.SelectedCells(4).Value)
                Case 1, 2
                    artikelaltlaufzeitaendernbutton.Visible = False
                    artikelaltlaufzeitloeschenbutton.Visible = False
                Case Else
                    artikelaltlaufzeitaendernbutton.Visible = True
                    artikelaltlaufzeitloeschenbutton.Visible = True
            End Select

        Catch ex As Exception
        End Try
        FormDataLoader.ResetSearchBox()
    End Sub

    ''' <summary>
    ''' Switches the editor into create mode. The grid is disabled so the selection, and with it the
    ''' id in cell 4, cannot change while typing. The edit button becomes the save button and the
    ''' delete button becomes cancel. SaveRuntime and DeleteRuntime tell the modes apart only by
    ''' these captions, so the strings here must match theirs exactly.
    ''' </summary>
    Private Sub PrepareNewRuntime(sender As Object, e As EventArgs) Handles artikelaltlaufzeitneubutton.Click
        FormDataLoader.ResetSearchBox()
        artikelaltlaufzeitneubutton.Visible = False
        artikelaltlaufzeitnametb.Text = $""
        artikelaltlaufzeitgrid.Enabled = False

        artikelaltlaufzeitloeschenbutton.Visible = True
        artikelaltlaufzeitaendernbutton.Visible = True
        artikelaltlaufzeitaendernbutton.Text = $"Speichern"
        artikelaltlaufzeitloeschenbutton.Text = $"Abbrechen"
        artikelaltlaufzeitaendernbutton.Values.Image = App.Resources.Resources2.disk
        artikelaltlaufzeitloeschenbutton.Values.Image = App.Resources.Resources2.cancel

        artikelaltlaufzeitnametb.Focus()
        ' A new entry starts with the first duration, no renewal and a pause of 1.
        artikelaltlaufzeitdauerbox.SelectedIndex = 0
        artikelaltlaufzeitautocb.Checked = False
        artikelaltlaufzeitpausetb.Text = $"1"
    End Sub

    ''' <summary>
    ''' The delete button doubles as cancel. Its caption, set by PrepareNewRuntime or
    ''' LoadSelectedRuntime, decides which of the two actions runs.
    ''' </summary>
    Private Sub DeleteRuntime(sender As Object, e As EventArgs) Handles artikelaltlaufzeitloeschenbutton.Click
        FormDataLoader.ResetSearchBox()
        If artikelaltlaufzeitloeschenbutton.Text = $"Abbrechen" Then
            ' Cancel restores the grid and the edit-mode captions, then reloads the still-selected
            ' row to throw away the typed values.
            artikelaltlaufzeitneubutton.Visible = True
            artikelaltlaufzeitgrid.Enabled = True
            artikelaltlaufzeitaendernbutton.Visible = True
            artikelaltlaufzeitloeschenbutton.Visible = True
            artikelaltlaufzeitaendernbutton.Text = $"Daten bearbeiten"
            artikelaltlaufzeitloeschenbutton.Text = $"Löschen"
            artikelaltlaufzeitaendernbutton.Values.Image = App.Resources.Resources2.disk
            artikelaltlaufzeitloeschenbutton.Values.Image = App.Resources.Resources2.bin
            ' LoadSelectedRuntime shows the edit button again for unprotected ids, so it is hidden
            ' afterwards. Changing a field brings it back through the ShowChangeButton handlers
            ' while AutoRefresh is true.
            LoadSelectedRuntime()
            artikelaltlaufzeitaendernbutton.Visible = False
        Else
            Dim meldung As String
            Try
                Dim con As New SqlConnection
                Dim conS As New SqlConnectionStringBuilder
                conS.DataSource = ServerName
                conS.InitialCatalog = DatabaseName
                conS.IntegratedSecurity = False
                conS.UserID = UserName
                conS.Password = Password
                con.ConnectionString = conS.ConnectionString
                con.Open()
                Dim command As SqlCommand
                ' Deletion is allowed only when no row in vertrag, lvs or vsa refers to this entry
                ' through altlaufzeitartikelfs. The checks run one after another. The first
                ' non-zero count stops the chain with the same message, and the later tables are
                ' then not queried.
                command = New SqlCommand($"SELECT COUNT(*) from vertrag WHERE altlaufzeitartikelfs = @id", con)
                command.Parameters.AddWithValue($"@id", artikelaltlaufzeitgrid.SelectedCells(4).Value)

                ' ExecuteScalar returns the COUNT as an Object, so the comparison with 0 is
                ' resolved at run time.
                If command.ExecuteScalar > 0 Then
                    KryptonMessageBox.Show("Altlaufzeit kann nicht gelöscht werden. Sie ist verknüpft.", "Hinweis", MessageBoxButtons.OK)
                Else
                    command = New SqlCommand($"SELECT COUNT(*) from lvs WHERE altlaufzeitartikelfs = @id", con)
                    command.Parameters.AddWithValue($"@id", artikelaltlaufzeitgrid.SelectedCells(4).Value)
                    If command.ExecuteScalar > 0 Then
                        KryptonMessageBox.Show("Altlaufzeit kann nicht gelöscht werden. Sie ist verknüpft.", "Hinweis", MessageBoxButtons.OK)
                    Else
                        command = New SqlCommand($"SELECT COUNT(*) from vsa WHERE altlaufzeitartikelfs = @id", con)
                        command.Parameters.AddWithValue($"@id", artikelaltlaufzeitgrid.SelectedCells(4).Value)
                        If command.ExecuteScalar > 0 Then
                            KryptonMessageBox.Show("Altlaufzeit kann nicht gelöscht werden. Sie ist verknüpft.", "Hinweis", MessageBoxButtons.OK)
                        Else
                            Dim antwort As DialogResult
                            ' The user is asked only after all three reference counts were zero;
                            ' answering No leaves everything unchanged.
                            antwort = KryptonMessageBox.Show("Möchtest Sie den Eintrag wirklich löschen?", "Hinweis!",
                                 MessageBoxButtons.YesNo)
                            If antwort = DialogResult.Yes Then
                                command = New SqlCommand($"DELETE from altlaufzeitartikel WHERE ID = @id", con)
                                command.Parameters.AddWithValue($"@id", artikelaltlaufzeitgrid.SelectedCells(4).Value)
                                meldung = command.ExecuteNonQuery
                                ' The log uses the name from the textbox with ampersands removed.
                                ' LoadArticleLists refreshes the lists only after a confirmed
                                ' delete.
                                FormDataLoader.InsertLogEntry($"artikelaltlaufzeitneu " & FormDataLoader.RemoveAmpersands(artikelaltlaufzeitnametb.Text) & $" gelöscht.")
                                FormDataLoader.LoadArticleLists()
                            End If
                        End If
                    End If
                End If
                con.Close()
            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' On leaving the pause box, the text is replaced by what ExtractDigitsKey returns, and any
    ''' value above 11 becomes 3. For example, "15" turns into "3", while "11" stays.
    ''' </summary>
    Private Sub ValidatePauseText(sender As Object, e As EventArgs) Handles artikelaltlaufzeitpausetb.Leave
        artikelaltlaufzeitpausetb.Text = FormDataLoader.ExtractDigitsKey(artikelaltlaufzeitpausetb.Text)
        If CInt(artikelaltlaufzeitpausetb.Text) > 11 Then
            artikelaltlaufzeitpausetb.Text = $"3"
        End If
    End Sub

    ''' <summary>
    ''' Saves the editor. With the caption "Daten bearbeiten" it updates the row whose id is in grid
    ''' cell 4. Otherwise, with the caption "Speichern" set by PrepareNewRuntime, it inserts a new
    ''' row. Every path ends by re-enabling the grid and reloading the lists, including after a
    ''' reported error.
    ''' </summary>
    Private Sub SaveRuntime(sender As Object, e As EventArgs) Handles artikelaltlaufzeitaendernbutton.Click
        FormDataLoader.ResetSearchBox()
        ' The cleaned name is written back to the textbox first, so every statement and log line
        ' below sees the same text.
        artikelaltlaufzeitnametb.Text = FormDataLoader.RemoveAmpersands(artikelaltlaufzeitnametb.Text)
        If artikelaltlaufzeitaendernbutton.Text = $"Daten bearbeiten" Then
            Try
                Dim con As New SqlConnection
                Dim conS As New SqlConnectionStringBuilder
                conS.DataSource = ServerName
                conS.InitialCatalog = DatabaseName
                conS.IntegratedSecurity = False
                conS.UserID = UserName
                conS.Password = Password
                con.ConnectionString = conS.ConnectionString
                con.Open()
                Dim command As SqlCommand
                ' If contracts in vertrag still reference this entry, the user must confirm the
                ' overwrite. Declining skips the UPDATE but still falls through to re-enabling the
                ' grid and reloading.
                command = New SqlCommand($"SELECT COUNT(*) from vertrag WHERE altlaufzeitartikelfs = @id", con)
                command.Parameters.AddWithValue($"@id", artikelaltlaufzeitgrid.SelectedCells(4).Value)
                Dim iselikeornot As Boolean
                If command.ExecuteScalar > 0 Then
                    iselikeornot = KryptonMessageBox.Show("Bearbeitung ist verknüpft. " & vbNewLine &
                                                        "Möchten Sie den Datensatz wirklich überschreiben?", "Sind Sie sich sicher?",
                                                        MessageBoxButtons.YesNo) = DialogResult.Yes
                    Dim update As String
                    Dim meldung As String
                    If iselikeornot = True Then
                        update = $"UPDATE altlaufzeitartikel SET name = @name,"
                        ' dauer is written in quotes as SelectedIndex + 1; for example, index 5
                        ' writes '6'.
                        update = update & $" dauer = '" & artikelaltlaufzeitdauerbox.SelectedIndex + 1 & $"', verlaengerung = "
                        ' The flag variable is reused here to hold the renewal checkbox state.
                        iselikeornot = artikelaltlaufzeitautocb.Checked
                        If iselikeornot = True Then
                            ' With renewal on, pause is appended as a number. With renewal off,
                            ' pause is left out of the SET clause and keeps its stored value.
                            update = update & $"1, pause = " & CInt(artikelaltlaufzeitpausetb.Text)
                        Else
                            update = update & $"0" '---- unbefristet Hochkommas nicht vergessen
                        End If
                        ' Example with renewal on, index 2 and pause 4: UPDATE altlaufzeitartikel
                        ' SET name = @name, dauer = '3', verlaengerung = 1, pause = 4 WHERE ID =
                        ' @id.
                        update = update & $" WHERE ID = @id"

                        command = New SqlCommand(update, con)
                        command.Parameters.AddWithValue($"@name", artikelaltlaufzeitnametb.Text)
                        command.Parameters.AddWithValue($"@id", artikelaltlaufzeitgrid.SelectedCells(4).Value)
                        meldung = command.ExecuteNonQuery
                        con.Close()
                        FormDataLoader.InsertLogEntry($"artikelaltlaufzeitneu " & FormDataLoader.RemoveAmpersands(artikelaltlaufzeitnametb.Text) & $" bearbeitet.")

                    End If
                Else
                    Dim update As String
                    Dim meldung As String
                    update = $"UPDATE altlaufzeitartikel SET name = @name,"
                    ' Without linked contracts the same statement is built and run without asking.
                    update = update & $" dauer = '" & artikelaltlaufzeitdauerbox.SelectedIndex + 1 & $"', verlaengerung = "
                    iselikeornot = artikelaltlaufzeitautocb.Checked
                    If iselikeornot = True Then
                        update = update & $"1, pause = " & CInt(artikelaltlaufzeitpausetb.Text)
                    Else
                        update = update & $"0" '---- unbefristet Hochkommas nicht vergessen
                    End If
                    update = update & $" WHERE ID = @id"

                    command = New SqlCommand(update, con)
                    command.Parameters.AddWithValue($"@name", artikelaltlaufzeitnametb.Text)
                    command.Parameters.AddWithValue($"@id", artikelaltlaufzeitgrid.SelectedCells(4).Value)
                    meldung = command.ExecuteNonQuery
                    con.Close()
                    FormDataLoader.InsertLogEntry($"artikelaltlaufzeiten " & FormDataLoader.RemoveAmpersands(artikelaltlaufzeitnametb.Text) & $" bearbeitet.")
                End If
            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            End Try
        Else
            Try
                Dim con As New SqlConnection
                Dim conS As New SqlConnectionStringBuilder
                conS.DataSource = ServerName
                conS.InitialCatalog = DatabaseName
                conS.IntegratedSecurity = False
                conS.UserID = UserName
                conS.Password = Password
                con.ConnectionString = conS.ConnectionString
                con.Open()
                Dim update As String
                Dim meldung As String

                ' For a new entry, dauer is again SelectedIndex + 1 in quotes. With renewal on,
                ' index 0 and pause 2 give VALUES(@name, '1', 1, 2). With renewal off, both
                ' verlaengerung and pause are written as 0.
                update = $"INSERT INTO altlaufzeitartikel (name, dauer, verlaengerung, pause) VALUES(@name, '"
                update = update & CStr(artikelaltlaufzeitdauerbox.SelectedIndex + 1)
                Dim iselikeornot As Boolean
                iselikeornot = artikelaltlaufzeitautocb.Checked
                If iselikeornot = True Then
                    update = update & $"', 1, " & CInt(artikelaltlaufzeitpausetb.Text) & $")"
                Else
                    update = update & $"', 0, 0)"
                End If

                Dim command As New SqlCommand(update, con)
                command.Parameters.AddWithValue($"@name", FormDataLoader.RemoveAmpersands(artikelaltlaufzeitnametb.Text))
                meldung = command.ExecuteNonQuery
                con.Close()
                FormDataLoader.InsertLogEntry($"artikelaltlaufzeiten " & FormDataLoader.RemoveAmpersands(artikelaltlaufzeitnametb.Text) & $" erstellt.")

            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            End Try
        End If
        ' This is reached on every path, so the grid always leaves the disabled state that
        ' PrepareNewRuntime set.
        artikelaltlaufzeitgrid.Enabled = True

        FormDataLoader.LoadArticleLists()
    End Sub

    ''' <summary>
    ''' While AutoRefresh is true, editing the name reveals the edit button unless the selected id
    ''' is 1 or 2. The id is read straight from SelectedCells(4), so this handler relies on a grid
    ''' selection existing.
    ''' </summary>
    Private Sub ShowChangeButtonIfAllowed(sender As Object, e As EventArgs) Handles artikelaltlaufzeitnametb.TextChanged
        If AutoRefresh = True Then
            Select Case CLng(artikelaltlaufzeitgrid.SelectedCells(4).Value)
                Case 1, 2
                Case Else
                    artikelaltlaufzeitaendernbutton.Visible = True
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Same rule as ShowChangeButtonIfAllowed, triggered by a change of the duration selection.
    ''' </summary>
    Private Sub ShowChangeButtonOnCellClick(sender As Object, e As EventArgs) Handles artikelaltlaufzeitdauerbox.SelectedIndexChanged
        If AutoRefresh = True Then
            Select Case CLng(artikelaltlaufzeitgrid.SelectedCells(4).Value)
                Case 1, 2
                Case Else
                    artikelaltlaufzeitaendernbutton.Visible = True
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Same rule again, triggered by a change of the pause text.
    ''' </summary>
    Private Sub ShowChangeButtonOnSelect(sender As Object, e As EventArgs) Handles artikelaltlaufzeitpausetb.TextChanged
        If AutoRefresh = True Then
            Select Case CLng(artikelaltlaufzeitgrid.SelectedCells(4).Value)
                Case 1, 2
                Case Else
                    artikelaltlaufzeitaendernbutton.Visible = True
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Refills vertragartikelcombo with the artikelnummer of every article whose group has the
    ''' chosen artbezeichnung. The group is matched through the id subquery on artikelgruppe, so
    ''' several groups sharing one name all contribute articles.
    ''' </summary>
    Private Sub LoadContractArticles(sender As Object, e As EventArgs) Handles vertragartikelgruppecombo.SelectedIndexChanged
        Try
            Dim con As New SqlConnection
            Dim conS As New SqlConnectionStringBuilder
            conS.DataSource = ServerName
            conS.InitialCatalog = DatabaseName
            conS.IntegratedSecurity = False
            conS.UserID = UserName
            conS.Password = Password
            con.ConnectionString = conS.ConnectionString
            con.Open()
            Dim command As SqlCommand
            command = New SqlCommand($"SELECT artikelnummer AS artikel FROM artikel WHERE gruppe_id IN (SELECT id FROM artikelgruppe WHERE artbezeichnung = @gruppe)", con)
            ' If nothing is chosen, the parameter is an empty string, and only groups with an
            ' empty artbezeichnung match.
            command.Parameters.AddWithValue($"@gruppe", If(vertragartikelgruppecombo.SelectedItem, $""))
            Dim reader As SqlDataReader = command.ExecuteReader
            ' The combo is cleared only after the reader has opened, so a failing query leaves the
            ' old items in place.
            vertragartikelcombo.Items.Clear()
            Do While reader.Read
                vertragartikelcombo.Items.Add(reader($"artikel"))
            Loop
            reader.Close()
            ' Setting SelectedIndex to 0 throws when no articles were found. The inner Try
            ' swallows that, so an empty result is not reported as an error.
            Try
                vertragartikelcombo.SelectedIndex = 0
            Catch ex As Exception
            End Try

            con.Close()
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

End Class
