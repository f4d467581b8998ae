Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit

Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clicking the label opens a colour dialog, and the label's own BackColor stores the chosen
    ''' colour. On OK the article chart is redrawn first and the report settings are saved after it.
    ''' Cancelling the dialog leaves the label, the chart and the saved settings unchanged.
    ''' </summary>
    Private Sub PickTextColor(sender As Object, e As EventArgs) Handles diagavaschriftlab.Click
        Dim cd As New ColorDialog()
        ' AllowFullOpen lets the user open the custom-colour part of the dialog as well as pick
        ' from the basic palette.
        cd.AllowFullOpen = True

        ' Wenn der Nutzer auf "OK" klickt
        ' wird der Hintergrund des Labels mit 
        ' der ausgewählten Farbe eingefärbt
        If cd.ShowDialog() = DialogResult.OK Then
            diagavaschriftlab.BackColor = cd.Color
            DrawArticleChart()
            SaveReportSettings()
        End If
    End Sub

    ''' <summary>
    ''' Works the same way as PickTextColor, but for the background label: the chosen colour is kept
    ''' as that label's BackColor, then the chart is redrawn and the settings are saved.
    ''' </summary>
    Private Sub PickBackgroundColor2(sender As Object, e As EventArgs) Handles diagavahintergrundlab.Click
        Dim cd As New ColorDialog()
        cd.AllowFullOpen = True

        ' Wenn der Nutzer auf "OK" klickt
        ' wird der Hintergrund des Labels mit 
        ' der ausgewählten Farbe eingefärbt
        If cd.ShowDialog() = DialogResult.OK Then
            diagavahintergrundlab.BackColor = cd.Color
            DrawArticleChart()
            SaveReportSettings()
        End If
    End Sub

    ''' <summary>
    ''' AutoRefresh is a form-wide flag. LoadCustomerDetails sets it to False while it fills
    ''' controls in code. While it is False, a change of this article combo neither redraws the
    ''' chart nor saves the settings, so only changes made with the flag True are acted on.
    ''' </summary>
    Private Sub RefreshViewOne(sender As Object, e As EventArgs) Handles diagavaartikelnummer1combo.SelectedIndexChanged
        If AutoRefresh = True Then
            DrawArticleChart()
            SaveReportSettings()
        End If
    End Sub


    ''' <summary>
    ''' Same guard and the same redraw-then-save order as RefreshViewOne. The four handlers differ
    ''' only in which article combo they handle.
    ''' </summary>
    Private Sub RefreshViewTwo(sender As Object, e As EventArgs) Handles diagavaartikelnummer2combo.SelectedIndexChanged
        If AutoRefresh = True Then
            DrawArticleChart()
            SaveReportSettings()
        End If
    End Sub

    Private Sub RefreshViewThree(sender As Object, e As EventArgs) Handles diagavaartikelnummer3combo.SelectedIndexChanged
        If AutoRefresh = True Then
            DrawArticleChart()
            SaveReportSettings()
        End If
    End Sub

    Private Sub RefreshViewFour(sender As Object, e As EventArgs) Handles diagavaartikelnummer4combo.SelectedIndexChanged
        If AutoRefresh = True Then
            DrawArticleChart()
            SaveReportSettings()
        End If
    End Sub

    ''' <summary>
    ''' The search box is reset first. Then the InvoiceChartForm default instance is shown, and its
    ''' CloseWindow is called right after Show returns.
    ''' </summary>
    Private Sub OpenArticleCompareCountDialog(sender As Object, e As EventArgs) Handles diagavadruckenbutton.Click
        ResetSearchBox()
        InvoiceChartForm.Show()
        InvoiceChartForm.CloseWindow()
    End Sub

    ''' <summary>
    ''' Hides the master-data panel and calls EnableRibbon, so leaving the panel always goes
    ''' together with re-enabling the ribbon.
    ''' </summary>
    Private Sub HideMasterDataPanel(sender As Object, e As EventArgs) Handles ButtonSpecHeaderGroup8.Click
        stammdatenpanel.Visible = False
        EnableRibbon()
    End Sub

    ''' <summary>
    ''' Show opens the search form without blocking and returns at once. Disabling this form first
    ''' is what stops input here while the search form is open. This method does not set Enabled
    ''' back to True.
    ''' </summary>
    Private Sub OpenSearchDialogOne(sender As Object, e As EventArgs) Handles KryptonButton73.Click
        Me.Enabled = False
        ResetSearchBox()
        CustomerSearchForm2.Show()
    End Sub

    ''' <summary>
    ''' Each of the four save buttons follows the same order: reset the search box, run
    ''' NormalizeInvoiceFields, save its own section, then hide its button. The button's visibility
    ''' acts as that section's unsaved-changes marker, set by the TextChanged handlers further down.
    ''' If the save call throws, the hiding line is not reached and the button stays visible.
    ''' </summary>
    Private Sub SaveCompanyData(sender As Object, e As EventArgs) Handles sdfirmaspeichernbutton.Click
        ResetSearchBox()
        NormalizeInvoiceFields()
        SaveInvoiceTexts()
        sdfirmaspeichernbutton.Visible = False
    End Sub

    ''' <summary>
    ''' Dunning section: same sequence, saving through SaveReminderTexts and clearing the dunning
    ''' marker button.
    ''' </summary>
    Private Sub SaveDunningData(sender As Object, e As EventArgs) Handles sdmahnwesenspeichernbutton.Click
        ResetSearchBox()
        NormalizeInvoiceFields()
        SaveReminderTexts()
        sdmahnwesenspeichernbutton.Visible = False
    End Sub

    ''' <summary>
    ''' Discount section: same sequence, saving through SaveDiscountsAndAccounts.
    ''' </summary>
    Private Sub SaveDiscountData(sender As Object, e As EventArgs) Handles sdrabattespeichernbutton.Click
        ResetSearchBox()
        NormalizeInvoiceFields()
        SaveDiscountsAndAccounts()
        sdrabattespeichernbutton.Visible = False
    End Sub

    ''' <summary>
    ''' Standard-text section: same sequence, saving through SaveStandardTexts.
    ''' </summary>
    Private Sub SaveTextData(sender As Object, e As EventArgs) Handles sdtextespeichernbutton.Click
        ResetSearchBox()
        NormalizeInvoiceFields()
        SaveStandardTexts()
        sdtextespeichernbutton.Visible = False
    End Sub


    ''' <summary>
    ''' The confirmation group is shown only while the checkbox is ticked. Inside it, the customer
    ''' number, name and address labels are shown only when CustomerNumberLabel holds text, that is,
    ''' when a customer has been loaded into it. Unticking hides the group but leaves the label
    ''' texts as they were.
    ''' </summary>
    Private Sub UpdateContactPanelVisibility(sender As Object, e As EventArgs) Handles ConfirmationCheckBox.CheckedChanged
        If ConfirmationCheckBox.Checked = True Then
            ConfirmationGroup.Visible = True
            If CustomerNumberLabel.Text = "" Then
                CustomerNumberLabel.Visible = False
                kgadr1lab.Visible = False
                kgadr2lab.Visible = False
                kgname1lab.Visible = False
                kgname2lab.Visible = False
            Else
                CustomerNumberLabel.Visible = True
                kgadr1lab.Visible = True
                kgadr2lab.Visible = True
                kgname1lab.Visible = True
                kgname2lab.Visible = True
            End If
        Else
            ConfirmationGroup.Visible = False
        End If

        ' The edit button appears only when AutoRefresh is True and the cancel button is hidden. A
        ' visible cancel button means new-entry mode (BeginNewEntry), where the save button is
        ' used instead. `And` evaluates both operands, which has no side effect here.
        If AutoRefresh = True And kgabbrechenbutton.Visible = False Then
            kgaendernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Fills the detail area from the selected grid row. Cell 1 gives the name, and cell 2 gives
    ''' the linked customer number, where empty means no link. AutoRefresh is False during the fill,
    ''' so the TextChanged and CheckedChanged handlers fired by these assignments do not show the
    ''' edit button. The flag is set back at the end, after success or after a failure passed to
    ''' ReportError.
    ''' </summary>
    Private Sub LoadCustomerDetails(sender As Object, e As EventArgs) Handles kggrid.SelectionChanged
        AutoRefresh = False
        Try
            Dim reading As SqlDataReader
            Dim myConnection As New SqlConnection
            Dim sqlConB As New Data.SqlClient.SqlConnectionStringBuilder

            sqlConB.DataSource = ServerName
            sqlConB.InitialCatalog = DatabaseName
            sqlConB.IntegratedSecurity = False
            sqlConB.UserID = UserName
            sqlConB.Password = Password
            myConnection.ConnectionString = sqlConB.ConnectionString
            myConnection.Open()
            ' With no row selected, the detail group and the delete and edit buttons are hidden,
            ' and no field is read.
            If kggrid.SelectedRows.Count = 0 Then
                kgdatengroup.Visible = False
                kgloeschenbutton.Visible = False
                kgaendernbutton.Visible = False
            Else
                kgdatengroup.Visible = True
                kgloeschenbutton.Visible = True
                ' Edit is hidden again on every new selection. It reappears only through the
                ' handlers guarded by AutoRefresh, that is, after the user changes the name or the
                ' checkbox.
                kgaendernbutton.Visible = False
                CustomerNameTextBox.Text = kggrid.SelectedCells.Item(1).Value.ToString
                If kggrid.SelectedCells.Item(2).Value.ToString = "" Then
                    ConfirmationCheckBox.Checked = False
                Else
                    ConfirmationCheckBox.Checked = True
                    ' Looks up the linked customer by its number. The While loop overwrites the
                    ' labels for each row read, so if several rows match, the last one's values
                    ' remain.
                    Dim sqlcom As New SqlCommand("SELECT * FROM Kunden WHERE HAUPTNUMMER = '" & kggrid.SelectedCells.Item(2).Value.ToString & StringDecoder.Decode("&"), myConnection)
                    reading = sqlcom.ExecuteReader
                    While reading.Read
                        kgname1lab.Text = reading(StringDecoder.Decode("jŢɯͤ")).ToString
                        kgname2lab.Text = reading("VORNAME").ToString
                        kgadr1lab.Text = reading("strasse").ToString
                        ' The second address line is built from three customer columns joined by
                        ' fixed separators returned by StringDecoder.
                        kgadr2lab.Text = reading(StringDecoder.Decode("oũɻ")).ToString & StringDecoder.Decode("#įȡ") & reading(StringDecoder.Decode("sŮɻ")).ToString & StringDecoder.Decode("!") & reading(StringDecoder.Decode("lŰɵ")).ToString
                        CustomerNumberLabel.Text = reading("HAUPTNUMMER").ToString
                    End While
                    ' The reader is closed before the next step; it must be closed before any
                    ' further command runs on the same connection.
                    reading.Close()
                    ' The same visibility rule as in UpdateContactPanelVisibility is repeated
                    ' here. That handler already ran when Checked was set to True above, which was
                    ' before the labels held this row's data.
                    If CustomerNumberLabel.Text = "" Then
                        CustomerNumberLabel.Visible = False
                        kgadr1lab.Visible = False
                        kgadr2lab.Visible = False
                        kgname1lab.Visible = False
                        kgname2lab.Visible = False
                    Else
                        CustomerNumberLabel.Visible = True
                        kgadr1lab.Visible = True
                        kgadr2lab.Visible = True
                        kgname1lab.Visible = True
                        kgname2lab.Visible = True
                    End If
                End If
            End If
            myConnection.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try
        AutoRefresh = True
    End Sub

    ''' <summary>
    ''' The connection is opened before the Yes/No prompt. On Yes, the group is deleted by the id in
    ''' cell 0. Then every Kunden row whose kundengruppe held that id is set to NULL, so no customer
    ''' still points at the removed group. Finally the grid is reloaded. The two statements run as
    ''' separate commands. Answering No only closes the connection.
    ''' </summary>
    Private Sub DeleteSelectedEntry(sender As Object, e As EventArgs) Handles kgloeschenbutton.Click
        ResetSearchBox()
        Try
            Dim myConnection As New SqlConnection
            Dim sqlConB As New Data.SqlClient.SqlConnectionStringBuilder
            Dim sqlcom As SqlCommand
            Dim str As String
            sqlConB.DataSource = ServerName
            sqlConB.InitialCatalog = DatabaseName
            sqlConB.IntegratedSecurity = False
            sqlConB.UserID = UserName
            sqlConB.Password = Password
            myConnection.ConnectionString = sqlConB.ConnectionString
            myConnection.Open()
            If (KryptonMessageBox.Show("", "!", MessageBoxButtons.YesNo) = DialogResult.Yes) Then
                sqlcom = New SqlCommand("DELETE FROM kundengruppe WHERE id = @id", myConnection)
                sqlcom.Parameters.AddWithValue("@id", kggrid.SelectedCells.Item(0).Value.ToString)
                str = sqlcom.ExecuteNonQuery
                sqlcom = New SqlCommand("UPDATE Kunden SET kundengruppe = NULL WHERE kundengruppe = @id", myConnection)
                sqlcom.Parameters.AddWithValue("@id", kggrid.SelectedCells.Item(0).Value.ToString)
                str = sqlcom.ExecuteNonQuery
                LoadCustomerGrid()
            End If
            myConnection.Close()

        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' A name change shows the edit button under the same AutoRefresh and cancel-button guard as
    ''' the checkbox handler.
    ''' </summary>
    Private Sub EnableEditButtonIfReady(sender As Object, e As EventArgs) Handles CustomerNameTextBox.TextChanged
        If AutoRefresh = True And kgabbrechenbutton.Visible = False Then
            kgaendernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as OpenSearchDialogOne, using CustomerSearchForm3: this form is disabled while
    ''' the search form is open, and this method does not re-enable it.
    ''' </summary>
    Private Sub OpenSearchDialogTwo(sender As Object, e As EventArgs) Handles kgsuchbutton.Click
        ResetSearchBox()
        Me.Enabled = False
        CustomerSearchForm3.Show()
    End Sub

    ''' <summary>
    ''' Switches to new-entry mode: the grid is hidden, cancel and save are shown, and new, edit and
    ''' delete are hidden. The cancel button is made visible before the name and checkbox are
    ''' cleared. As a result, the TextChanged and CheckedChanged handlers fired by clearing them see
    ''' it and do not show the edit button. Clearing the checkbox also hides the confirmation group.
    ''' </summary>
    Private Sub BeginNewEntry(sender As Object, e As EventArgs) Handles kgneubutton.Click
        ResetSearchBox()
        kggrid.Visible = False
        kgdatengroup.Visible = True
        kgaendernbutton.Visible = False
        kgneubutton.Visible = False
        kgloeschenbutton.Visible = False
        kgabbrechenbutton.Visible = True
        kgspeichernbutton.Visible = True
        CustomerNameTextBox.Text = ""
        ConfirmationCheckBox.Checked = False
        CustomerNameTextBox.Select()
    End Sub

    ''' <summary>
    ''' Leaves new-entry mode by restoring the grid and the new button, hiding cancel and save, and
    ''' reloading the grid from the database.
    ''' </summary>
    Private Sub CancelEdit(sender As Object, e As EventArgs) Handles kgabbrechenbutton.Click
        ResetSearchBox()
        kggrid.Visible = True
        kgabbrechenbutton.Visible = False
        kgspeichernbutton.Visible = False
        kgneubutton.Visible = True
        LoadCustomerGrid()
    End Sub

    ''' <summary>
    ''' When focus leaves the name box, its text is passed through RemoveAmpersands. This happens
    ''' before either save handler reads it.
    ''' </summary>
    Private Sub FormatNameText(sender As Object, e As EventArgs) Handles CustomerNameTextBox.Leave
        CustomerNameTextBox.Text = RemoveAmpersands(CustomerNameTextBox.Text)
    End Sub

    ''' <summary>
    ''' Inserts a new group after a duplicate-name check. If COUNT(*) finds the name already in use,
    ''' only a message box appears and nothing is inserted. In both branches the form afterwards
    ''' leaves new-entry mode and reloads the grid.
    ''' </summary>
    Private Sub SaveEntry(sender As Object, e As EventArgs) Handles kgspeichernbutton.Click
        ResetSearchBox()
        Try
            Dim myConnection As New SqlConnection
            Dim sqlConB As New Data.SqlClient.SqlConnectionStringBuilder
            Dim sqlcom As SqlCommand
            Dim str As String
            sqlConB.DataSource = ServerName
            sqlConB.InitialCatalog = DatabaseName
            sqlConB.IntegratedSecurity = False
            sqlConB.UserID = UserName
            sqlConB.Password = Password
            myConnection.ConnectionString = sqlConB.ConnectionString
            myConnection.Open()
            sqlcom = New SqlCommand("SELECT COUNT(*) FROM kundengruppe WHERE name = '" & CustomerNameTextBox.Text & StringDecoder.Decode("&"), myConnection)
            ' ExecuteScalar returns an Object. The comparison with 0 is resolved at run time
            ' against the returned count.
            If sqlcom.ExecuteScalar > 0 Then
                KryptonMessageBox.Show("", "!", MessageBoxButtons.OK)
            Else
                ' Hidden customer labels mean no customer has been loaded. The checkbox is then
                ' forced off, so the group is inserted without an abwerbender value. Unticking
                ' also fires UpdateContactPanelVisibility.
                If CustomerNumberLabel.Visible = False Then
                    ConfirmationCheckBox.Checked = False
                End If
                If ConfirmationCheckBox.Checked = True Then
                    ' This lookup command is executed inside the expression on the next line. The
                    ' right-hand side is evaluated before sqlcom is reassigned, so the SELECT runs
                    ' first and its scalar becomes the abwerbender value. If no customer matches,
                    ' ExecuteScalar returns Nothing and .ToString throws. The Catch then reports
                    ' it and the form stays in new-entry mode.
                    sqlcom = New SqlCommand("SELECT HAUPTNUMMER FROM Kunden WHERE HAUPTNUMMER = '" & CustomerNumberLabel.Text & StringDecoder.Decode("&"), myConnection)
                    sqlcom = New SqlCommand("INSERT INTO kundengruppe (name, abwerbender) VALUES ('" & CustomerNameTextBox.Text & StringDecoder.Decode("%ĭ") & sqlcom.ExecuteScalar.ToString & StringDecoder.Decode("("), myConnection)
                    str = sqlcom.ExecuteNonQuery
                Else
                    sqlcom = New SqlCommand("INSERT INTO kundengruppe (name) VALUES ('" & CustomerNameTextBox.Text & StringDecoder.Decode("%Ĩ"), myConnection)
                    str = sqlcom.ExecuteNonQuery
                End If
            End If
            myConnection.Close()
            kggrid.Visible = True
            kgabbrechenbutton.Visible = False
            kgspeichernbutton.Visible = False
            kgneubutton.Visible = True
            LoadCustomerGrid()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates the selected group, identified by the id in cell 0, which is read as a Long before
    ''' the connection opens. The duplicate check excludes the group's own id. Saving an unchanged
    ''' name therefore passes, while taking another group's name is refused with a message box.
    ''' </summary>
    Private Sub SaveAndReselectRow(sender As Object, e As EventArgs) Handles kgaendernbutton.Click
        ResetSearchBox()
        Try
            Dim myConnection As New SqlConnection()
            Dim sqlConB As New Data.SqlClient.SqlConnectionStringBuilder()
            Dim sqlcom As SqlCommand
            Dim CNRGRID As Long
            Dim str As String
            Dim rowi As DataGridViewRow
            CNRGRID = kggrid.SelectedCells.Item(0).Value
            sqlConB.DataSource = ServerName
            sqlConB.InitialCatalog = DatabaseName
            sqlConB.IntegratedSecurity = False
            sqlConB.UserID = UserName
            sqlConB.Password = Password
            myConnection.ConnectionString = sqlConB.ConnectionString
            myConnection.Open()
            sqlcom = New SqlCommand("SELECT COUNT(*) FROM kundengruppe WHERE name = @name AND id <> @id", myConnection)
            sqlcom.Parameters.AddWithValue("@name", CustomerNameTextBox.Text)
            sqlcom.Parameters.AddWithValue("@id", CNRGRID)
            If sqlcom.ExecuteScalar > 0 Then
                KryptonMessageBox.Show("", "!", MessageBoxButtons.OK)
            Else
                ' With the box ticked, the customer number is checked against Kunden, and the
                ' stored number comes from that lookup. If it is not found, ExecuteScalar returns
                ' Nothing and ToString throws into the Catch. With the box unticked, abwerbender
                ' is written as an empty string.
                If ConfirmationCheckBox.Checked = True Then
                    sqlcom = New SqlCommand("SELECT HAUPTNUMMER FROM Kunden WHERE HAUPTNUMMER = '" & CustomerNumberLabel.Text & StringDecoder.Decode("&"), myConnection)
                    Dim abwerbender As String = sqlcom.ExecuteScalar.ToString
                    sqlcom = New SqlCommand("UPDATE kundengruppe SET name = @name, abwerbender = @abwerbender WHERE id = @id", myConnection)
                    sqlcom.Parameters.AddWithValue("@name", CustomerNameTextBox.Text)
                    sqlcom.Parameters.AddWithValue("@abwerbender", abwerbender)
                    sqlcom.Parameters.AddWithValue("@id", CNRGRID)
                    str = sqlcom.ExecuteNonQuery
                Else
                    sqlcom = New SqlCommand("UPDATE kundengruppe SET name = @name, abwerbender = '' WHERE id = @id", myConnection)
                    sqlcom.Parameters.AddWithValue("@name", CustomerNameTextBox.Text)
                    sqlcom.Parameters.AddWithValue("@id", CNRGRID)
                    str = sqlcom.ExecuteNonQuery
                End If
            End If
            myConnection.Close()
            kggrid.Visible = True
            kgabbrechenbutton.Visible = False
            kgspeichernbutton.Visible = False
            kgneubutton.Visible = True
            ' Reloading rebuilds the grid rows, so the previous selection is lost. The loop that
            ' follows selects the row whose id equals the edited id again. Each cell value goes
            ' through CLng for the comparison.
            LoadCustomerGrid()
            For Each rowi In kggrid.Rows
                If CLng(rowi.Cells(0).Value) = CNRGRID Then
                    rowi.Selected = True
                End If
            Next
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Every TextChanged handler in this group shows the company save button, marking that section
    ''' as changed. With AutoRefresh False the change is not treated as an edit. SaveCompanyData
    ''' hides the button again after saving.
    ''' </summary>
    Private Sub ShowCompanySaveButtonOne(sender As Object, e As EventArgs) Handles KryptonTextBox2.TextChanged
        If AutoRefresh = True Then
            sdfirmaspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowCompanySaveButtonTwo(sender As Object, e As EventArgs) Handles KryptonTextBox3.TextChanged
        If AutoRefresh = True Then
            sdfirmaspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowCompanySaveButtonThree(sender As Object, e As EventArgs) Handles KryptonTextBox4.TextChanged
        If AutoRefresh = True Then
            sdfirmaspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowCompanySaveButtonFour(sender As Object, e As EventArgs) Handles KryptonTextBox1.TextChanged
        If AutoRefresh = True Then
            sdfirmaspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowCompanySaveButtonFive(sender As Object, e As EventArgs) Handles KryptonTextBox5.TextChanged
        If AutoRefresh = True Then
            sdfirmaspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowCompanySaveButtonSix(sender As Object, e As EventArgs) Handles KryptonTextBox6.TextChanged
        If AutoRefresh = True Then
            sdfirmaspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowCompanySaveButtonSeven(sender As Object, e As EventArgs) Handles KryptonTextBox13.TextChanged
        If AutoRefresh = True Then
            sdfirmaspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Has no Handles clause. It marks the master-data panel heading as changed by appending one
    ''' asterisk. The EndsWith check keeps it to a single mark, so a heading "Daten" becomes
    ''' "Daten*" on the first call and stays "Daten*" on later calls.
    ''' </summary>
    Private Sub AppendHeadingSuffixOne(sender As Object, e As EventArgs)
        If AutoRefresh = True Then
            If Not stammdatenpanel.ValuesPrimary.Heading.EndsWith("*") Then
                stammdatenpanel.ValuesPrimary.Heading &= "*"
            End If
        End If
    End Sub

    Private Sub ShowCompanySaveButtonEight(sender As Object, e As EventArgs) Handles KryptonTextBox14.TextChanged
        If AutoRefresh = True Then
            sdfirmaspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Identical to AppendHeadingSuffixOne, including the single-asterisk rule and the AutoRefresh
    ''' guard.
    ''' </summary>
    Private Sub AppendHeadingSuffixTwo(sender As Object, e As EventArgs)
        If AutoRefresh = True Then
            If Not stammdatenpanel.ValuesPrimary.Heading.EndsWith("*") Then
                stammdatenpanel.ValuesPrimary.Heading &= "*"
            End If
        End If
    End Sub

    Private Sub ShowCompanySaveButtonNine(sender As Object, e As EventArgs) Handles KryptonTextBox15.TextChanged
        If AutoRefresh = True Then
            sdfirmaspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Identical to AppendHeadingSuffixOne as well.
    ''' </summary>
    Private Sub AppendHeadingSuffixThree(sender As Object, e As EventArgs)
        If AutoRefresh = True Then
            If Not stammdatenpanel.ValuesPrimary.Heading.EndsWith("*") Then
                stammdatenpanel.ValuesPrimary.Heading &= "*"
            End If
        End If
    End Sub

    ''' <summary>
    ''' The dunning fields follow the same pattern. They show sdmahnwesenspeichernbutton, which
    ''' SaveDunningData hides after saving.
    ''' </summary>
    Private Sub ShowDunningSaveButtonOne(sender As Object, e As EventArgs) Handles KryptonTextBox25.TextChanged
        If AutoRefresh = True Then
            sdmahnwesenspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowDunningSaveButtonTwo(sender As Object, e As EventArgs) Handles KryptonTextBox26.TextChanged
        If AutoRefresh = True Then
            sdmahnwesenspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowDunningSaveButtonThree(sender As Object, e As EventArgs) Handles KryptonTextBox27.TextChanged
        If AutoRefresh = True Then
            sdmahnwesenspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowDunningSaveButtonFour(sender As Object, e As EventArgs) Handles mahntextbox1.TextChanged
        If AutoRefresh = True Then
            sdmahnwesenspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowDunningSaveButtonFive(sender As Object, e As EventArgs) Handles KryptonTextBox29.TextChanged
        If AutoRefresh = True Then
            sdmahnwesenspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowDunningSaveButtonSix(sender As Object, e As EventArgs) Handles KryptonTextBox39.TextChanged
        If AutoRefresh = True Then
            sdmahnwesenspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Not every company-section handler sits next to the others: this one and several further down
    ''' also feed sdfirmaspeichernbutton.
    ''' </summary>
    Private Sub ShowCompanySaveButtonTen(sender As Object, e As EventArgs) Handles KryptonTextBox69.TextChanged
        If AutoRefresh = True Then
            sdfirmaspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowDunningSaveButtonSeven(sender As Object, e As EventArgs) Handles KryptonTextBox28.TextChanged
        If AutoRefresh = True Then
            sdmahnwesenspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowDunningSaveButtonEight(sender As Object, e As EventArgs) Handles mahntextbox2.TextChanged
        If AutoRefresh = True Then
            sdmahnwesenspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowCompanySaveButtonEleven(sender As Object, e As EventArgs) Handles KryptonTextBox89.TextChanged
        If AutoRefresh = True Then
            sdfirmaspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowCompanySaveButtonTwelve(sender As Object, e As EventArgs) Handles KryptonTextBox86.TextChanged
        If AutoRefresh = True Then
            sdfirmaspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowCompanySaveButtonThirteen(sender As Object, e As EventArgs) Handles KryptonTextBox85.TextChanged
        If AutoRefresh = True Then
            sdfirmaspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowCompanySaveButtonFourteen(sender As Object, e As EventArgs) Handles KryptonTextBox87.TextChanged
        If AutoRefresh = True Then
            sdfirmaspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowCompanySaveButtonFifteen(sender As Object, e As EventArgs) Handles KryptonTextBox84.TextChanged
        If AutoRefresh = True Then
            sdfirmaspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowCompanySaveButtonSixteen(sender As Object, e As EventArgs) Handles KryptonTextBox83.TextChanged
        If AutoRefresh = True Then
            sdfirmaspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowCompanySaveButtonSeventeen(sender As Object, e As EventArgs) Handles KryptonTextBox88.TextChanged
        If AutoRefresh = True Then
            sdfirmaspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowCompanySaveButtonEighteen(sender As Object, e As EventArgs) Handles KryptonTextBox91.TextChanged
        If AutoRefresh = True Then
            sdfirmaspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' The discount fields, including the Skonto percent and days boxes below, mark the discount
    ''' section through sdrabattespeichernbutton.
    ''' </summary>
    Private Sub ShowDiscountSaveButtonOne(sender As Object, e As EventArgs) Handles KryptonTextBox44.TextChanged
        If AutoRefresh = True Then
            sdrabattespeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowDiscountSaveButtonTwo(sender As Object, e As EventArgs) Handles KryptonTextBox67.TextChanged
        If AutoRefresh = True Then
            sdrabattespeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowDiscountSaveButtonThree(sender As Object, e As EventArgs) Handles KryptonTextBox60.TextChanged
        If AutoRefresh = True Then
            sdrabattespeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowDiscountSaveButtonFour(sender As Object, e As EventArgs) Handles KryptonTextBox46.TextChanged
        If AutoRefresh = True Then
            sdrabattespeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowDiscountSaveButtonFive(sender As Object, e As EventArgs) Handles KryptonTextBox45.TextChanged
        If AutoRefresh = True Then
            sdrabattespeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowCompanySaveButtonNineteen(sender As Object, e As EventArgs) Handles KryptonTextBox57.TextChanged
        If AutoRefresh = True Then
            sdfirmaspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Both the Rücklast text boxes belong to the dunning section, not to the discounts.
    ''' </summary>
    Private Sub ShowDunningSaveButtonNine(sender As Object, e As EventArgs) Handles stammdatenruecklasttb.TextChanged
        If AutoRefresh = True Then
            sdmahnwesenspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowDunningSaveButtonTen(sender As Object, e As EventArgs) Handles stammdatenruecklastzztb.TextChanged
        If AutoRefresh = True Then
            sdmahnwesenspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowDiscountSaveButtonSix(sender As Object, e As EventArgs) Handles KryptonTextBox68.TextChanged
        If AutoRefresh = True Then
            sdrabattespeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowDiscountSaveButtonSeven(sender As Object, e As EventArgs) Handles stammskontoprozenttb.TextChanged
        If AutoRefresh = True Then
            sdrabattespeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowDiscountSaveButtonEight(sender As Object, e As EventArgs) Handles stammskontotagetb.TextChanged
        If AutoRefresh = True Then
            sdrabattespeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' The rich-text boxes for the upper and lower invoice and delivery-note texts mark the
    ''' standard-text section through sdtextespeichernbutton.
    ''' </summary>
    Private Sub ShowTextSaveButtonOne(sender As Object, e As EventArgs) Handles rgneutextobenrtb.TextChanged
        If AutoRefresh = True Then
            sdtextespeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowTextSaveButtonTwo(sender As Object, e As EventArgs) Handles rgneutextuntenrtb.TextChanged
        If AutoRefresh = True Then
            sdtextespeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowTextSaveButtonThree(sender As Object, e As EventArgs) Handles rglstextobenrtb.TextChanged
        If AutoRefresh = True Then
            sdtextespeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowTextSaveButtonFour(sender As Object, e As EventArgs) Handles rglstextuntenrtb.TextChanged
        If AutoRefresh = True Then
            sdtextespeichernbutton.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' The last rich-text box marks the same standard-text section as the four above it.
    ''' </summary>
    Private Sub ShowTextSaveButtonFive(sender As Object, e As EventArgs) Handles ListRbTopRichBox.TextChanged
        If AutoRefresh = True Then
            sdtextespeichernbutton.Visible = True
        End If
    End Sub

End Class
