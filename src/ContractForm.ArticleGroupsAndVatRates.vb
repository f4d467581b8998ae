Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit

Imports PdfSharp
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Serves as both Cancel and Delete, chosen by the button caption. When it reads "Abbrechen"
    ''' the form is in new-entry mode, so this restores the normal button set and reloads the
    ''' selected group. Otherwise it deletes the selected group, but only if no article row
    ''' references it through gruppe_id and the user confirms.
    ''' </summary>
    Private Sub HandleArticleGroupDeleteClick(sender As Object, e As EventArgs) Handles artikelaltartikelgruppenloeschenbutton.Click
        Call ResetSearchBox()
        If artikelaltartikelgruppenloeschenbutton.Text = "Abbrechen" Then
            artikelaltartikelgruppenneubutton.Visible = True
            artikelaltartikelgruppengrid.Enabled = True
            artikelaltartikelgruppenaendernbutton.Visible = True
            artikelaltartikelgruppenloeschenbutton.Visible = True
            artikelaltartikelgruppenaendernbutton.Text = "Ändern"
            artikelaltartikelgruppenloeschenbutton.Text = "Löschen"
            artikelaltartikelgruppenaendernbutton.Values.Image = App.Resources.Resources2.disk
            artikelaltartikelgruppenloeschenbutton.Values.Image = App.Resources.Resources2.bin
            ' Reloading the fields can fire the TextChanged and CheckedChanged handlers below,
            ' which show the save button. Hiding the button afterwards leaves it hidden until the
            ' user actually edits something.
            Call LoadArticleGroupDetails()
            artikelaltartikelgruppenaendernbutton.Visible = False
        Else
            Try
                Dim kdstring As String
                Dim kdcmd As SqlCommand
                Dim kdconnection As New SqlConnection
                Dim kdbuilder As New SqlConnectionStringBuilder

                kdbuilder.DataSource = ServerName     'Server
                kdbuilder.InitialCatalog = DatabaseName     'Datenbank
                kdbuilder.IntegratedSecurity = False     'Sicherheit
                kdbuilder.UserID = UserName     'username
                kdbuilder.Password = Password     'passw
                kdconnection.ConnectionString = kdbuilder.ConnectionString 'Verbindung öffnen
                kdconnection.Open()
                ' Column 1 of the selected grid row holds the group id, and both the usage count
                ' and the DELETE use it. The count runs first, so a group that articles still
                ' reference is never deleted.
                kdcmd = New SqlCommand("SELECT COUNT(*) FROM artikel WHERE gruppe_id=" & artikelaltartikelgruppengrid.SelectedCells(1).Value.ToString, kdconnection)
                ' ExecuteScalar returns an Object. The comparison with 0 relies on Visual Basic's
                ' late-bound numeric conversion.
                If kdcmd.ExecuteScalar > 0 Then
                    KryptonMessageBox.Show("Die Artikelgruppe wird von Artikeln verwendet und kann nicht gelöscht werden.", "Hinweis", MessageBoxButtons.OK)
                Else
                    If KryptonMessageBox.Show("Soll die Artikelgruppe gelöscht werden?", "Hinweis", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                        ' Reached only when the usage count is zero and the user answered Yes.
                        kdcmd = New SqlCommand("DELETE FROM artikelgruppe WHERE id=" & artikelaltartikelgruppengrid.SelectedCells(1).Value.ToString, kdconnection)
                        kdstring = kdcmd.ExecuteNonQuery()

                        ' The log text is taken from the name box, not from the grid, so it names
                        ' whatever that box shows at the moment of deletion.
                        Call InsertLogEntry("Artikelgruppe " & RemoveAmpersands(artikelaltartikelgruppennametb.Text) & " gelöscht")
                        ' Reloads the article lists so the grid no longer shows the deleted group.
                        Call LoadArticleLists()
                    End If

                End If
                ' Runs after either message-box outcome, so the connection is closed whether the
                ' group was deleted, kept, or found to be in use.
                kdconnection.Close()
            Catch ex As Exception
                Call ReportError(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The caption selects the action: "Ändern" updates the group in the selected grid row, and any
    ''' other caption inserts a new group. Both branches then fall through to re-enable the grid and
    ''' reload the lists.
    ''' </summary>
    Private Sub HandleArticleGroupSaveClick(sender As Object, e As EventArgs) Handles artikelaltartikelgruppenaendernbutton.Click
        Call ResetSearchBox()
        ' The name box is overwritten with RemoveAmpersands' result before either branch runs, so
        ' the SQL, the box and the log entry all use the same cleaned text.
        artikelaltartikelgruppennametb.Text = RemoveAmpersands(artikelaltartikelgruppennametb.Text)
        If artikelaltartikelgruppenaendernbutton.Text = "Ändern" Then
            Try
                Dim adstring As String
                Dim adcmd As SqlCommand
                Dim adconnection As New SqlConnection
                Dim adbuilder As New SqlConnectionStringBuilder

                adbuilder.DataSource = ServerName     'Server
                adbuilder.InitialCatalog = DatabaseName     'Datenbank
                adbuilder.IntegratedSecurity = False     'Sicherheit
                adbuilder.UserID = UserName     'username
                adbuilder.Password = Password     'passw
                adconnection.ConnectionString = adbuilder.ConnectionString 'Verbindung öffnen
                adconnection.Open()
                ' The UPDATE is built piece by piece, and each checkbox becomes a 1 or 0 flag. For
                ' example, name X with both boxes checked and selected id 7 gives "UPDATE
                ' artikelgruppe SET name='X', mengenrabatt=1, artikelrabatt=1 WHERE id=7".
                adstring = "UPDATE artikelgruppe SET name='" & artikelaltartikelgruppennametb.Text & "'"
                If artikelaltartikelgruppenmrabattcb.Checked = True Then
                    adstring = adstring + ", mengenrabatt=1"
                Else
                    adstring = adstring + ", mengenrabatt=0"
                End If
                If artikelaltartikelgruppenarabattcb.Checked = True Then
                    adstring = adstring + ", artikelrabatt=1"
                Else
                    adstring = adstring + ", artikelrabatt=0"
                End If
                ' The id comes from column 1 of the selected row, the same column the delete
                ' handler uses.
                adstring = adstring & " WHERE id=" & artikelaltartikelgruppengrid.SelectedCells(1).Value.ToString
                adcmd = New SqlCommand(adstring, adconnection)
                ' The affected-row count is stored in adstring only to consume the return value.
                ' The string is not read again.
                adstring = adcmd.ExecuteNonQuery()
                adconnection.Close()

                Call InsertLogEntry("Artikelgruppe " & RemoveAmpersands(artikelaltartikelgruppennametb.Text) & " geändert")

            Catch ex As Exception
                Call ReportError(ex)
            End Try
        Else
            Try
                Dim adstring As String
                Dim adcmd As SqlCommand
                Dim adconnection As New SqlConnection
                Dim adbuilder As New SqlConnectionStringBuilder

                adbuilder.DataSource = ServerName     'Server
                adbuilder.InitialCatalog = DatabaseName     'Datenbank
                adbuilder.IntegratedSecurity = False     'Sicherheit
                adbuilder.UserID = UserName     'username
                adbuilder.Password = Password     'passw
                adconnection.ConnectionString = adbuilder.ConnectionString 'Verbindung öffnen
                adconnection.Open()
                ' The column order name, mengenrabatt, artikelrabatt matches the order in which
                ' the values are appended. For example, with only the first box checked the result
                ' is "... VALUES ('X', 1, 0)".
                adstring = "INSERT INTO artikelgruppe (name, mengenrabatt, artikelrabatt) VALUES ('" & artikelaltartikelgruppennametb.Text & "', "
                If artikelaltartikelgruppenmrabattcb.Checked = True Then
                    adstring = adstring + "1, "
                Else
                    adstring = adstring + "0, "
                End If
                If artikelaltartikelgruppenarabattcb.Checked = True Then
                    adstring = adstring + "1)"
                Else
                    adstring = adstring + "0)"
                End If
                adcmd = New SqlCommand(adstring, adconnection)
                adstring = adcmd.ExecuteNonQuery()
                adconnection.Close()

                Call InsertLogEntry("Artikelgruppe " & RemoveAmpersands(artikelaltartikelgruppennametb.Text) & " angelegt")

            Catch ex As Exception
                Call ReportError(ex)
            End Try

        End If

        ' Runs after either branch, including when ReportError handled a failure, so the grid is
        ' re-enabled and the lists reloaded in every case.
        artikelaltartikelgruppengrid.Enabled = True
        Call LoadArticleLists()
    End Sub
    ''' <summary>
    ''' Handles TextChanged of the name box, and the next two handlers cover the two discount
    ''' checkboxes. All three show the save button after a user edit, but only while AutoRefresh is
    ''' True, so refills done with AutoRefresh off leave the button alone.
    ''' </summary>
    Private Sub ArticleGroupGridSelectionChanged(sender As Object, e As EventArgs) Handles artikelaltartikelgruppennametb.TextChanged
        If AutoRefresh = True Then
            Dim rbi As String
            rbi = artikelaltartikelgruppengrid.SelectedCells(0).Value.ToString
            ' Leaves the save button hidden when column 0 of the selected row equals either
            ' decoded value.
            If rbi = StringDecoder.Decode("") OrElse rbi = StringDecoder.Decode("") Then
                Exit Sub
            End If
            artikelaltartikelgruppenaendernbutton.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Same rule as the name handler, for the checkbox whose state is written to mengenrabatt.
    ''' </summary>
    Private Sub ArticleGroupGridRowChanged(sender As Object, e As EventArgs) Handles artikelaltartikelgruppenmrabattcb.CheckedChanged
        If AutoRefresh = True Then
            Dim rbi As String
            rbi = artikelaltartikelgruppengrid.SelectedCells(0).Value.ToString
            If rbi = StringDecoder.Decode("") OrElse rbi = StringDecoder.Decode("") Then
                Exit Sub
            End If
            artikelaltartikelgruppenaendernbutton.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Same rule again, for the checkbox whose state is written to artikelrabatt.
    ''' </summary>
    Private Sub ArticleGroupGridCellChanged(sender As Object, e As EventArgs) Handles artikelaltartikelgruppenarabattcb.CheckedChanged
        If AutoRefresh = True Then
            Dim rbi As String
            rbi = artikelaltartikelgruppengrid.SelectedCells(0).Value.ToString
            If rbi = StringDecoder.Decode("") OrElse rbi = StringDecoder.Decode("") Then
                Exit Sub
            End If
            artikelaltartikelgruppenaendernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Every change of the VAT grid selection refills the edit fields through LoadVatSelection.
    ''' </summary>
    Private Sub OnVatGridSelectionChanged(sender As Object, e As EventArgs) Handles ArticleTaxGrid.SelectionChanged
        Call LoadVatSelection()
    End Sub
    ''' <summary>
    ''' Copies the selected VAT row into the name and rate boxes and resets the buttons to
    ''' Ändern/Löschen mode. Rows whose id in column 2 is 1, 2 or 3 get neither the edit button nor
    ''' the delete button.
    ''' </summary>
    Overloads Sub LoadVatSelection()
        Dim voolokurz0 As Long
        Try
            ArticleTaxNameTextBox.Text = ArticleTaxGrid.SelectedCells(0).Value
            ' Drops the last character of the displayed rate and then any trailing spaces, so "19
            ' %" becomes "19 " and then "19". An empty cell makes Substring receive length -1 and
            ' throw, and the empty Catch below absorbs that.
            ArticleTaxRateTextBox.Text = ArticleTaxGrid.SelectedCells(1).Value.ToString.Substring(0, ArticleTaxGrid.SelectedCells(1).Value.ToString.Length - 1).TrimEnd()

            ArticleTaxNewButton.Visible = True

            artikelaltmwstaendernbutton.Text = "Ändern"
            ArticleTaxDeleteButton.Text = "Löschen"
            artikelaltmwstaendernbutton.Values.Image = App.Resources.Resources2.disk
            ArticleTaxDeleteButton.Values.Image = App.Resources.Resources2.bin
            ' Column 2 holds the mwst id, which is also the value used in the WHERE clauses of the
            ' update and the delete.
            voolokurz0 = ArticleTaxGrid.SelectedCells(2).Value
            Select Case voolokurz0
                Case 1, 2, 3
                    artikelaltmwstaendernbutton.Visible = False
                    ArticleTaxDeleteButton.Visible = False
                Case Else
                    artikelaltmwstaendernbutton.Visible = True
                    ArticleTaxDeleteButton.Visible = True
            End Select
        Catch ex As Exception
        End Try
        ' Runs whether or not the Try block failed. The save button is hidden last because filling
        ' the boxes above can fire the TextChanged handlers that show it.
        Call ResetSearchBox()
        artikelaltmwstaendernbutton.Visible = False
    End Sub
    ''' <summary>
    ''' Switches to new-entry mode by disabling the grid and captioning the buttons "Speichern" and
    ''' "Abbrechen". These captions make HandleVatSaveClick insert and HandleVatDeleteClick cancel.
    ''' Only the name box is cleared; the rate box keeps the previously selected rate.
    ''' </summary>
    Private Sub StartNewVatEntry(sender As Object, e As EventArgs) Handles ArticleTaxNewButton.Click
        Call ResetSearchBox()
        ArticleTaxNewButton.Visible = False
        ArticleTaxNameTextBox.Text = ""
        ArticleTaxGrid.Enabled = False
        ArticleTaxDeleteButton.Visible = True
        artikelaltmwstaendernbutton.Visible = True
        artikelaltmwstaendernbutton.Text = "Speichern"
        ArticleTaxDeleteButton.Text = "Abbrechen"
        artikelaltmwstaendernbutton.Values.Image = App.Resources.Resources2.disk
        ArticleTaxDeleteButton.Values.Image = App.Resources.Resources2.cancel
        ArticleTaxNameTextBox.Focus()
    End Sub
    ''' <summary>
    ''' Cancel or delete, chosen by caption as in the group handler. The delete needs three usage
    ''' counts to each return zero, in this order: articles by mwst_id, allgdaten by mwstsatz, and
    ''' ZRARecord by Mwst. Only then does it ask the user to confirm.
    ''' </summary>
    Private Sub HandleVatDeleteClick(sender As Object, e As EventArgs) Handles ArticleTaxDeleteButton.Click
        Call ResetSearchBox()
        If ArticleTaxDeleteButton.Text = "Abbrechen" Then
            ArticleTaxNewButton.Visible = True
            ArticleTaxGrid.Enabled = True
            artikelaltmwstaendernbutton.Visible = True
            ArticleTaxDeleteButton.Visible = True
            artikelaltmwstaendernbutton.Text = "Ändern"
            ArticleTaxDeleteButton.Text = "Löschen"
            artikelaltmwstaendernbutton.Values.Image = App.Resources.Resources2.disk
            ArticleTaxDeleteButton.Values.Image = App.Resources.Resources2.bin
            Call LoadVatSelection()
        Else
            Try
                Dim kdstring As String
                Dim kdcmd As SqlCommand
                Dim kdconnection As New SqlConnection
                Dim kdbuilder As New SqlConnectionStringBuilder

                kdbuilder.DataSource = ServerName     'Server
                kdbuilder.InitialCatalog = DatabaseName     'Datenbank
                kdbuilder.IntegratedSecurity = False     'Sicherheit
                kdbuilder.UserID = UserName     'username
                kdbuilder.Password = Password     'passw
                kdconnection.ConnectionString = kdbuilder.ConnectionString 'Verbindung öffnen
                kdconnection.Open()
                kdcmd = New SqlCommand("SELECT COUNT(*) FROM artikel WHERE mwst_id=" & ArticleTaxGrid.SelectedCells(2).Value.ToString, kdconnection)
                If kdcmd.ExecuteScalar > 0 Then
                    KryptonMessageBox.Show("Der Steuersatz wird von Artikeln verwendet und kann nicht gelöscht werden.", "Hinweis", MessageBoxButtons.OK)
                Else
                    ' This check and the ZRARecord check join on the rate value m.mwst rather than
                    ' the id. Any row holding an equal rate value therefore blocks the delete.
                    kdcmd = New SqlCommand("SELECT COUNT(*) FROM allgdaten g JOIN mwst m ON m.mwst = g.mwstsatz WHERE m.id=" & ArticleTaxGrid.SelectedCells(2).Value.ToString, kdconnection)
                    If kdcmd.ExecuteScalar > 0 Then
                        KryptonMessageBox.Show("Der Steuersatz ist der Standardsteuersatz und kann nicht gelöscht werden.", "Hinweis", MessageBoxButtons.OK)
                    Else
                        kdcmd = New SqlCommand("SELECT COUNT(*) FROM ZRARecord z JOIN mwst m ON m.mwst = z.Mwst WHERE m.id=" & ArticleTaxGrid.SelectedCells(2).Value.ToString, kdconnection)
                        If kdcmd.ExecuteScalar > 0 Then
                            KryptonMessageBox.Show("Der Steuersatz wird in Zahlungen verwendet und kann nicht gelöscht werden.", "Hinweis", MessageBoxButtons.OK)
                        Else
                            ' The confirmation is asked only after all three usage checks have
                            ' passed.
                            If KryptonMessageBox.Show("Soll der Steuersatz gelöscht werden?", "Hinweis", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                                kdcmd = New SqlCommand("DELETE FROM mwst WHERE id=" & ArticleTaxGrid.SelectedCells(2).Value.ToString, kdconnection)
                                kdstring = kdcmd.ExecuteNonQuery()

                                Call InsertLogEntry("Steuersatz " & CleanSeparators(ArticleTaxNameTextBox.Text) & " gelöscht")
                                Call LoadArticleLists()
                            End If
                        End If
                    End If
                End If
                kdconnection.Close()
            Catch ex As Exception
                Call ReportError(ex)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Same caption-driven switch as the group save: "Ändern" updates the row whose id is in column
    ''' 2, and any other caption inserts a new rate.
    ''' </summary>
    Private Sub HandleVatSaveClick(sender As Object, e As EventArgs) Handles artikelaltmwstaendernbutton.Click
        Call ResetSearchBox()
        ' The rate box is rewritten through FormatFixedLengthCode with arguments 2 and 2 before
        ' either branch, so the SQL and the box both carry that formatted text.
        ArticleTaxRateTextBox.Text = FormatFixedLengthCode(ArticleTaxRateTextBox.Text, 2, 2)
        If artikelaltmwstaendernbutton.Text = "Ändern" Then
            Try
                Dim adstring As String
                Dim adcmd As SqlCommand
                Dim adconnection As New SqlConnection
                Dim adbuilder As New SqlConnectionStringBuilder

                adbuilder.DataSource = ServerName     'Server
                adbuilder.InitialCatalog = DatabaseName     'Datenbank
                adbuilder.IntegratedSecurity = False     'Sicherheit
                adbuilder.UserID = UserName     'username
                adbuilder.Password = Password     'passw
                adconnection.ConnectionString = adbuilder.ConnectionString 'Verbindung öffnen
                adconnection.Open()
                ' The rate is appended unquoted as a numeric literal. With name N, rate R and id 4
                ' the statement reads "UPDATE mwst SET name='N', mwst=R WHERE id=4".
                adstring = "UPDATE mwst SET name='" & RemoveAmpersands(ArticleTaxNameTextBox.Text) & "'"
                adstring = adstring & ", mwst=" & ReplaceDashesWithSlash(ArticleTaxRateTextBox.Text)
                adstring = adstring & " WHERE id=" & ArticleTaxGrid.SelectedCells(2).Value.ToString
                adcmd = New SqlCommand(adstring, adconnection)
                adstring = adcmd.ExecuteNonQuery()
                adconnection.Close()

                Call InsertLogEntry("Steuersatz " & CleanSeparators(ArticleTaxNameTextBox.Text) & " geändert")

            Catch ex As Exception
                Call ReportError(ex)
            End Try
        Else
            Try
                Dim adstring As String
                Dim adcmd As SqlCommand
                Dim adconnection As New SqlConnection
                Dim adbuilder As New SqlConnectionStringBuilder

                adbuilder.DataSource = ServerName     'Server
                adbuilder.InitialCatalog = DatabaseName     'Datenbank
                adbuilder.IntegratedSecurity = False     'Sicherheit
                adbuilder.UserID = UserName     'username
                adbuilder.Password = Password     'passw
                adconnection.ConnectionString = adbuilder.ConnectionString 'Verbindung öffnen
                adconnection.Open()
                ' The insert passes both the name and the rate through CleanSeparators, whereas
                ' the update uses RemoveAmpersands and ReplaceDashesWithSlash.
                adstring = "INSERT INTO mwst (name, mwst) VALUES ('" & CleanSeparators(ArticleTaxNameTextBox.Text) & "', "
                adstring = adstring & CleanSeparators(ArticleTaxRateTextBox.Text) & ")"
                adcmd = New SqlCommand(adstring, adconnection)
                adstring = adcmd.ExecuteNonQuery()
                adconnection.Close()

                Call InsertLogEntry("Steuersatz " & CleanSeparators(ArticleTaxNameTextBox.Text) & " angelegt")
            Catch ex As Exception
                Call ReportError(ex)
            End Try
        End If

        ' Runs after either branch, including after a reported error, so the grid is always
        ' re-enabled and the lists reloaded.
        ArticleTaxGrid.Enabled = True
        Call LoadArticleLists()
    End Sub
    ''' <summary>
    ''' Shows the save button when the name is edited while AutoRefresh is True. Ids 1, 2 and 3 are
    ''' excluded, which keeps them read-only, consistent with LoadVatSelection.
    ''' </summary>
    Private Sub ShowVatEditButtonOnSelection(sender As Object, e As EventArgs) Handles ArticleTaxNameTextBox.TextChanged
        If AutoRefresh = True Then
            Dim voolokurz0 As Long
            voolokurz0 = ArticleTaxGrid.SelectedCells(2).Value
            Select Case voolokurz0
                Case 1, 2, 3
                Case Else
                    artikelaltmwstaendernbutton.Visible = True
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Same rule for edits to the rate box.
    ''' </summary>
    Private Sub ShowVatEditButtonOnRowChange(sender As Object, e As EventArgs) Handles ArticleTaxRateTextBox.TextChanged
        If AutoRefresh = True Then
            Dim voolokurz0 As Long
            voolokurz0 = ArticleTaxGrid.SelectedCells(2).Value
            Select Case voolokurz0
                Case 1, 2, 3
                Case Else
                    artikelaltmwstaendernbutton.Visible = True
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The pause box and its two labels are visible only while the automatic-runtime checkbox is
    ''' checked. When AutoRefresh is True, the edit button is also shown unless column 4 of the
    ''' selected runtime row is 1 or 2.
    ''' </summary>
    Private Sub UpdateRuntimeFieldsVisibility(sender As Object, e As EventArgs) Handles artikelaltlaufzeitautocb.CheckedChanged
        If artikelaltlaufzeitautocb.Checked = True Then
            KryptonLabel97.Visible = True
            KryptonLabel98.Visible = True
            artikelaltlaufzeitpausetb.Visible = True
        Else
            KryptonLabel97.Visible = False
            KryptonLabel98.Visible = False
            artikelaltlaufzeitpausetb.Visible = False
        End If

        If AutoRefresh = True Then
            Dim voolokurz0 As Long
            voolokurz0 = artikelaltlaufzeitgrid.SelectedCells(4).Value
            Select Case voolokurz0
                Case 1, 2
                Case Else
                    artikelaltlaufzeitaendernbutton.Visible = True
            End Select
        End If
    End Sub


    ''' <summary>
    ''' The fields are reloaded first and the edit button hidden after, because loading can trigger
    ''' handlers that show the button.
    ''' </summary>
    Private Sub ResetRuntimeEditState(sender As Object, e As EventArgs) Handles artikelaltlaufzeitgrid.SelectionChanged
        Call LoadSelectedRuntime()
        artikelaltlaufzeitaendernbutton.Visible = False
    End Sub
End Class
