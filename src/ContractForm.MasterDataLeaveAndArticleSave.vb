Imports System.Drawing.Printing
Imports System.IO
Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit
Imports ComponentFactory.Krypton.Navigator
Imports ComponentFactory.Krypton.Ribbon

Imports PdfSharp.Pdf
Imports PdfSharp
Imports PdfSharp.Drawing
Imports Microsoft.Win32
Imports App.Resources

Partial Public Class ContractForm
    Inherits Form

    'Einstellungen
    Private Sub ShowSaveTextButton1(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListRbBottomRichBox.TextChanged
        ' Connects the master-data text fields and the article editor of the contract form to
        ' shared helpers on FormDataLoader. Typing in any of six note boxes shows the text-save
        ' button, and leaving a long series of input fields calls the same normalisation routine.
        ' The article part filters the article grid, lets the user attach an image file under
        ' 50000 bytes, and saves the selected article. Saving opens a SQL Server connection from
        ' the form's stored credentials, checks the article number, builds an UPDATE from the edit
        ' controls, writes the image, then reloads the grid and gallery and reselects the edited
        ' row. The AutoRefresh flag is the state these handlers share: while it is False, filter
        ' and selection events do nothing, and SaveArticle uses that to change selections and
        ' filters without setting off reloads.
        If AutoRefresh Then
            sdtextespeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowSaveTextButton2(ByVal sender As Object, ByVal e As System.EventArgs) Handles TopNoteTextBox.TextChanged
        If AutoRefresh Then
            sdtextespeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowSaveTextButton3(ByVal sender As Object, ByVal e As System.EventArgs) Handles BottomNoteTextBox.TextChanged
        If AutoRefresh Then
            sdtextespeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowSaveTextButton4(ByVal sender As Object, ByVal e As System.EventArgs) Handles sdlstextuntentb.TextChanged
        If AutoRefresh Then
            sdtextespeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowSaveTextButton5(ByVal sender As Object, ByVal e As System.EventArgs) Handles sdagtextobentb.TextChanged
        If AutoRefresh Then
            sdtextespeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowSaveTextButton6(ByVal sender As Object, ByVal e As System.EventArgs) Handles sdabtextobentb.TextChanged
        If AutoRefresh Then
            sdtextespeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Every Leave handler below delegates to the one routine without passing the sender, so
    ''' normalisation is the same whichever field lost focus; a change inside NormalizeInvoiceFields
    ''' affects all of them at once.
    ''' </summary>
    Private Sub NormalizeFieldsOnLeave1(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonTextBox1.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave2(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonTextBox2.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave3(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonTextBox3.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave4(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonTextBox4.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave5(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonTextBox5.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave6(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonTextBox6.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave7(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonTextBox13.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave8(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonTextBox14.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave9(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonTextBox15.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave10(ByVal sender As Object, ByVal e As System.EventArgs)
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave11(ByVal sender As Object, ByVal e As System.EventArgs)
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave12(ByVal sender As Object, ByVal e As System.EventArgs)
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave13(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonTextBox25.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave14(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonTextBox26.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave15(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonTextBox27.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave16(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonTextBox28.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave17(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonTextBox29.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave18(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonTextBox39.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave19(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonTextBox69.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave20(ByVal sender As Object, ByVal e As System.EventArgs) Handles mahntextbox1.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave21(ByVal sender As Object, ByVal e As System.EventArgs) Handles mahntextbox2.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave22(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonTextBox44.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave23(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonTextBox67.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave24(ByVal sender As Object, ByVal e As System.EventArgs) Handles stammskontoprozenttb.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave25(ByVal sender As Object, ByVal e As System.EventArgs) Handles stammskontotagetb.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave26(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonTextBox60.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave27(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonTextBox46.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave28(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonTextBox45.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave29(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonTextBox68.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave30(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonTextBox57.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave31(ByVal sender As Object, ByVal e As System.EventArgs) Handles stammdatenruecklasttb.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave32(ByVal sender As Object, ByVal e As System.EventArgs) Handles stammdatenruecklastzztb.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave33(ByVal sender As Object, ByVal e As System.EventArgs) Handles rgneutextobenrtb.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave34(ByVal sender As Object, ByVal e As System.EventArgs) Handles rgneutextuntenrtb.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave35(ByVal sender As Object, ByVal e As System.EventArgs) Handles rglstextobenrtb.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave36(ByVal sender As Object, ByVal e As System.EventArgs) Handles rglstextuntenrtb.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave37(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListRbTopRichBox.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave38(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListRbBottomRichBox.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave39(ByVal sender As Object, ByVal e As System.EventArgs) Handles TopNoteTextBox.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave40(ByVal sender As Object, ByVal e As System.EventArgs) Handles BottomNoteTextBox.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave41(ByVal sender As Object, ByVal e As System.EventArgs) Handles sdlstextuntentb.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave42(ByVal sender As Object, ByVal e As System.EventArgs)
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave43(ByVal sender As Object, ByVal e As System.EventArgs) Handles sdagtextobentb.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    Private Sub NormalizeFieldsOnLeave44(ByVal sender As Object, ByVal e As System.EventArgs) Handles sdabtextobentb.Leave
        FormDataLoader.NormalizeInvoiceFields()
    End Sub

    ' Artikel
    Private Sub HideNewArticlePanel(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSpecHeaderGroup19.Click
        ' The heading's suffix decides only whether the confirmation prompt appears; the two lines
        ' after the If then hide the panel and re-enable the ribbon in every case.
        If artikelneupanel.ValuesPrimary.Heading.EndsWith(artikelneudruecken) Then
            If KryptonMessageBox.Show(artikelneuspeichern, frmhinweis, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            End If
        End If
        artikelneupanel.Visible = False
        EnableRibbon()
    End Sub

    Private Sub ReloadGallery1(ByVal sender As Object, ByVal e As System.EventArgs) Handles artikelneulistegruppecb.SelectedIndexChanged
        ' The AutoRefresh guard keeps filter changes made by code (as in SaveArticle's restore
        ' step, which runs with the flag False) from reloading the grid a second time.
        If AutoRefresh Then
            FormDataLoader.LoadArticleGrid()
        End If
    End Sub

    Private Sub ReloadGallery2(ByVal sender As Object, ByVal e As System.EventArgs) Handles artikelneulisteaktivcb.CheckStateChanged
        If AutoRefresh Then
            FormDataLoader.LoadArticleGrid()
        End If
    End Sub

    Private Sub UpdateArticleButtonsVisibility(ByVal sender As Object, ByVal e As System.EventArgs) Handles artikelneugrid.SelectionChanged
        If AutoRefresh Then
            ' With no row selected the edit group and both buttons are hidden; otherwise details
            ' are loaded by the first cell of the first selected row, which holds the article ID
            ' that SaveArticle also uses in its WHERE clause.
            If artikelneugrid.SelectedRows.Count = 0 Then
                artikelneugroup.Visible = False
                artikelneuloeschenbutton.Visible = False
                artikelneuaendernbutton.Visible = False
            Else
                artikelneugroup.Visible = True
                artikelneuloeschenbutton.Visible = True
                artikelneuaendernbutton.Visible = True

                FormDataLoader.LoadArticleDetails(artikelneugrid.SelectedRows(0).Cells(0).Value)
            End If
        End If
    End Sub

    Private Sub ClearArticleImage(ByVal sender As Object, ByVal e As System.EventArgs) Handles artikelneubildentfernenbutton.Click
        ' Setting AccessibleDescription to keinBildLiteral is the marker SaveArticle checks to
        ' write NULL into the bild column, and showing the change button lets that removal be
        ' saved.
        artikelneubildpb.Image = Resources2.keinbild
        artikelneubildpb.AccessibleDescription = keinBildLiteral
        artikelneuaendernbutton.Visible = True
        artikelneubildentfernenbutton.Visible = False
        FormDataLoader.ResetSearchBox()
    End Sub

    Private Sub BrowseArticleImage(ByVal sender As Object, ByVal e As System.EventArgs) Handles artikelneubildbutton.Click
        Try
            ' The chosen file's path is kept in the picture box's AccessibleDescription, and
            ' SaveArticle reads the file again from that path when saving, so the file must still
            ' exist then.
            Dim neuesBild As New Windows.Forms.OpenFileDialog
            With neuesBild
                .Filter = BIFilter
                .Title = BITitle
            End With

            If (neuesBild.ShowDialog = Windows.Forms.DialogResult.OK) Then
                Dim fileStr As FileStream = New FileStream(neuesBild.FileName, FileMode.Open, FileAccess.Read)
                Dim fileReader As New BinaryReader(fileStr)
                Dim mybyte() As Byte
                ' The whole file is read at once; its length is narrowed with CInt before the size
                ' check below.
                mybyte = fileReader.ReadBytes(CInt(fileStr.Length))
                fileReader.Close()
                fileStr.Close()
                ' The limit is on raw file size: a 49999-byte file is shown, a 50000-byte file is
                ' refused with the bildzugross message and the current picture and path stay as
                ' they were.
                If mybyte.Length < 50000 Then
                    artikelneubildpb.Image = FormDataLoader.BytesToImage(mybyte)
                    artikelneubildpb.AccessibleDescription = neuesBild.FileName
                    artikelneubildentfernenbutton.Visible = True
                    artikelneuaendernbutton.Visible = True
                Else
                    KryptonMessageBox.Show(bildzugross, frmhinweis, MessageBoxButtons.OK)
                End If
            End If
        Catch ex As Exception
            ' Any failure, such as a locked or unreadable file, is shown in full in a message box;
            ' the search box is still reset after the Try block.
            MsgBox(ex.ToString)
        End Try
        FormDataLoader.ResetSearchBox()
    End Sub

    Private Sub SaveArticle(ByVal sender As Object, ByVal e As System.EventArgs) Handles artikelneuaendernbutton.Click
        FormDataLoader.ResetSearchBox()
        ' The button text selects the mode: when it equals andernbutton the article is written to
        ' the database, otherwise the Else branch only restores the list view.
        If artikelneuaendernbutton.Text = andernbutton Then
            Try
                Dim conn As New SqlConnection
                Dim csb As New SqlConnectionStringBuilder
                ' The article ID comes from the first cell of the selected row; with no selection
                ' this throws and the outer Catch passes the error to ReportError before anything
                ' is written.
                Dim rows As Long = artikelneugrid.SelectedRows(0).Cells(0).Value
                ' SQL Server authentication with the form's stored server, database, user and
                ' password; integrated Windows login is turned off.
                csb.DataSource = ServerName
                csb.InitialCatalog = DatabaseName
                csb.IntegratedSecurity = False
                csb.UserID = UserName
                csb.Password = Password
                conn.ConnectionString = csb.ConnectionString
                conn.Open()
                ' The firm ID of this article is read first because the group updates after the
                ' image write are limited to that firm.
                Dim sqlcmd As New SqlCommand(getFirmaID & rows.ToString, conn)
                Dim firmenidstr As String = sqlcmd.ExecuteScalar()
                Dim artikelnumfixed As String = artikelneuartikelnummertb.Text
                ' Counts other articles with the same number, excluding this ID, so saving an
                ' article unchanged does not clash with itself; a count above zero and an empty
                ' number both give the artikelnrbesetzt message, and an empty name gives its own
                ' message.
                sqlcmd = New SqlCommand(getAnzArtikelFID & artikelnumfixed & andArikelOhneID & rows.ToString, conn)
                If sqlcmd.ExecuteScalar > 0 Then
                    KryptonMessageBox.Show(artikelnrbesetzt, frmhinweis, MessageBoxButtons.OK)
                ElseIf artikelnumfixed = "" Then
                    KryptonMessageBox.Show(artikelnrbesetzt, frmhinweis, MessageBoxButtons.OK)
                ElseIf artikelneunametb.Text = "" Then
                    KryptonMessageBox.Show(articlenamenotset, frmhinweis, MessageBoxButtons.OK)
                Else
                    ' The UPDATE is built by string concatenation in a fixed column order, closing
                    ' with the WHERE on the selected ID; text fields are closed with nextfeld and
                    ' numeric fields are appended unquoted.
                    Dim artkstring As String = updateArtikel
                    artkstring = artkstring & "" & artikelneuartikelnummertb.Text & nextfeld
                    artkstring = artkstring & ", name='" & artikelneunametb.Text & nextfeld
                    artkstring = artkstring & ", beschreibung='" & artikelneubeschreibungtb.Text & nextfeld
                    ' Price, shipping and quantity go through ReplaceDashesWithSlash before being
                    ' placed in the SQL text.
                    artkstring = artkstring & ", einzelpreis=" & FormDataLoader.ReplaceDashesWithSlash(artikelneupreistb.Text)
                    artkstring = artkstring & ", versand=" & FormDataLoader.ReplaceDashesWithSlash(artikelneuversandtb.Text)
                    If artikelneuaktivcb.Checked Then artkstring = artkstring & ", aktiv=1" Else artkstring = artkstring & ", aktiv=0"
                    ' Each foreign key is looked up from the combo box's selected text; if no row
                    ' matches, ExecuteScalar returns Nothing and ToString throws, which ends the
                    ' save in the outer Catch before the UPDATE runs.
                    sqlcmd = New SqlCommand(getLaufzeitId + artikelneulaufzeitgruppecb.SelectedItem + nextfeld, conn)
                    artkstring = artkstring & ", laufzeit_id=" & sqlcmd.ExecuteScalar().ToString
                    sqlcmd = New SqlCommand(getUmstId + NewArticleVatGroupComboBox.SelectedItem + nextfeld, conn)
                    artkstring = artkstring & ", mwst_id=" & sqlcmd.ExecuteScalar().ToString
                    sqlcmd = New SqlCommand(getArtikelgruppeid + artikelneuartikelgruppecb.SelectedItem + nextfeld, conn)
                    artkstring = artkstring & ", gruppe_id=" & sqlcmd.ExecuteScalar().ToString
                    sqlcmd = New SqlCommand(getVKarzid + artikelneuversandgruppecb.SelectedItem + nextfeld, conn)
                    artkstring = artkstring & ", versandgruppe_id=" & sqlcmd.ExecuteScalar().ToString
                    ' The netto radio writes the decoded value into nettobrutto, any other state
                    ' writes 'b'.
                    If artikelneunettoradio.Checked Then artkstring = artkstring & ", nettobrutto='" & StringDecoder.Decode("Pűɷͤ") & "'" Else artkstring = artkstring & ", nettobrutto='b'"
                    artkstring = artkstring & ", menge=" & FormDataLoader.ReplaceDashesWithSlash(artikelneumengetb.Text)
                    ' Combo positions are stored one-based: index 0 is saved as 1, index 2 as 3,
                    ' and a combo with no selection (index -1) is saved as 0.
                    artkstring = artkstring & ", standart=" & (artikelneustdrglegungscombo.SelectedIndex + 1).ToString & ", zahlungsweise=" & (artikelneustdzahlweisecombo.SelectedIndex + 1).ToString
                    artkstring = artkstring & " WHERE ID=" & rows.ToString

                    sqlcmd = New SqlCommand(artkstring, conn)
                    artkstring = sqlcmd.ExecuteNonQuery()
                    ' The parameterised updateArtikelMwst command runs for the same ID right after
                    ' the main UPDATE, so it sees the new mwst_id.
                    sqlcmd = New SqlCommand(updateArtikelMwst, conn)
                    sqlcmd.Parameters.AddWithValue("@id", rows)
                    sqlcmd.ExecuteNonQuery()
                    ' Image handling follows the marker set by ClearArticleImage: the marker
                    ' writes NULL, a file path has its bytes read again, and if that read fails
                    ' the picture currently shown is encoded as BMP instead, so the saved image
                    ' still matches the screen.
                    If artikelneubildpb.AccessibleDescription = keinBildLiteral Then
                        sqlcmd = New SqlCommand("update artikel set bild =null where ID=" & rows.ToString, conn)
                    ElseIf Not artikelneubildpb.AccessibleDescription = "" Then
                        Try
                            Dim fileStr As FileStream = New FileStream(artikelneubildpb.AccessibleDescription, FileMode.Open, FileAccess.Read)
                            Dim fileReader As New BinaryReader(fileStr)
                            Dim ibild() As Byte
                            ibild = fileReader.ReadBytes(CInt(fileStr.Length))
                            fileReader.Close()
                            fileStr.Close()
                            sqlcmd = New SqlCommand("update artikel set bild =@bildfeld where ID=" & rows.ToString, conn)
                            sqlcmd.Parameters.Add("@bildfeld", SqlDbType.Image, ibild.Length).Value = ibild
                        Catch ex As Exception
                            Dim ibild() As Byte
                            ibild = FormDataLoader.ImageToBytes(artikelneubildpb.Image, Imaging.ImageFormat.Bmp)
                            sqlcmd = New SqlCommand("update artikel set bild =@bildfeld where ID=" & rows.ToString, conn)
                            sqlcmd.Parameters.Add("@bildfeld", SqlDbType.Image, ibild.Length).Value = ibild
                        End Try

                    End If

                    ' Runs the image command prepared in the branch above.
                    artkstring = sqlcmd.ExecuteNonQuery()
                    ' Runs the updateArtGruppeID statement for this article number within the firm
                    ' found at the start.
                    sqlcmd = New SqlCommand(updateArtGruppeID & artikelnumfixed & andFirmaID & firmenidstr & nextfeld, conn)
                    artkstring = sqlcmd.ExecuteNonQuery()
                    sqlcmd = New SqlCommand(updateArtGruppeID & artikelnumfixed & andFirmaID & firmenidstr & nextfeld, conn)
                    artkstring = sqlcmd.ExecuteNonQuery()
                    sqlcmd = New SqlCommand(updateArtGruppeID & artikelnumfixed & andFirmaID & firmenidstr & nextfeld, conn)
                    artkstring = sqlcmd.ExecuteNonQuery()

                    ' The group and active filter values are kept before reloading so they can be
                    ' restored if the edited article is not in the reloaded list.
                    Dim storatikelgruppe As String = artikelneuartikelgruppecb.SelectedItem
                    Dim storalisteaktiv As Boolean = artikelneuaktivcb.Checked
                    FormDataLoader.LoadArticleGrid()
                    ' The gallery filters are copied from the list filters so the grid and the
                    ' gallery show the same set.
                    artikelneugaleriegruppecb.SelectedItem = artikelneulistegruppecb.SelectedItem
                    artikelneugalerieaktivcb.CheckState = artikelneulisteaktivcb.CheckState
                    FormDataLoader.RefreshArticleGallery()

                    Dim itemfound As Boolean = False
                    ' AutoRefresh is turned off so that setting Selected and changing the filter
                    ' controls below do not start SelectionChanged or filter reloads part way
                    ' through.
                    AutoRefresh = False

                    For Each zeile As DataGridViewRow In artikelneugrid.Rows
                        ' Rows are matched on the ID in the first cell converted to Long, for
                        ' example a row holding 42 matches an edited article with rows = 42.
                        If CLng(zeile.Cells.Item(0).Value) = rows Then
                            itemfound = True
                            zeile.Selected = True
                        End If
                    Next

                    ' When the edited article is filtered out of the current list, the kept group
                    ' and active values are put back into the list and gallery controls and the
                    ' grid is reloaded before searching for the row again.
                    If Not itemfound Then
                        artikelneulistegruppecb.SelectedItem = storatikelgruppe
                        artikelneulisteaktivcb.Checked = storalisteaktiv
                        artikelneugaleriegruppecb.SelectedItem = artikelneulistegruppecb.SelectedItem
                        artikelneugalerieaktivcb.CheckState = artikelneulisteaktivcb.CheckState
                        FormDataLoader.LoadArticleGrid()

                        For Each zeile As DataGridViewRow In artikelneugrid.Rows
                            If CLng(zeile.Cells.Item(0).Value) = rows Then
                                zeile.Selected = True
                            End If
                        Next
                    End If
                    ' Details are loaded once, explicitly, for the row now selected, because the
                    ' SelectionChanged handler was suppressed; the flag is turned back on
                    ' afterwards.
                    FormDataLoader.LoadArticleDetails(artikelneugrid.SelectedRows(0).Cells(0).Value)
                    AutoRefresh = True
                    KryptonNavigator15.Visible = True
                End If
                conn.Close()
            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            End Try
        Else
            ' Outside save mode the navigator is shown again and the edit controls follow the
            ' grid: an empty grid hides them and resets the new-article button's text and icon,
            ' otherwise the selected row's details are reloaded.
            KryptonNavigator15.Visible = True
            If artikelneugrid.RowCount = 0 Then
                artikelneugroup.Visible = False
                artikelneuloeschenbutton.Visible = False
                artikelneuaendernbutton.Visible = False
                artikelneuneubutton.Text = StringDecoder.Decode("mŧɴ")
                artikelneuneubutton.Values.Image = Resources2.page_white_star
            Else
                artikelneugroup.Visible = True
                artikelneuloeschenbutton.Visible = True
                artikelneuaendernbutton.Visible = True

                FormDataLoader.LoadArticleDetails(artikelneugrid.SelectedRows(0).Cells(0).Value)
            End If
        End If

    End Sub

    Private Sub RefreshGalleryPanel(ByVal sender As Object, ByVal e As System.EventArgs) Handles artikelneugaleriepanel.Scroll
        ' The gallery panel is repainted on every scroll event so its contents are redrawn at the
        ' new position.
        artikelneugaleriepanel.Refresh()
    End Sub

End Class
