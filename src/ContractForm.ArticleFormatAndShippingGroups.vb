Imports ComponentFactory.Krypton.Toolkit

Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A change in the price box reveals the change button, but only while AutoRefresh is True.
    ''' </summary>
    Private Sub OnNewNameChangedShowChange(ByVal sender As Object, ByVal e As EventArgs) Handles artikelneupreistb.TextChanged
        If AutoRefresh = True Then : artikelneuaendernbutton.Visible = True : End If
    End Sub

    ''' <summary>
    ''' Reveals the change button when the quantity box changes.
    ''' </summary>
    Private Sub OnNewDescriptionChangedShowChange(ByVal sender As Object, ByVal e As EventArgs) Handles artikelneumengetb.TextChanged
        If AutoRefresh = True Then : artikelneuaendernbutton.Visible = True : End If
    End Sub

    ''' <summary>
    ''' Reveals the change button when the shipping box changes.
    ''' </summary>
    Private Sub OnNewPriceChangedShowChange(ByVal sender As Object, ByVal e As EventArgs) Handles artikelneuversandtb.TextChanged
        If AutoRefresh = True Then : artikelneuaendernbutton.Visible = True : End If
    End Sub

    ''' <summary>
    ''' When the focus leaves them, the name and the description are normalized with IntersectChars.
    ''' </summary>
    Private Sub FormatNewNameText(ByVal sender As Object, ByVal e As EventArgs) Handles artikelneunametb.Leave
        artikelneunametb.Text = FormDataLoader.IntersectChars(artikelneunametb.Text)
    End Sub

    Private Sub FormatNewDescriptionText(ByVal sender As Object, ByVal e As EventArgs) Handles artikelneubeschreibungtb.Leave
        artikelneubeschreibungtb.Text = FormDataLoader.IntersectChars(artikelneubeschreibungtb.Text)
    End Sub

    ''' <summary>
    ''' The price is reformatted with FormatFixedLengthCode using 5 and 2, the same arguments as for
    ''' the shipping box, so both amounts end up in one format.
    ''' </summary>
    Private Sub FormatNewPriceText(ByVal sender As Object, ByVal e As EventArgs) Handles artikelneupreistb.Leave
        artikelneupreistb.Text = FormDataLoader.FormatFixedLengthCode(artikelneupreistb.Text, 5, 2)
    End Sub

    Private Sub FormatNewQuantityText(ByVal sender As Object, ByVal e As EventArgs) Handles artikelneumengetb.Leave
        ' Only digits are kept. A quantity of 0 is replaced by one decoded value and one above 12
        ' by another; for example, 15 is replaced, while 7 stays as it is.
        artikelneumengetb.Text = FormDataLoader.ExtractDigitsKey(artikelneumengetb.Text)
        If CInt(artikelneumengetb.Text) = 0 Then : artikelneumengetb.Text = StringDecoder.Decode("0") : End If
        If CInt(artikelneumengetb.Text) > 12 Then : artikelneumengetb.Text = StringDecoder.Decode("3ĳ") : End If
    End Sub

    Private Sub FormatNewShippingText(ByVal sender As Object, ByVal e As EventArgs) Handles artikelneuversandtb.Leave
        artikelneuversandtb.Text = FormDataLoader.FormatFixedLengthCode(artikelneuversandtb.Text, 5, 2)
    End Sub

    ''' <summary>
    ''' The standard and payment-method combos reveal the change button in the same way.
    ''' </summary>
    Private Sub OnNewShippingChangedShowChange(ByVal sender As Object, ByVal e As EventArgs) Handles artikelneustdrglegungscombo.SelectedIndexChanged
        If AutoRefresh = True Then : artikelneuaendernbutton.Visible = True : End If
    End Sub

    Private Sub OnNewQuantityChangedShowChange(ByVal sender As Object, ByVal e As EventArgs) Handles artikelneustdzahlweisecombo.SelectedIndexChanged
        If AutoRefresh = True Then : artikelneuaendernbutton.Visible = True : End If
    End Sub

    ''' <summary>
    ''' Changing the selection in the shipping group grid reloads the editor, and the change button
    ''' is hidden afterwards.
    ''' </summary>
    Private Sub OnEditClick2(ByVal sender As Object, ByVal e As EventArgs) Handles artikelaltversandgruppengrid.SelectionChanged
        LoadArticleShipping()
        artikelaltversandaendernbutton.Visible = False
    End Sub

    ''' <summary>
    ''' Fills the shipping group editor from the versandgruppe row whose id is in column 2 of the
    ''' selected grid row: name, description, the twelve month boxes m01 to m12 and bundzettel. The
    ''' buttons are reset to Change and Delete, and Delete is hidden for ids 1 to 3.
    ''' </summary>
    Public Sub LoadArticleShipping()
        ' Any exception, such as an empty grid selection, ends the method with no message and
        ' leaves the editor showing its earlier values.
        Try
            ' Despite the variable's name, column 2 holds the shipping group id, which the query
            ' below matches against versandgruppe.id.
            Dim articleId As Long = artikelaltversandgruppengrid.SelectedRows(0).Cells(2).Value
            Dim connection As New SqlClient.SqlConnection ' Verbindung mit den Zugangsdaten zur Datenbank aufbauen
            Dim builder As New SqlClient.SqlConnectionStringBuilder
            builder.DataSource = ServerName
            builder.InitialCatalog = DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = UserName
            builder.Password = Password
            connection.ConnectionString = builder.ConnectionString
            connection.Open()
            Dim command As New SqlClient.SqlCommand("SELECT * FROM versandgruppe WHERE id=" & articleId, connection)
            Dim reader As SqlClient.SqlDataReader = command.ExecuteReader
            artikelaltversandneubutton.Visible = True
            While reader.Read
                artikelaltversandnametb.Text = reader.Item(StringDecoder.Decode("jŢɯͤ"))
                artikelaltversandbeschreibungtb.Text = reader.Item("beschreibung")
                ' A month box is checked only when its column equals the decoded marker; any other
                ' value unchecks it.
                If reader.Item("m01") = StringDecoder.Decode("Pűɷͤ") Then : artikelaltversand01cb.Checked = True : Else : artikelaltversand01cb.Checked = False : End If
                If reader.Item("m02") = StringDecoder.Decode("Pűɷͤ") Then : artikelaltversand02cb.Checked = True : Else : artikelaltversand02cb.Checked = False : End If
                If reader.Item("m03") = StringDecoder.Decode("Pűɷͤ") Then : artikelaltversand03cb.Checked = True : Else : artikelaltversand03cb.Checked = False : End If
                If reader.Item("m04") = StringDecoder.Decode("Pűɷͤ") Then : artikelaltversand04cb.Checked = True : Else : artikelaltversand04cb.Checked = False : End If
                If reader.Item("m05") = StringDecoder.Decode("Pűɷͤ") Then : artikelaltversand05cb.Checked = True : Else : artikelaltversand05cb.Checked = False : End If
                If reader.Item("m06") = StringDecoder.Decode("Pűɷͤ") Then : artikelaltversand06cb.Checked = True : Else : artikelaltversand06cb.Checked = False : End If
                If reader.Item("m07") = StringDecoder.Decode("Pűɷͤ") Then : artikelaltversand07cb.Checked = True : Else : artikelaltversand07cb.Checked = False : End If
                If reader.Item("m08") = StringDecoder.Decode("Pűɷͤ") Then : artikelaltversand08cb.Checked = True : Else : artikelaltversand08cb.Checked = False : End If
                If reader.Item("m09") = StringDecoder.Decode("Pűɷͤ") Then : artikelaltversand09cb.Checked = True : Else : artikelaltversand09cb.Checked = False : End If
                If reader.Item("m10") = StringDecoder.Decode("Pűɷͤ") Then : artikelaltversand10cb.Checked = True : Else : artikelaltversand10cb.Checked = False : End If
                If reader.Item("m11") = StringDecoder.Decode("Pűɷͤ") Then : artikelaltversand11cb.Checked = True : Else : artikelaltversand11cb.Checked = False : End If
                If reader.Item("m12") = StringDecoder.Decode("Pűɷͤ") Then : artikelaltversand12cb.Checked = True : Else : artikelaltversand12cb.Checked = False : End If
                If reader.Item("bundzettel") = StringDecoder.Decode("Pűɷͤ") Then : artikelaltversandbundzettelcb.Checked = True : Else : artikelaltversandbundzettelcb.Checked = False : End If
                artikelaltversandaendernbutton.Visible = False
                artikelaltversandloeschenbutton.Visible = True
                artikelaltversandaendernbutton.Text = "Ändern"
                artikelaltversandloeschenbutton.Text = "Löschen"
                artikelaltversandaendernbutton.Values.Image = Global.App.Resources.Resources2.disk
                artikelaltversandloeschenbutton.Values.Image = Global.App.Resources.Resources2.bin
                ' Groups 1, 2 and 3 are protected, so their Delete button is hidden: id 2 hides
                ' it, id 4 shows it.
                Select Case articleId
                    Case 1, 2, 3
                        artikelaltversandloeschenbutton.Visible = False
                    Case Else
                        artikelaltversandloeschenbutton.Visible = True
                End Select
            End While
            reader.Close()
            connection.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Switches the editor to entry mode: the Change button becomes Save and Delete becomes Cancel,
    ''' the fields are cleared, all twelve months are checked and bundzettel is unchecked.
    ''' </summary>
    Private Sub OnNewClick(ByVal sender As Object, ByVal e As EventArgs) Handles artikelaltversandneubutton.Click
        FormDataLoader.ResetSearchBox()
        artikelaltversandneubutton.Visible = False
        ' The grid is disabled so that a selection change cannot load another group over the
        ' entry.
        artikelaltversandgruppengrid.Enabled = False
        artikelaltversandaendernbutton.Visible = True
        artikelaltversandloeschenbutton.Visible = True
        artikelaltversandaendernbutton.Text = "Speichern"
        artikelaltversandloeschenbutton.Text = "Abbrechen"
        artikelaltversandaendernbutton.Values.Image = Global.App.Resources.Resources2.disk
        artikelaltversandloeschenbutton.Values.Image = Global.App.Resources.Resources2.cancel
        artikelaltversandnametb.Text = ""
        artikelaltversandbeschreibungtb.Text = ""
        artikelaltversandnametb.Enabled = True
        artikelaltversandbeschreibungtb.Enabled = True
        artikelaltversand01cb.Enabled = True
        artikelaltversand02cb.Enabled = True
        artikelaltversand03cb.Enabled = True
        artikelaltversand06cb.Enabled = True
        artikelaltversand05cb.Enabled = True
        artikelaltversand04cb.Enabled = True
        artikelaltversand12cb.Enabled = True
        artikelaltversand11cb.Enabled = True
        artikelaltversand10cb.Enabled = True
        artikelaltversand09cb.Enabled = True
        artikelaltversand08cb.Enabled = True
        artikelaltversand07cb.Enabled = True
        artikelaltversandbundzettelcb.Enabled = True
        artikelaltversand01cb.Checked = True
        artikelaltversand02cb.Checked = True
        artikelaltversand03cb.Checked = True
        artikelaltversand06cb.Checked = True
        artikelaltversand05cb.Checked = True
        artikelaltversand04cb.Checked = True
        artikelaltversand12cb.Checked = True
        artikelaltversand11cb.Checked = True
        artikelaltversand10cb.Checked = True
        artikelaltversand09cb.Checked = True
        artikelaltversand08cb.Checked = True
        artikelaltversand07cb.Checked = True
        artikelaltversandbundzettelcb.Checked = False
        artikelaltversandnametb.Focus()
    End Sub

    ''' <summary>
    ''' The button has two roles, chosen by its caption. Abbrechen leaves entry mode, restores
    ''' Change and Delete, enables the grid and reloads the selected group, which discards any typed
    ''' values; any other caption deletes the selected group.
    ''' </summary>
    Private Sub OnDeleteClick(ByVal sender As Object, ByVal e As EventArgs) Handles artikelaltversandloeschenbutton.Click
        FormDataLoader.ResetSearchBox()
        If artikelaltversandloeschenbutton.Text = "Abbrechen" Then
            artikelaltversandneubutton.Visible = True
            artikelaltversandgruppengrid.Enabled = True
            artikelaltversandaendernbutton.Visible = True
            artikelaltversandloeschenbutton.Visible = True
            artikelaltversandaendernbutton.Text = "Ändern"
            artikelaltversandloeschenbutton.Text = "Löschen"
            artikelaltversandaendernbutton.Values.Image = Global.App.Resources.Resources2.disk
            artikelaltversandloeschenbutton.Values.Image = Global.App.Resources.Resources2.bin
            LoadArticleShipping()
        Else
            Try
                Dim connection As New SqlClient.SqlConnection ' Verbindung mit den Zugangsdaten zur Datenbank aufbauen
                Dim builder As New SqlClient.SqlConnectionStringBuilder
                builder.DataSource = ServerName
                builder.InitialCatalog = DatabaseName
                builder.IntegratedSecurity = False
                builder.UserID = UserName
                builder.Password = Password
                connection.ConnectionString = builder.ConnectionString
                connection.Open()
                ' A group that any article still uses in versandgruppe_id cannot be deleted; the
                ' count is read with the id from column 2 of the selected row.
                Dim command As New SqlClient.SqlCommand("SELECT COUNT(*) FROM artikel WHERE versandgruppe_id=" & artikelaltversandgruppengrid.SelectedRows(0).Cells(2).Value.ToString, connection)
                If command.ExecuteScalar > 0 Then
                    KryptonMessageBox.Show("Die Versandgruppe wird von Artikeln verwendet und kann nicht gelöscht werden.", "Hinweis", MessageBoxButtons.OK)
                Else
                    command = New SqlClient.SqlCommand("SELECT COUNT(*) FROM artikel WHERE versandgruppe_id=" & artikelaltversandgruppengrid.SelectedRows(0).Cells(2).Value.ToString, connection)
                    If command.ExecuteScalar > 0 Then
                        KryptonMessageBox.Show("Die Versandgruppe wird von Artikeln verwendet und kann nicht gelöscht werden.", "Hinweis", MessageBoxButtons.OK)
                    Else
                        command = New SqlClient.SqlCommand("SELECT COUNT(*) FROM artikel WHERE versandgruppe_id=" & artikelaltversandgruppengrid.SelectedRows(0).Cells(2).Value.ToString, connection)
                        If command.ExecuteScalar > 0 Then
                            KryptonMessageBox.Show("Die Versandgruppe wird von Artikeln verwendet und kann nicht gelöscht werden.", "Hinweis", MessageBoxButtons.OK)
                        Else
                            ' The delete runs only after the user answers Yes. The name is then
                            ' logged with ampersands removed, and the lists are reloaded.
                            If KryptonMessageBox.Show("Soll die Versandgruppe gelöscht werden?", StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = DialogResult.Yes Then
                                command = New SqlClient.SqlCommand("DELETE FROM versandgruppe WHERE id=" & artikelaltversandgruppengrid.SelectedRows(0).Cells(2).Value.ToString, connection)
                                Dim affectedRows As String = command.ExecuteNonQuery
                                ' The logged name comes from the name box, which
                                ' LoadArticleShipping last filled from the selected group.
                                FormDataLoader.InsertLogEntry("Versandgruppe " & FormDataLoader.RemoveAmpersands(artikelaltversandnametb.Text) & " gelöscht")
                                FormDataLoader.LoadArticleLists()
                            End If
                        End If
                    End If
                End If
                connection.Close()
            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            End Try
        End If
    End Sub

End Class
