Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

#Region "Variablen"
#End Region


    ''' <summary>
    ''' The button text picks the statement. When it equals Resources2.gy, the statement ends with
    ''' cell 2 of the selected group row; otherwise it is built from jb onwards and uses no grid
    ''' value. Either way it is assembled from resource fragments plus form values, run once, and
    ''' followed by a log entry.
    ''' </summary>
    Private Sub OnSaveClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles artikelaltversandaendernbutton.Click
        ' The search box is reset before either branch, even if the save later fails.
        FormDataLoader.ResetSearchBox()

        If artikelaltversandaendernbutton.Text = App.Resources.Resources2.gy Then

            ' SQL Server authentication with the form's ServerName, DatabaseName, UserName and
            ' Password; IntegratedSecurity False makes the builder use UserID and Password.
            Dim sqlCon As New SqlClient.SqlConnection
            Try
                Dim conStrBuilder As New SqlClient.SqlConnectionStringBuilder
                conStrBuilder.DataSource = ServerName
                conStrBuilder.InitialCatalog = DatabaseName
                conStrBuilder.IntegratedSecurity = False
                conStrBuilder.UserID = UserName
                conStrBuilder.Password = Password
                sqlCon.ConnectionString = conStrBuilder.ConnectionString
                sqlCon.Open()

                ' Ampersands are stripped before the statement is built and written back into the
                ' boxes. The boxes, the stored row and the log entry then all show the same text.
                artikelaltversandnametb.Text = FormDataLoader.RemoveAmpersands(artikelaltversandnametb.Text)
                artikelaltversandbeschreibungtb.Text = FormDataLoader.RemoveAmpersands(artikelaltversandbeschreibungtb.Text)

                ' Doubling single quotes keeps each text inside its quoted literal, so O'Neil is
                ' sent as O''Neil.
                Dim iSQL As String = App.Resources.Resources2.iu & artikelaltversandnametb.Text.Replace("'", "''") & App.Resources.Resources2.iv
                iSQL = iSQL & App.Resources.Resources2.ix & artikelaltversandbeschreibungtb.Text.Replace("'", "''") & App.Resources.Resources2.iy

                iSQL = iSQL & App.Resources.Resources2.iz

                ' The twelve boxes append ha when checked and hb when not, in order 01 to 12.
                ' These fragments must line up with the column order in the resource strings.
                If artikelaltversand01cb.Checked = True Then iSQL = iSQL & App.Resources.Resources2.ha Else iSQL = iSQL & App.Resources.Resources2.hb
                If artikelaltversand02cb.Checked = True Then iSQL = iSQL & App.Resources.Resources2.ha Else iSQL = iSQL & App.Resources.Resources2.hb
                If artikelaltversand03cb.Checked = True Then iSQL = iSQL & App.Resources.Resources2.ha Else iSQL = iSQL & App.Resources.Resources2.hb
                If artikelaltversand04cb.Checked = True Then iSQL = iSQL & App.Resources.Resources2.ha Else iSQL = iSQL & App.Resources.Resources2.hb
                If artikelaltversand05cb.Checked = True Then iSQL = iSQL & App.Resources.Resources2.ha Else iSQL = iSQL & App.Resources.Resources2.hb
                If artikelaltversand06cb.Checked = True Then iSQL = iSQL & App.Resources.Resources2.ha Else iSQL = iSQL & App.Resources.Resources2.hb
                If artikelaltversand07cb.Checked = True Then iSQL = iSQL & App.Resources.Resources2.ha Else iSQL = iSQL & App.Resources.Resources2.hb
                If artikelaltversand08cb.Checked = True Then iSQL = iSQL & App.Resources.Resources2.ha Else iSQL = iSQL & App.Resources.Resources2.hb
                If artikelaltversand09cb.Checked = True Then iSQL = iSQL & App.Resources.Resources2.ha Else iSQL = iSQL & App.Resources.Resources2.hb
                If artikelaltversand10cb.Checked = True Then iSQL = iSQL & App.Resources.Resources2.ha Else iSQL = iSQL & App.Resources.Resources2.hb
                If artikelaltversand11cb.Checked = True Then iSQL = iSQL & App.Resources.Resources2.ha Else iSQL = iSQL & App.Resources.Resources2.hb
                If artikelaltversand12cb.Checked = True Then iSQL = iSQL & App.Resources.Resources2.ha Else iSQL = iSQL & App.Resources.Resources2.hb


                ' The bundle slip box appends iw when checked but the same hb when unchecked. In
                ' this branch it comes after the twelve boxes; in the other branch it comes before
                ' them.
                If artikelaltversandbundzettelcb.Checked = True Then iSQL = iSQL & App.Resources.Resources2.iw Else iSQL = iSQL & App.Resources.Resources2.hb


                ' This needs a selected row. With none, SelectedRows(0) throws, the catch below
                ' reports it, and the database is left unchanged.
                iSQL = iSQL & App.Resources.Resources2.ja + CStr(artikelaltversandgruppengrid.SelectedRows(0).Cells(2).Value.ToString)

                Dim sqlCmd As New SqlClient.SqlCommand(iSQL, sqlCon)
                iSQL = CStr(sqlCmd.ExecuteNonQuery())
                sqlCon.Close()

                ' The log entry is written only after ExecuteNonQuery has returned, so a failed
                ' statement is never logged.
                FormDataLoader.InsertLogEntry(App.Resources.Resources2.in + FormDataLoader.RemoveAmpersands(artikelaltversandnametb.Text) + App.Resources.Resources2.io)

            Catch ex As Exception
                ' Any failure here, from the connection, the statement or the grid, goes to
                ' ReportError, and the log entry is skipped.
                FormDataLoader.ReportError(ex)
            End Try
        Else
            Dim sqlCon As New SqlClient.SqlConnection
            Try
                Dim conStrBuilder As New SqlClient.SqlConnectionStringBuilder
                conStrBuilder.DataSource = ServerName
                conStrBuilder.InitialCatalog = DatabaseName
                conStrBuilder.IntegratedSecurity = False
                conStrBuilder.UserID = UserName
                conStrBuilder.Password = Password
                sqlCon.ConnectionString = conStrBuilder.ConnectionString
                sqlCon.Open()

                ' This branch starts from jb and never reads the grid, so it works with no
                ' selected row.
                Dim iSQL As String = App.Resources.Resources2.jb

                artikelaltversandnametb.Text = FormDataLoader.RemoveAmpersands(artikelaltversandnametb.Text)
                artikelaltversandbeschreibungtb.Text = FormDataLoader.RemoveAmpersands(artikelaltversandbeschreibungtb.Text)

                iSQL = iSQL & App.Resources.Resources2.jc & artikelaltversandnametb.Text.Replace("'", "''") & App.Resources.Resources2.jd & artikelaltversandbeschreibungtb.Text.Replace("'", "''") & App.Resources.Resources2.je


                ' Here the bundle slip flag comes first and the twelve boxes after it. Changing
                ' either order means changing the matching resource fragments.
                If artikelaltversandbundzettelcb.Checked = True Then iSQL = iSQL & App.Resources.Resources2.iw Else iSQL = iSQL & App.Resources.Resources2.hb

                If artikelaltversand01cb.Checked = True Then iSQL = iSQL & App.Resources.Resources2.ha Else iSQL = iSQL & App.Resources.Resources2.hb
                If artikelaltversand02cb.Checked = True Then iSQL = iSQL & App.Resources.Resources2.ha Else iSQL = iSQL & App.Resources.Resources2.hb
                If artikelaltversand03cb.Checked = True Then iSQL = iSQL & App.Resources.Resources2.ha Else iSQL = iSQL & App.Resources.Resources2.hb
                If artikelaltversand04cb.Checked = True Then iSQL = iSQL & App.Resources.Resources2.ha Else iSQL = iSQL & App.Resources.Resources2.hb
                If artikelaltversand05cb.Checked = True Then iSQL = iSQL & App.Resources.Resources2.ha Else iSQL = iSQL & App.Resources.Resources2.hb
                If artikelaltversand06cb.Checked = True Then iSQL = iSQL & App.Resources.Resources2.ha Else iSQL = iSQL & App.Resources.Resources2.hb
                If artikelaltversand07cb.Checked = True Then iSQL = iSQL & App.Resources.Resources2.ha Else iSQL = iSQL & App.Resources.Resources2.hb
                If artikelaltversand08cb.Checked = True Then iSQL = iSQL & App.Resources.Resources2.ha Else iSQL = iSQL & App.Resources.Resources2.hb
                If artikelaltversand09cb.Checked = True Then iSQL = iSQL & App.Resources.Resources2.ha Else iSQL = iSQL & App.Resources.Resources2.hb
                If artikelaltversand10cb.Checked = True Then iSQL = iSQL & App.Resources.Resources2.ha Else iSQL = iSQL & App.Resources.Resources2.hb
                If artikelaltversand11cb.Checked = True Then iSQL = iSQL & App.Resources.Resources2.ha Else iSQL = iSQL & App.Resources.Resources2.hb
                If artikelaltversand12cb.Checked = True Then iSQL = iSQL & App.Resources.Resources2.ha Else iSQL = iSQL & App.Resources.Resources2.hb

                Dim sqlCmd As New SqlClient.SqlCommand(iSQL, sqlCon)
                iSQL = CStr(sqlCmd.ExecuteNonQuery())
                sqlCon.Close()

                FormDataLoader.InsertLogEntry(App.Resources.Resources2.in + FormDataLoader.RemoveAmpersands(artikelaltversandnametb.Text) + App.Resources.Resources2.io)

            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            End Try
        End If
        ' This runs after both branches and after failures too. The group grid is usable again,
        ' and the lists reload from the database in every case.
        artikelaltversandgruppengrid.Enabled = True
        FormDataLoader.LoadArticleLists()
    End Sub

    ''' <summary>
    ''' The fifteen handlers below repeat one rule for the name box, the description box, the twelve
    ''' flag boxes and the bundle slip box. While AutoRefresh is True, a change shows the save
    ''' button unless the selected row's cell 2 is between 1 and 3.
    ''' </summary>
    Private Sub ShippingEditVisibilityHandler01(ByVal sender As Object, ByVal e As System.EventArgs) Handles artikelaltversandnametb.TextChanged
        If AutoRefresh = True Then
            ' This requires a selected row whose cell 2 converts to Long. For example, 4 shows the
            ' button, while 2 leaves it as it was. These handlers only ever show the button, never
            ' hide it.
            Select Case CLng(artikelaltversandgruppengrid.SelectedRows(0).Cells(2).Value)


                Case 1 To 3
                Case Else : artikelaltversandaendernbutton.Visible = True
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Same rule for the description box.
    ''' </summary>
    Private Sub ShippingEditVisibilityHandler02(ByVal sender As Object, ByVal e As System.EventArgs) Handles artikelaltversandbeschreibungtb.TextChanged
        If AutoRefresh = True Then
            Select Case CLng(artikelaltversandgruppengrid.SelectedRows(0).Cells(2).Value)
                Case 1 To 3
                Case Else : artikelaltversandaendernbutton.Visible = True
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Same rule for flag box 01; handlers 04 and 05 follow for boxes 02 and 03.
    ''' </summary>
    Private Sub ShippingEditVisibilityHandler03(ByVal sender As Object, ByVal e As System.EventArgs) Handles artikelaltversand01cb.CheckedChanged
        If AutoRefresh = True Then
            Select Case CLng(artikelaltversandgruppengrid.SelectedRows(0).Cells(2).Value)
                Case 1 To 3
                Case Else : artikelaltversandaendernbutton.Visible = True
            End Select
        End If
    End Sub

    Private Sub ShippingEditVisibilityHandler04(ByVal sender As Object, ByVal e As System.EventArgs) Handles artikelaltversand02cb.CheckedChanged
        If AutoRefresh = True Then
            Select Case CLng(artikelaltversandgruppengrid.SelectedRows(0).Cells(2).Value)
                Case 1 To 3
                Case Else : artikelaltversandaendernbutton.Visible = True
            End Select
        End If
    End Sub

    Private Sub ShippingEditVisibilityHandler05(ByVal sender As Object, ByVal e As System.EventArgs) Handles artikelaltversand03cb.CheckedChanged
        If AutoRefresh = True Then
            Select Case CLng(artikelaltversandgruppengrid.SelectedRows(0).Cells(2).Value)
                Case 1 To 3
                Case Else : artikelaltversandaendernbutton.Visible = True
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The bundle slip box follows the same rule; it sits between flag boxes 03 and 04 in the
    ''' handler numbering.
    ''' </summary>
    Private Sub ShippingEditVisibilityHandler06(ByVal sender As Object, ByVal e As System.EventArgs) Handles artikelaltversandbundzettelcb.CheckedChanged
        If AutoRefresh = True Then
            Select Case CLng(artikelaltversandgruppengrid.SelectedRows(0).Cells(2).Value)
                Case 1 To 3
                Case Else : artikelaltversandaendernbutton.Visible = True
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Flag boxes 04 to 12 continue with handlers 07 to 15, each identical to the one above.
    ''' </summary>
    Private Sub ShippingEditVisibilityHandler07(ByVal sender As Object, ByVal e As System.EventArgs) Handles artikelaltversand04cb.CheckedChanged
        If AutoRefresh = True Then
            Select Case CLng(artikelaltversandgruppengrid.SelectedRows(0).Cells(2).Value)
                Case 1 To 3
                Case Else : artikelaltversandaendernbutton.Visible = True
            End Select
        End If
    End Sub

    Private Sub ShippingEditVisibilityHandler08(ByVal sender As Object, ByVal e As System.EventArgs) Handles artikelaltversand05cb.CheckedChanged
        If AutoRefresh = True Then
            Select Case CLng(artikelaltversandgruppengrid.SelectedRows(0).Cells(2).Value)
                Case 1 To 3
                Case Else : artikelaltversandaendernbutton.Visible = True
            End Select
        End If
    End Sub

    Private Sub ShippingEditVisibilityHandler09(ByVal sender As Object, ByVal e As System.EventArgs) Handles artikelaltversand06cb.CheckedChanged
        If AutoRefresh = True Then
            Select Case CLng(artikelaltversandgruppengrid.SelectedRows(0).Cells(2).Value)
                Case 1 To 3
                Case Else : artikelaltversandaendernbutton.Visible = True
            End Select
        End If
    End Sub

    Private Sub ShippingEditVisibilityHandler10(ByVal sender As Object, ByVal e As System.EventArgs) Handles artikelaltversand07cb.CheckedChanged
        If AutoRefresh = True Then
            Select Case CLng(artikelaltversandgruppengrid.SelectedRows(0).Cells(2).Value)
                Case 1 To 3
                Case Else : artikelaltversandaendernbutton.Visible = True
            End Select
        End If
    End Sub

    Private Sub ShippingEditVisibilityHandler11(ByVal sender As Object, ByVal e As System.EventArgs) Handles artikelaltversand08cb.CheckedChanged
        If AutoRefresh = True Then
            Select Case CLng(artikelaltversandgruppengrid.SelectedRows(0).Cells(2).Value)
                Case 1 To 3
                Case Else : artikelaltversandaendernbutton.Visible = True
            End Select
        End If
    End Sub

    Private Sub ShippingEditVisibilityHandler12(ByVal sender As Object, ByVal e As System.EventArgs) Handles artikelaltversand09cb.CheckedChanged
        If AutoRefresh = True Then
            Select Case CLng(artikelaltversandgruppengrid.SelectedRows(0).Cells(2).Value)
                Case 1 To 3
                Case Else : artikelaltversandaendernbutton.Visible = True
            End Select
        End If
    End Sub

    Private Sub ShippingEditVisibilityHandler13(ByVal sender As Object, ByVal e As System.EventArgs) Handles artikelaltversand10cb.CheckedChanged
        If AutoRefresh = True Then
            Select Case CLng(artikelaltversandgruppengrid.SelectedRows(0).Cells(2).Value)
                Case 1 To 3
                Case Else : artikelaltversandaendernbutton.Visible = True
            End Select
        End If
    End Sub

    Private Sub ShippingEditVisibilityHandler14(ByVal sender As Object, ByVal e As System.EventArgs) Handles artikelaltversand11cb.CheckedChanged
        If AutoRefresh = True Then
            Select Case CLng(artikelaltversandgruppengrid.SelectedRows(0).Cells(2).Value)
                Case 1 To 3
                Case Else : artikelaltversandaendernbutton.Visible = True
            End Select
        End If
    End Sub

    ''' <summary>
    ''' This is the last handler, for flag box 12. A new flag box needs its own handler like this
    ''' one to show the save button when it changes.
    ''' </summary>
    Private Sub ShippingEditVisibilityHandler15(ByVal sender As Object, ByVal e As System.EventArgs) Handles artikelaltversand12cb.CheckedChanged
        If AutoRefresh = True Then
            Select Case CLng(artikelaltversandgruppengrid.SelectedRows(0).Cells(2).Value)
                Case 1 To 3
                Case Else : artikelaltversandaendernbutton.Visible = True
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The details are loaded first and the edit button is hidden afterwards.
    ''' LoadArticleGroupDetails sets it Visible for most names, so reversing the order would leave
    ''' it showing right after a selection change.
    ''' </summary>
    Private Sub OnArticleGroupSelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles artikelaltartikelgruppengrid.SelectionChanged
        LoadArticleGroupDetails()


        artikelaltartikelgruppenaendernbutton.Visible = False
    End Sub

    ''' <summary>
    ''' This reads SelectedCells by position: it expects the name at index 0 and the two flags at 2
    ''' and 3 of the selected cells, not of the columns.
    ''' </summary>
    Public Sub LoadArticleGroupDetails()
        ' Any exception, such as no selection or a flag cell that cannot be compared with True,
        ' ends the block silently. Controls set before that point keep their new values, later
        ' ones keep their old values, and ResetSearchBox still runs.
        Try


            artikelaltartikelgruppennametb.Text = CStr(artikelaltartikelgruppengrid.SelectedCells(0).Value)
            ' Each flag cell decides one check box: True checks it, and any other value clears it.
            If artikelaltartikelgruppengrid.SelectedCells(2).Value = True Then
                artikelaltartikelgruppenmrabattcb.Checked = True
            Else
                artikelaltartikelgruppenmrabattcb.Checked = False
            End If
            If artikelaltartikelgruppengrid.SelectedCells(3).Value = True Then
                artikelaltartikelgruppenarabattcb.Checked = True
            Else
                artikelaltartikelgruppenarabattcb.Checked = False
            End If

            ' This restores the edit state that StartNewArticleGroup replaces. The new button
            ' reappears, and the two buttons get the gy and gz texts with the disk and bin images
            ' instead of the save and cancel setup.
            artikelaltartikelgruppenneubutton.Visible = True
            artikelaltartikelgruppenaendernbutton.Text = App.Resources.Resources2.gy
            artikelaltartikelgruppenloeschenbutton.Text = App.Resources.Resources2.gz
            artikelaltartikelgruppenaendernbutton.Values.Image = App.Resources.Resources2.disk
            artikelaltartikelgruppenloeschenbutton.Values.Image = App.Resources.Resources2.bin
            Dim pcname As String = CStr(artikelaltartikelgruppengrid.SelectedCells(0).Value.ToString)
            ' Group names equal to Resources2.dl or dm hide both the edit and delete buttons,
            ' while every other name shows them. Those two groups therefore cannot be changed or
            ' deleted from here.
            Select Case pcname
                Case App.Resources.Resources2.dl, App.Resources.Resources2.dm
                    artikelaltartikelgruppenaendernbutton.Visible = False
                    artikelaltartikelgruppenloeschenbutton.Visible = False

                Case Else
                    artikelaltartikelgruppenaendernbutton.Visible = True
                    artikelaltartikelgruppenloeschenbutton.Visible = True

            End Select
        Catch ex As Exception
        End Try
        FormDataLoader.ResetSearchBox()
    End Sub

    ''' <summary>
    ''' This switches the group editor into entry mode. The fields are reset, the grid is disabled,
    ''' and the buttons become save and cancel.
    ''' </summary>
    Private Sub StartNewArticleGroup(ByVal sender As Object, ByVal e As System.EventArgs) Handles artikelaltartikelgruppenneubutton.Click
        FormDataLoader.ResetSearchBox()
        artikelaltartikelgruppenneubutton.Visible = False
        ' The name box gets the ll resource text and both flags are cleared, whatever the previous
        ' group held.
        artikelaltartikelgruppennametb.Text = App.Resources.Resources2.ll
        artikelaltartikelgruppenmrabattcb.Checked = False
        artikelaltartikelgruppenarabattcb.Checked = False
        ' The grid stays disabled until other code enables it again, so the user cannot pick
        ' another row and have LoadArticleGroupDetails overwrite the entry.
        artikelaltartikelgruppengrid.Enabled = False
        artikelaltartikelgruppenloeschenbutton.Visible = True
        artikelaltartikelgruppenaendernbutton.Visible = True
        ' This button gets a literal save text here, while LoadArticleGroupDetails gives it
        ' Resources2.gy. The delete button gets gu with the cancel image.
        artikelaltartikelgruppenaendernbutton.Text = "Speichern"
        artikelaltartikelgruppenloeschenbutton.Text = App.Resources.Resources2.gu
        artikelaltartikelgruppenaendernbutton.Values.Image = App.Resources.Resources2.disk
        artikelaltartikelgruppenloeschenbutton.Values.Image = App.Resources.Resources2.cancel
        ' Focus goes to the name box last, after the buttons are set, so typing can start at once.
        artikelaltartikelgruppennametb.Focus()
    End Sub
End Class
