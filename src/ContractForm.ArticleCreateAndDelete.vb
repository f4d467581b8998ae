Imports App.Resources
Imports ComponentFactory.Krypton.Toolkit

Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles a click on a gallery picture. It loads that article's details by the picture's Ticks
    ''' value, then selects the matching grid rows by article number. If no row matches, it copies
    ''' the gallery's group and active filter to the list filters, reloads the grid and searches
    ''' again.
    ''' </summary>
    Public Sub LoadArticleSelection(ByVal sender As Object, ByVal e As System.EventArgs)
        ' AutoRefresh stays False while the filters are copied below, so their change handlers
        ' neither refresh the gallery nor reveal the change button; it is set back to True at the
        ' end.
        AutoRefresh = False
        Dim artikelnummer As String
        Dim gefunden As Boolean
        Dim bild As ChainedPictureBox = CType(sender, ChainedPictureBox)
        gefunden = False
        FormDataLoader.LoadArticleDetails(bild.Ticks)
        ' The article number is read from the details text box, so LoadArticleDetails must have
        ' filled that box before this line runs.
        artikelnummer = artikelneuartikelnummertb.Text
        ' Column 1 of the grid holds the article number; every matching row is selected, not just
        ' the first.
        For Each zeile As DataGridViewRow In artikelneugrid.Rows
            If zeile.Cells(1).Value.ToString() = artikelnummer Then
                gefunden = True
                zeile.Selected = True
            End If
        Next
        ' The article is not in the current list: the list takes the gallery's group and active
        ' state, so the reloaded grid shows the same set of articles as the gallery.
        If gefunden = False Then
            artikelneulistegruppecb.SelectedItem = artikelneugaleriegruppecb.SelectedItem
            artikelneulisteaktivcb.CheckState = artikelneugalerieaktivcb.CheckState
            FormDataLoader.LoadArticleGrid()
        End If
        ' This second pass finds the row after the reload; if the row was already found above, it
        ' only selects the same rows again.
        For Each zeile As DataGridViewRow In artikelneugrid.Rows
            If zeile.Cells(1).Value.ToString() = artikelnummer Then
                zeile.Selected = True
            End If
        Next
        AutoRefresh = True
    End Sub

    ''' <summary>
    ''' Gallery filter handlers refresh the gallery only while AutoRefresh is True, so filter values
    ''' set from code during loading or saving do not trigger extra reloads.
    ''' </summary>
    Private Sub OnGalleryGroupChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles artikelneugaleriegruppecb.SelectedIndexChanged
        If AutoRefresh = True Then
            FormDataLoader.RefreshArticleGallery()
        End If
    End Sub

    Private Sub OnGalleryActiveChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles artikelneugalerieaktivcb.CheckStateChanged
        If AutoRefresh = True Then
            FormDataLoader.RefreshArticleGallery()
        End If
    End Sub

    ''' <summary>
    ''' The button has two roles, chosen by its caption. When the caption matches the decoded text,
    ''' the form switches to entry mode and its fields are cleared. Otherwise the click saves: the
    ''' input is checked, the article row is inserted, the lookup ids and the image are stored, and
    ''' the grid is reloaded with the new row selected.
    ''' </summary>
    Private Sub SaveArticle2(ByVal sender As Object, ByVal e As System.EventArgs) Handles artikelneuneubutton.Click
        FormDataLoader.ResetSearchBox()
        If artikelneuneubutton.Text.Trim = StringDecoder.Decode("mŧɴ") Then

            ' In entry mode Delete is hidden, the change button becomes Cancel and this button
            ' becomes Save, so its next click takes the save branch.
            artikelneuloeschenbutton.Visible = False
            artikelneuaendernbutton.Text = "Abbrechen"
            artikelneuaendernbutton.Values.Image = Resources2.cross
            artikelneuneubutton.Text = "Speichern"
            artikelneuneubutton.Values.Image = Resources2.disk
            artikelneuaendernbutton.Visible = True
            artikelneugroup.Visible = True
            artikelneuartikelnummertb.Text = ""
            artikelneuaktivcb.Checked = True
            artikelneunametb.Text = ""
            artikelneubeschreibungtb.Text = ""
            artikelneupreistb.Text = StringDecoder.Decode("4įȲ̱")
            artikelneunettoradio.Checked = True
            artikelneumengetb.Text = StringDecoder.Decode("0")
            artikelneuversandtb.Text = StringDecoder.Decode("4įȲ̱")
            ' Each list starts at its first entry, except the VAT group, which is preset to index
            ' 2; that combo therefore needs at least three items, or setting the index throws.
            artikelneuartikelgruppecb.SelectedIndex = 0
            NewArticleVatGroupComboBox.SelectedIndex = 2
            artikelneuversandgruppecb.SelectedIndex = 0
            artikelneulaufzeitgruppecb.SelectedIndex = 0
            artikelneubildpb.Image = Resources2.keinbild
            ' AccessibleDescription marks the placeholder image; the save branch compares it with
            ' the same decoded value to decide whether to store NULL instead of image bytes.
            artikelneubildpb.AccessibleDescription = StringDecoder.Decode("JŖɎ͍")
            KryptonNavigator15.Visible = False
            artikelneustdrglegungscombo.SelectedIndex = 0
            artikelneustdzahlweisecombo.SelectedIndex = 0
        Else
            Try

                ' The connection uses a SQL login built from the form's ServerName, DatabaseName,
                ' UserName and Password, with IntegratedSecurity switched off.
                Dim conn As New SqlClient.SqlConnection()
                Dim zeile As DataGridViewRow
                Dim zeilennummerneue As Long
                Dim gefunden As Boolean

                Dim conStringBuilder As New SqlClient.SqlConnectionStringBuilder()
                conStringBuilder.DataSource = ServerName
                conStringBuilder.InitialCatalog = DatabaseName
                conStringBuilder.IntegratedSecurity = False
                conStringBuilder.UserID = UserName
                conStringBuilder.Password = Password
                conn.ConnectionString = conStringBuilder.ConnectionString
                conn.Open()
                ' The duplicate check runs before the empty checks, so a duplicate number is
                ' reported first, then a missing number, then a missing name.
                Dim cmdArtikelNr As New SqlClient.SqlCommand("SELECT COUNT(*) FROM artikel WHERE artikelnummer='" & artikelneuartikelnummertb.Text & StringDecoder.Decode("&"), conn)
                If cmdArtikelNr.ExecuteScalar > 0 Then
                    KryptonMessageBox.Show("Die Artikelnummer ist schon vergeben.", StringDecoder.Decode("!"), MessageBoxButtons.OK)
                ElseIf artikelneuartikelnummertb.Text = "" Then
                    KryptonMessageBox.Show("Bitte geben Sie eine Artikelnummer ein.", StringDecoder.Decode("!"), MessageBoxButtons.OK)
                ElseIf artikelneunametb.Text = "" Then
                    KryptonMessageBox.Show("Bitte geben Sie einen Artikelnamen ein.", StringDecoder.Decode("!"), MessageBoxButtons.OK)
                Else
                    ' The INSERT text is built in column order: number, name, description, price
                    ' and shipping (both passed through ReplaceDashesWithSlash), the active flag,
                    ' four looked-up ids, the net or gross marker, the quantity, then the standard
                    ' and payment-method indexes.
                    Dim neueid As String = "INSERT INTO artikel (artikelnummer, name, beschreibung, einzelpreis, versand, aktiv, laufzeit_id, mwst_id, gruppe_id, versandgruppe_id, nettobrutto, menge, standart, zahlungsweise) VALUES ('" & artikelneuartikelnummertb.Text & StringDecoder.Decode("$ĮȦ") & artikelneunametb.Text & StringDecoder.Decode("$ĮȦ") & artikelneubeschreibungtb.Text & StringDecoder.Decode("%ĭ") & FormDataLoader.ReplaceDashesWithSlash(artikelneupreistb.Text) & StringDecoder.Decode("-") & FormDataLoader.ReplaceDashesWithSlash(artikelneuversandtb.Text) & StringDecoder.Decode("-")
                    If artikelneuaktivcb.Checked = True Then
                        neueid = neueid & "1,"
                    Else
                        neueid = neueid & "0,"
                    End If
                    ' Each lookup turns the selected combo text into an id by name. If no row
                    ' matches, ExecuteScalar returns Nothing, ToString throws, and the Catch below
                    ' reports the error before anything is inserted.
                    Dim CmdLookUp2 As New SqlClient.SqlCommand("SELECT ID FROM altlaufzeitartikel WHERE name='" + artikelneulaufzeitgruppecb.SelectedItem + StringDecoder.Decode("&"), conn)
                    neueid = neueid & CmdLookUp2.ExecuteScalar.ToString & StringDecoder.Decode("-")
                    Dim CmdLookUp As New SqlClient.SqlCommand("SELECT id FROM mwst WHERE name='" + NewArticleVatGroupComboBox.SelectedItem + StringDecoder.Decode("&"), conn)
                    neueid = neueid & CmdLookUp.ExecuteScalar.ToString & StringDecoder.Decode("-")
                    Dim CmdLookUp3 As New SqlClient.SqlCommand("SELECT id FROM artikelgruppe WHERE name='" + artikelneuartikelgruppecb.SelectedItem + StringDecoder.Decode("&"), conn)
                    neueid = neueid & CmdLookUp3.ExecuteScalar.ToString & StringDecoder.Decode("-")
                    Dim CmdLookUp4 As New SqlClient.SqlCommand("SELECT id FROM versandgruppe WHERE name='" + artikelneuversandgruppecb.SelectedItem + StringDecoder.Decode("&"), conn)
                    neueid = neueid & CmdLookUp4.ExecuteScalar.ToString & StringDecoder.Decode("-")
                    ' A net price writes a decoded marker; a gross price writes 'b'.
                    If artikelneunettoradio.Checked = True Then
                        neueid = neueid & "'" & StringDecoder.Decode("Pűɷͤ") & "',"
                    Else
                        neueid = neueid & "'b',"
                    End If
                    neueid = neueid & FormDataLoader.ReplaceDashesWithSlash(artikelneumengetb.Text) & StringDecoder.Decode("-")  ' Menge
                    ' The combo indexes are stored 1-based: the first entry writes 1, and index 2
                    ' writes 3.
                    neueid = neueid & artikelneustdrglegungscombo.SelectedIndex + 1 & StringDecoder.Decode("-") & artikelneustdzahlweisecombo.SelectedIndex + 1
                    neueid = neueid & StringDecoder.Decode("(")
                    Dim cmd As New SqlClient.SqlCommand(neueid, conn)
                    neueid = cmd.ExecuteNonQuery
                    ' All later updates, and the row search in the grid, use the highest ID in
                    ' artikel after the insert as the new article's id.
                    Dim cmdlastid As New SqlClient.SqlCommand("SELECT MAX(ID) FROM artikel", conn)
                    Dim lastid As Long
                    lastid = cmdlastid.ExecuteScalar
                    ' Runs the statement held in updateArtikelMwst with @id bound to the new id.
                    cmd = New SqlClient.SqlCommand(updateArtikelMwst, conn)
                    cmd.Parameters.AddWithValue("@id", lastid)
                    cmd.ExecuteNonQuery()
                    ' If the placeholder marker is still set, the image column is set to NULL.
                    ' Otherwise the picture is converted to BMP bytes and sent as an Image
                    ' parameter whose size is the byte count.
                    If artikelneubildpb.AccessibleDescription = StringDecoder.Decode("JŖɎ͍") Then
                        cmd = New SqlClient.SqlCommand("UPDATE artikel SET bild = NULL WHERE ID=" & lastid.ToString, conn)
                    Else
                        Dim data As Byte() = FormDataLoader.ImageToBytes(artikelneubildpb.Image, Drawing.Imaging.ImageFormat.Bmp)
                        cmd = New SqlClient.SqlCommand("UPDATE artikel SET bild = @bild WHERE ID=" & lastid.ToString, conn)
                        cmd.Parameters.Add("@bild", SqlDbType.Image, data.Length).Value = data
                    End If
                    neueid = cmd.ExecuteNonQuery()
                    ' The group and active state are captured before the grid reload, so they can
                    ' be used as list filters if the list does not show the new row.
                    Dim artikelgruppecb As String = artikelneuartikelgruppecb.SelectedItem
                    Dim aktivcb As Boolean = artikelneuaktivcb.Checked
                    FormDataLoader.LoadArticleGrid()
                    artikelneugaleriegruppecb.SelectedItem = artikelneulistegruppecb.SelectedItem
                    artikelneugalerieaktivcb.CheckState = artikelneulisteaktivcb.CheckState
                    FormDataLoader.RefreshArticleGallery()
                    gefunden = False
                    ' The gallery filter assignments above run while AutoRefresh is still True, so
                    ' their handlers may refresh the gallery even before the explicit call. From
                    ' here on, filter changes stay silent.
                    AutoRefresh = False
                    For Each zeile In artikelneugrid.Rows
                        ' Column 0 holds the article id, which is compared with the new id.
                        If CLng(zeile.Cells(0).Value) = lastid Then
                            gefunden = True
                            zeile.Selected = True
                        End If
                    Next
                    ' The new row is hidden by the current list filters, so the list switches to
                    ' the new article's group and active state. For example, a new inactive
                    ' article in a list showing only active ones switches the list to inactive.
                    If gefunden = False Then
                        artikelneulistegruppecb.SelectedItem = artikelgruppecb
                        artikelneulisteaktivcb.Checked = aktivcb
                        artikelneugaleriegruppecb.SelectedItem = artikelneulistegruppecb.SelectedItem
                        artikelneugalerieaktivcb.CheckState = artikelneulisteaktivcb.CheckState
                        FormDataLoader.LoadArticleGrid()
                        For Each zeile In artikelneugrid.Rows
                            If CLng(zeile.Cells(0).Value) = lastid Then
                                zeile.Selected = True
                            End If
                        Next
                    End If
                    ' The first selected row supplies the id whose details are reloaded. If no row
                    ' was selected, SelectedRows(0) throws, and the Catch reports the error with
                    ' AutoRefresh still False.
                    zeilennummerneue = artikelneugrid.SelectedRows(0).Cells(0).Value
                    FormDataLoader.LoadArticleDetails(zeilennummerneue)
                    AutoRefresh = True
                    KryptonNavigator15.Visible = True
                End If
                conn.Close()
            Catch exp As Exception
                FormDataLoader.ReportError(exp)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Hovering over the grid gives it the focus without a click.
    ''' </summary>
    Private Sub FocusArticleGrid(ByVal sender As Object, ByVal e As System.EventArgs) Handles artikelneugrid.MouseHover
        artikelneugrid.Focus()

    End Sub

    ''' <summary>
    ''' Deletes the article selected in the grid, but only if it is used nowhere else. Six tables
    ''' are checked in turn and the first one that uses the article is named. Only when every count
    ''' is zero is the user asked to confirm; after deleting, the gallery and the grid are reloaded.
    ''' </summary>
    Private Sub DeleteArticle(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles artikelneuloeschenbutton.Click

        FormDataLoader.ResetSearchBox()

        Try

            Dim zeilennummer As Long
            Dim idsh As String
            Dim InsertCommand As String
            Dim conn As New SqlClient.SqlConnection()
            Dim conStringBuilder As New SqlClient.SqlConnectionStringBuilder()


            ' The id comes from column 0 of the first selected row; idsh is a text form of it,
            ' which the last three checks compare as a quoted string.
            zeilennummer = artikelneugrid.SelectedRows(0).Cells(0).Value
            idsh = FormDataLoader.QueryStringById(zeilennummer)
            conStringBuilder.DataSource = ServerName
            conStringBuilder.InitialCatalog = DatabaseName
            conStringBuilder.IntegratedSecurity = False
            conStringBuilder.UserID = UserName
            conStringBuilder.Password = Password
            conn.ConnectionString = conStringBuilder.ConnectionString
            conn.Open()

            ' Positionen refers to the article by its number, not its id, hence the join with
            ' artikel.
            Dim cmd As New SqlClient.SqlCommand("SELECT COUNT(*) FROM Positionen p JOIN artikel a ON a.artikelnummer = p.Artikel WHERE a.ID=" & zeilennummer, conn)
            If cmd.ExecuteScalar > 0 Then
                KryptonMessageBox.Show("Der Artikel wird in Positionen verwendet und kann nicht gelöscht werden.", StringDecoder.Decode("!"), MessageBoxButtons.OK)
            Else
                cmd = New SqlClient.SqlCommand("SELECT COUNT(*) FROM Kassenjournal WHERE Artikel_ID = " & zeilennummer, conn)
                If cmd.ExecuteScalar > 0 Then
                    KryptonMessageBox.Show("Der Artikel wird im Kassenjournal verwendet und kann nicht gelöscht werden.", StringDecoder.Decode("!"), MessageBoxButtons.OK)
                Else
                    cmd = New SqlClient.SqlCommand("SELECT COUNT(*) FROM Kassenjournal_Rechnung WHERE Artikel_ID = " & zeilennummer, conn)
                    If cmd.ExecuteScalar > 0 Then
                        KryptonMessageBox.Show("Der Artikel wird in Rechnungen verwendet und kann nicht gelöscht werden.", StringDecoder.Decode("!"), MessageBoxButtons.OK)
                    Else
                        cmd = New SqlClient.SqlCommand("SELECT COUNT(*) FROM Kassenjournal_Rechnung_Gedruckt WHERE Artikel_ID = '" & idsh & StringDecoder.Decode("&"), conn)
                        If cmd.ExecuteScalar > 0 Then
                            KryptonMessageBox.Show("Der Artikel wird in gedruckten Rechnungen verwendet und kann nicht gelöscht werden.", StringDecoder.Decode("!"), MessageBoxButtons.OK)
                        Else
                            cmd = New SqlClient.SqlCommand("SELECT COUNT(*) FROM Kassenjournal_Rechnung_Gedruckt_Geloescht WHERE Artikel_ID = '" & idsh & StringDecoder.Decode("&"), conn)
                            If cmd.ExecuteScalar > 0 Then
                                KryptonMessageBox.Show("Der Artikel wird in gelöschten Rechnungen verwendet und kann nicht gelöscht werden.", StringDecoder.Decode("!"), MessageBoxButtons.OK)
                            Else
                                cmd = New SqlClient.SqlCommand("SELECT COUNT(*) FROM Kassenjournal_Rechnung_GedruckteAngebote WHERE Artikel_ID = '" & idsh & StringDecoder.Decode("&"), conn)
                                If cmd.ExecuteScalar > 0 Then
                                    KryptonMessageBox.Show("Der Artikel wird in gedruckten Angeboten verwendet und kann nicht gelöscht werden.", StringDecoder.Decode("!"), MessageBoxButtons.OK)
                                ElseIf KryptonMessageBox.Show("Soll der Artikel gelöscht werden?", StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = DialogResult.Yes Then
                                    ' This line runs only after all six counts are zero and the
                                    ' user answered Yes; answering No changes nothing.
                                    cmd = New SqlClient.SqlCommand("DELETE FROM artikel WHERE ID=" & zeilennummer, conn)
                                    InsertCommand = cmd.ExecuteNonQuery
                                    FormDataLoader.RefreshArticleGallery()
                                    FormDataLoader.LoadArticleGrid()
                                    KryptonMessageBox.Show("Der Artikel wurde gelöscht.", StringDecoder.Decode("!"), MessageBoxButtons.OK)
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            conn.Close()

        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' While AutoRefresh is True, input beyond seven characters is cut off. Setting Text fires this
    ''' handler once more with seven characters, which passes unchanged, so typing ABCDEFGH leaves
    ''' ABCDEFG. Text set from code while AutoRefresh is False is not cut.
    ''' </summary>
    Private Sub ValidateArticleNumber(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles artikelneuartikelnummertb.TextChanged
        If AutoRefresh = True Then
            If artikelneuartikelnummertb.Text.Length > 7 Then
                artikelneuartikelnummertb.Text = artikelneuartikelnummertb.Text.Substring(0, 7)
            End If
            artikelneuaendernbutton.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' IntersectUpperCase normalizes the number on every Leave, whether or not AutoRefresh is set.
    ''' </summary>
    Private Sub FormatArticleNumber(ByVal sender As Object, ByVal e As System.EventArgs) Handles artikelneuartikelnummertb.Leave
        artikelneuartikelnummertb.Text = FormDataLoader.IntersectUpperCase(artikelneuartikelnummertb.Text)
    End Sub

    ''' <summary>
    ''' This and the following handlers reveal the change button only while AutoRefresh is True, so
    ''' values loaded from code do not mark the article as changed.
    ''' </summary>
    Private Sub OnArticleActiveChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles artikelneuaktivcb.CheckedChanged
        If AutoRefresh = True Then
            artikelneuaendernbutton.Visible = True
        End If
    End Sub

    Private Sub OnArticleNetChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles artikelneunettoradio.CheckedChanged
        If AutoRefresh = True Then
            artikelneuaendernbutton.Visible = True
        End If
    End Sub

    Private Sub OnArticleGrossChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles artikelneubruttoradio.CheckedChanged
        If AutoRefresh = True Then
            artikelneuaendernbutton.Visible = True
        End If
    End Sub

    Private Sub OnArticleGroupChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles artikelneuartikelgruppecb.SelectedIndexChanged
        If AutoRefresh = True Then
            artikelneuaendernbutton.Visible = True
        End If
    End Sub

    Private Sub OnArticleVatGroupChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewArticleVatGroupComboBox.SelectedIndexChanged
        If AutoRefresh = True Then
            artikelneuaendernbutton.Visible = True
        End If
    End Sub

    Private Sub OnArticleShippingGroupChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles artikelneuversandgruppecb.SelectedIndexChanged
        If AutoRefresh = True Then
            artikelneuaendernbutton.Visible = True
        End If
    End Sub

    Private Sub OnArticleRuntimeGroupChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles artikelneulaufzeitgruppecb.SelectedIndexChanged
        If AutoRefresh = True Then
            artikelneuaendernbutton.Visible = True
        End If
    End Sub

    Private Sub OnArticleNameChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles artikelneunametb.TextChanged
        If AutoRefresh = True Then
            artikelneuaendernbutton.Visible = True
        End If
    End Sub

    Private Sub OnArticleDescriptionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles artikelneubeschreibungtb.TextChanged
        If AutoRefresh = True Then
            artikelneuaendernbutton.Visible = True
        End If
    End Sub
End Class
