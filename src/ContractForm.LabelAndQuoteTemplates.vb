Imports System.Data.SqlClient

Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs when the temp directory box loses focus. It strips ampersands with RemoveAmpersands and
    ''' then removes every trailing backslash, so the stored path never ends in a separator.
    ''' </summary>
    Private Sub TrimTempDirText(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctempdirtb.Leave

        ctempdirtb.Text = FormDataLoader.RemoveAmpersands(ctempdirtb.Text)
        ' This is a loop rather than a single trim, so repeated separators are all removed.
        ' "C:\temp\\" becomes "C:\temp", a lone "\" becomes an empty string, and an empty box
        ' skips the loop entirely.
        While ctempdirtb.Text.EndsWith("\")
            ctempdirtb.Text = ctempdirtb.Text.Substring(0, ctempdirtb.Text.Length - 1)
        End While

    End Sub

    ''' <summary>
    ''' Applies the same cleanup as the temp directory box to the Word template path when it loses
    ''' focus. Ampersand removal runs first, then trailing backslashes are removed.
    ''' </summary>
    Private Sub TrimWordTemplateText(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cwordvorlagetb.Leave

        cwordvorlagetb.Text = FormDataLoader.RemoveAmpersands(cwordvorlagetb.Text)
        ' Runs on the text already returned by RemoveAmpersands, so any backslash that call leaves
        ' at the end is removed here.
        While cwordvorlagetb.Text.EndsWith("\")
            cwordvorlagetb.Text = cwordvorlagetb.Text.Substring(0, cwordvorlagetb.Text.Length - 1)
        End While

    End Sub


    ''' <summary>
    ''' The mail sender, server, user and password boxes get only the RemoveAmpersands pass on focus
    ''' loss. Unlike the two path boxes above, they get no backslash trimming.
    ''' </summary>
    Private Sub TrimMailSenderText(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmailsendertb.Leave

        cmailsendertb.Text = FormDataLoader.RemoveAmpersands(cmailsendertb.Text)

    End Sub
    ''' <summary>
    ''' The mail server box gets the same single cleanup step when focus leaves it.
    ''' </summary>
    Private Sub TrimMailServerText(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmailservertb.Leave

        cmailservertb.Text = FormDataLoader.RemoveAmpersands(cmailservertb.Text)

    End Sub
    ''' <summary>
    ''' The mail user box is cleaned the same way, and its text is replaced in place.
    ''' </summary>
    Private Sub TrimMailUserText(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmailusertb.Leave

        cmailusertb.Text = FormDataLoader.RemoveAmpersands(cmailusertb.Text)

    End Sub
    ''' <summary>
    ''' The password box also goes through RemoveAmpersands. Because the result is written back into
    ''' the box, the user sees the altered value whenever the helper changes it.
    ''' </summary>
    Private Sub TrimMailPasswordText(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmailpasswordtb.Leave

        cmailpasswordtb.Text = FormDataLoader.RemoveAmpersands(cmailpasswordtb.Text)

    End Sub


    ''' <summary>
    ''' Normalises the validity days box on focus loss. The text goes through ExtractDigitsKey and
    ''' CInt, and any result below 1 is written back as "0".
    ''' </summary>
    Private Sub ClampValidityDays(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles aggueltigkeittb.Leave

        Dim wert As String = FormDataLoader.ExtractDigitsKey(aggueltigkeittb.Text)
        ' Values of 1 or more are written back as returned by ExtractDigitsKey, so "14" stays
        ' "14", and anything that converts to 0 or less becomes "0".
        If CInt(wert) < 1 Then
            wert = "0"
        End If
        aggueltigkeittb.Text = wert

    End Sub
    ''' <summary>
    ''' Keeps the maximum row count box between 10 and 50000 on focus loss. The text is reduced by
    ''' ExtractDigitsKey and converted with CInt before both checks.
    ''' </summary>
    Private Sub ClampMaxRows(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaxRangeTextBox.Leave

        Dim wert As String = FormDataLoader.ExtractDigitsKey(MaxRangeTextBox.Text)
        ' The lower bound does not clamp to 10. A value under 10 is replaced with 30, so "7"
        ' becomes "30", while "10" and "1200" stay as they are.
        If CInt(wert) < 10 Then
            wert = "30"
        End If
        ' This check runs on the value that may already have been replaced. "30" never exceeds the
        ' limit, so only large inputs such as "75000" are cut to "50000".
        If CInt(wert) > 50000 Then
            wert = "50000"
        End If
        MaxRangeTextBox.Text = wert

    End Sub

    ''' <summary>
    ''' The customer box for this settings group gets only the ampersand pass on focus loss.
    ''' </summary>
    Private Sub TrimSrCustomerText(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles srkundetb.Leave

        srkundetb.Text = FormDataLoader.RemoveAmpersands(srkundetb.Text)

    End Sub
    ''' <summary>
    ''' The discount box is handled the same way, with no numeric checking here, unlike the two
    ''' clamped boxes above.
    ''' </summary>
    Private Sub TrimSrDiscountText(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles srrabatttb.Leave

        srrabatttb.Text = FormDataLoader.RemoveAmpersands(srrabatttb.Text)

    End Sub


    ''' <summary>
    ''' Switches the detail page shown beside the template grid whenever the grid selection changes.
    ''' Everything is hidden first, then at most one page is shown and its loader called.
    ''' </summary>
    Private Sub ShowTemplatePage(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles druckvorlagengrid.SelectionChanged

        ' Hiding the navigator and all seven pages up front means nothing from the previous
        ' selection stays visible when zero rows or several rows are selected.
        druckvorlagennavigator.Visible = False
        dvpage1.Visible = False
        dvpage2.Visible = False
        dvpage3.Visible = False
        dvpage4.Visible = False
        dvpage5.Visible = False
        dvpage6.Visible = False
        dvpage7.Visible = False

        ' Only a single selected row shows the navigator. The value of the first selected cell
        ' then chooses the page.
        If druckvorlagengrid.SelectedRows.Count = 1 Then

            druckvorlagennavigator.Visible = True

            ' The value-to-page mapping is not in order: "1" is page 1, "3" page 2, "2" page 3,
            ' "5" page 4, "4" page 5, "7" page 6 and "6" page 7. Any other value leaves only the
            ' navigator visible.
            If druckvorlagengrid.SelectedCells(0).Value = "1" Then
                dvpage1.Visible = True
                ' Each branch makes its page visible before calling its loader, and the loader
                ' runs again on every selection change, not once per page.
                FormDataLoader.LoadLabelSettings()
            End If
            If druckvorlagengrid.SelectedCells(0).Value = "3" Then
                dvpage2.Visible = True
                ' Value "3" shows page 2 and loads it through LoadRowSettings, the page whose
                ' inputs are redrawn by DrawRowBars further down.
                FormDataLoader.LoadRowSettings()
            End If
            If druckvorlagengrid.SelectedCells(0).Value = "2" Then
                dvpage3.Visible = True
                FormDataLoader.LoadDvagvFromDatabase()
            End If
            If druckvorlagengrid.SelectedCells(0).Value = "5" Then
                dvpage4.Visible = True
                ' Value "5" shows page 4 and calls LoadSheetA, the page whose inputs further down
                ' are redrawn by RenderSheetA.
                FormDataLoader.LoadSheetA()
            End If
            If druckvorlagengrid.SelectedCells(0).Value = "4" Then
                dvpage5.Visible = True
                FormDataLoader.LoadSheetB()
            End If
            If druckvorlagengrid.SelectedCells(0).Value = "7" Then
                dvpage6.Visible = True
                FormDataLoader.LoadDvrgFromDatabase()
            End If
            If druckvorlagengrid.SelectedCells(0).Value = "6" Then
                dvpage7.Visible = True
                FormDataLoader.LoadDvmFromDatabase()
            End If

        End If

    End Sub
    ''' <summary>
    ''' Writes the label template settings back to the druvo_etiketten row with etw_nr=1. The save
    ''' button is then hidden, which marks that nothing is pending.
    ''' </summary>
    Private Sub SaveLabelSettings(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles druvo_etiketten_speicherbutton.Click

        ' ResetSearchBox runs before any database work, so it takes effect even when the save
        ' later fails.
        FormDataLoader.ResetSearchBox()

        Try
            Dim dbcon As New SqlConnection
            Dim dbcsb As New SqlConnectionStringBuilder
            Dim sql As String
            Dim myCommand As SqlCommand
            sql = ""
            ' The connection uses SQL Server authentication with the form's ServerName,
            ' DatabaseName, UserName and Password, because IntegratedSecurity is set to False.
            dbcsb.DataSource = ServerName
            dbcsb.InitialCatalog = DatabaseName
            dbcsb.IntegratedSecurity = False
            dbcsb.UserID = UserName
            dbcsb.Password = Password
            dbcon.ConnectionString = dbcsb.ConnectionString
            dbcon.Open()
            sql = ""
            ' Six text columns are bound by parameter name. The order is an1, an2, an3, an6, an7,
            ' an4, and SqlClient matches the AddWithValue calls below by name, not by position.
            sql = sql & "UPDATE druvo_etiketten SET etw_an1=@an1"
            sql = sql & ", etw_an2=@an2"
            sql = sql & ", etw_an3=@an3"
            sql = sql & ", etw_an6=@an6"
            sql = sql & ", etw_an7=@an7"
            sql = sql & ", etw_an4=@an4"
            ' The two checkboxes are written into the statement as a literal 1 or 0 rather than as
            ' parameters.
            If druvo_etiketten_absendercb.Checked = True Then
                sql = sql & " ,etw_absender=1"
            Else
                sql = sql & " ,etw_absender=0"
            End If
            If druvo_etiketten_liniecb.Checked = True Then
                sql = sql & " ,etw_linie=1"
            Else
                sql = sql & " ,etw_linie=0"
            End If
            ' Only the settings row etw_nr=1 is targeted. If that row does not exist, the UPDATE
            ' changes zero rows and raises no exception.
            sql = sql & " WHERE etw_nr=1"
            myCommand = New SqlCommand(sql, dbcon)
            ' Each box passes through ReplaceDashesWithSlash before it is stored. Fields d, e and
            ' f map to etw_an6, etw_an7 and etw_an4.
            myCommand.Parameters.AddWithValue("@an1", FormDataLoader.ReplaceDashesWithSlash(druvo_etiketten_tba.Text))
            myCommand.Parameters.AddWithValue("@an2", FormDataLoader.ReplaceDashesWithSlash(druvo_etiketten_tbb.Text))
            myCommand.Parameters.AddWithValue("@an3", FormDataLoader.ReplaceDashesWithSlash(druvo_etiketten_tbc.Text))
            myCommand.Parameters.AddWithValue("@an6", FormDataLoader.ReplaceDashesWithSlash(druvo_etiketten_tbd.Text))
            myCommand.Parameters.AddWithValue("@an7", FormDataLoader.ReplaceDashesWithSlash(druvo_etiketten_tbe.Text))
            myCommand.Parameters.AddWithValue("@an4", FormDataLoader.ReplaceDashesWithSlash(druvo_etiketten_tbf.Text))
            sql = myCommand.ExecuteNonQuery
            dbcon.Close()
            ' The button is hidden only after the update returns without an exception. On any
            ' failure the catch reports the error through ReportError, and the button stays
            ' visible so the user can save again.
            druvo_etiketten_speicherbutton.Visible = False
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Toggling the line checkbox reveals the save button and redraws the preview through
    ''' DrawLabelPreview, but only while AutoRefresh is True. When it is False the change is silent.
    ''' </summary>
    Private Sub OnLabelInputChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles druvo_etiketten_liniecb.CheckedChanged

        If AutoRefresh = True Then
            druvo_etiketten_speicherbutton.Visible = True
            FormDataLoader.DrawLabelPreview()
        End If

    End Sub
    ''' <summary>
    ''' The sender checkbox behaves the same way. Its state is written as etw_absender on the next
    ''' save.
    ''' </summary>
    Private Sub OnLabelLayoutChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles druvo_etiketten_absendercb.CheckedChanged

        If AutoRefresh = True Then
            druvo_etiketten_speicherbutton.Visible = True
            FormDataLoader.DrawLabelPreview()
        End If

    End Sub
    ''' <summary>
    ''' Editing label field A only reveals the save button and does not redraw the preview. Its text
    ''' is stored in etw_an1.
    ''' </summary>
    Private Sub OnLabelFieldAChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles druvo_etiketten_tba.TextChanged

        If AutoRefresh = True Then
            druvo_etiketten_speicherbutton.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' Field B marks the settings dirty the same way and is saved as etw_an2.
    ''' </summary>
    Private Sub OnLabelFieldBChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles druvo_etiketten_tbb.TextChanged

        If AutoRefresh = True Then
            druvo_etiketten_speicherbutton.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' Field C follows the same rule and is saved as etw_an3.
    ''' </summary>
    Private Sub OnLabelFieldCChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles druvo_etiketten_tbc.TextChanged

        If AutoRefresh = True Then
            druvo_etiketten_speicherbutton.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' Field D follows the same rule and is saved as etw_an6, not etw_an4.
    ''' </summary>
    Private Sub OnLabelFieldDChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles druvo_etiketten_tbd.TextChanged

        If AutoRefresh = True Then
            druvo_etiketten_speicherbutton.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' Field E follows the same rule and is saved as etw_an7.
    ''' </summary>
    Private Sub OnLabelFieldEChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles druvo_etiketten_tbe.TextChanged

        If AutoRefresh = True Then
            druvo_etiketten_speicherbutton.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' Field F follows the same rule and is saved as etw_an4.
    ''' </summary>
    Private Sub OnLabelFieldFChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles druvo_etiketten_tbf.TextChanged

        If AutoRefresh = True Then
            druvo_etiketten_speicherbutton.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' On focus loss, field A is rewritten through FormatFixedLengthCode with arguments 5 and 2. If
    ''' the text changes, assigning it raises TextChanged, which reveals the save button while
    ''' AutoRefresh is True.
    ''' </summary>
    Private Sub FormatLabelFieldA(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles druvo_etiketten_tba.Leave

        druvo_etiketten_tba.Text = FormDataLoader.FormatFixedLengthCode(druvo_etiketten_tba.Text, 5, 2)

    End Sub
    ''' <summary>
    ''' Field B is reformatted on leave with the same 5 and 2 arguments used for every field in this
    ''' file.
    ''' </summary>
    Private Sub FormatLabelFieldB(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles druvo_etiketten_tbb.Leave

        druvo_etiketten_tbb.Text = FormDataLoader.FormatFixedLengthCode(druvo_etiketten_tbb.Text, 5, 2)

    End Sub
    ''' <summary>
    ''' Field C gets the same reformat when focus leaves it.
    ''' </summary>
    Private Sub FormatLabelFieldC(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles druvo_etiketten_tbc.Leave

        druvo_etiketten_tbc.Text = FormDataLoader.FormatFixedLengthCode(druvo_etiketten_tbc.Text, 5, 2)

    End Sub
    ''' <summary>
    ''' Field D gets the same reformat, with no preview redraw afterwards.
    ''' </summary>
    Private Sub FormatLabelFieldD(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles druvo_etiketten_tbd.Leave

        druvo_etiketten_tbd.Text = FormDataLoader.FormatFixedLengthCode(druvo_etiketten_tbd.Text, 5, 2)

    End Sub
    ''' <summary>
    ''' Field E gets the same reformat on focus loss.
    ''' </summary>
    Private Sub FormatLabelFieldE(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles druvo_etiketten_tbe.Leave

        druvo_etiketten_tbe.Text = FormDataLoader.FormatFixedLengthCode(druvo_etiketten_tbe.Text, 5, 2)

    End Sub
    ''' <summary>
    ''' Field F gets the same reformat on focus loss.
    ''' </summary>
    Private Sub FormatLabelFieldF(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles druvo_etiketten_tbf.Leave

        druvo_etiketten_tbf.Text = FormDataLoader.FormatFixedLengthCode(druvo_etiketten_tbf.Text, 5, 2)

    End Sub


    ''' <summary>
    ''' The visibility of row 1's text box and label follows the checkbox no matter what AutoRefresh
    ''' is. Only the save button and the DrawRowBars redraw wait for AutoRefresh. The checkbox is
    ''' saved as etw_drucken1.
    ''' </summary>
    Private Sub ToggleDvagkRow1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxOne.CheckedChanged

        If CheckBoxOne.Checked = True Then
            TextBoxOne.Visible = True
            dvagklabel1.Visible = True
        Else
            TextBoxOne.Visible = False
            dvagklabel1.Visible = False
        End If

        If (AutoRefresh = True) Then
            dvagkspeichernbutton.Visible = True
            FormDataLoader.DrawRowBars()
        End If

    End Sub
    ''' <summary>
    ''' Row 2 works the same way, and its checkbox is saved as etw_drucken2.
    ''' </summary>
    Private Sub ToggleDvagkRow2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxTwo.CheckedChanged

        If CheckBoxTwo.Checked = True Then
            TextBoxTwo.Visible = True
            dvagklabel2.Visible = True
        Else
            TextBoxTwo.Visible = False
            dvagklabel2.Visible = False
        End If

        If (AutoRefresh = True) Then
            dvagkspeichernbutton.Visible = True
            FormDataLoader.DrawRowBars()
        End If

    End Sub
    ''' <summary>
    ''' Row 3 works the same way, and its checkbox is saved as etw_drucken3.
    ''' </summary>
    Private Sub ToggleDvagkRow3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxThree.CheckedChanged

        If CheckBoxThree.Checked = True Then
            TextBoxThree.Visible = True
            dvagklabel3.Visible = True
        Else
            TextBoxThree.Visible = False
            dvagklabel3.Visible = False
        End If

        If (AutoRefresh = True) Then
            dvagkspeichernbutton.Visible = True
            FormDataLoader.DrawRowBars()
        End If

    End Sub
    ''' <summary>
    ''' Row 4 works the same way, and its checkbox is saved as etw_drucken4.
    ''' </summary>
    Private Sub ToggleDvagkRow4(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxFour.CheckedChanged

        If CheckBoxFour.Checked = True Then
            TextBoxFour.Visible = True
            dvagklabel4.Visible = True
        Else
            TextBoxFour.Visible = False
            dvagklabel4.Visible = False
        End If

        If (AutoRefresh = True) Then
            dvagkspeichernbutton.Visible = True
            FormDataLoader.DrawRowBars()
        End If

    End Sub
    ''' <summary>
    ''' Row 5 works the same way, and its checkbox is saved as etw_drucken5.
    ''' </summary>
    Private Sub ToggleDvagkRow5(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxFive.CheckedChanged

        If CheckBoxFive.Checked = True Then
            TextBoxFive.Visible = True
            dvagklabel5.Visible = True
        Else
            TextBoxFive.Visible = False
            dvagklabel5.Visible = False
        End If

        If (AutoRefresh = True) Then
            dvagkspeichernbutton.Visible = True
            FormDataLoader.DrawRowBars()
        End If

    End Sub
    ''' <summary>
    ''' Row 6 works the same way, and its checkbox is saved as etw_drucken6.
    ''' </summary>
    Private Sub ToggleDvagkRow6(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxSix.CheckedChanged

        If CheckBoxSix.Checked = True Then
            TextBoxSix.Visible = True
            dvagklabel6.Visible = True
        Else
            TextBoxSix.Visible = False
            dvagklabel6.Visible = False
        End If

        If (AutoRefresh = True) Then
            dvagkspeichernbutton.Visible = True
            FormDataLoader.DrawRowBars()
        End If

    End Sub
    ''' <summary>
    ''' OptionCheckBox9 shows or hides InputTextBox9, but on save it is written to etw_drucken7, not
    ''' to a column numbered 9.
    ''' </summary>
    Private Sub ToggleDvagkRow9(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionCheckBox9.CheckedChanged

        If OptionCheckBox9.Checked = True Then
            InputTextBox9.Visible = True
            dvagklabel9.Visible = True
        Else
            InputTextBox9.Visible = False
            dvagklabel9.Visible = False
        End If

        If (AutoRefresh = True) Then
            dvagkspeichernbutton.Visible = True
            FormDataLoader.DrawRowBars()
        End If

    End Sub
    ''' <summary>
    ''' OptionCheckBox10 is saved as etw_drucken8. It toggles only InputTextBox10 and its label,
    ''' while InputTextBox11 and InputTextBox12 are saved alongside as etw_gk10b and etw_gk10c.
    ''' </summary>
    Private Sub ToggleDvagkRow10(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionCheckBox10.CheckedChanged

        If OptionCheckBox10.Checked = True Then
            InputTextBox10.Visible = True
            dvagklabel10.Visible = True
        Else
            InputTextBox10.Visible = False
            dvagklabel10.Visible = False
        End If

        If (AutoRefresh = True) Then
            dvagkspeichernbutton.Visible = True
            FormDataLoader.DrawRowBars()
        End If

    End Sub

    ''' <summary>
    ''' Typing in any row field only reveals the save button, gated by AutoRefresh. TextBoxOne is
    ''' stored in etw_gk1.
    ''' </summary>
    Private Sub ShowDvagkSaveButton1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxOne.TextChanged

        If (AutoRefresh = True) Then
            dvagkspeichernbutton.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' TextBoxTwo marks the page dirty the same way and is stored in etw_gk2.
    ''' </summary>
    Private Sub ShowDvagkSaveButton2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxTwo.TextChanged

        If (AutoRefresh = True) Then
            dvagkspeichernbutton.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' TextBoxThree is stored in etw_gk3.
    ''' </summary>
    Private Sub ShowDvagkSaveButton3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxThree.TextChanged

        If (AutoRefresh = True) Then
            dvagkspeichernbutton.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' TextBoxFour is stored in etw_gk4.
    ''' </summary>
    Private Sub ShowDvagkSaveButton4(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxFour.TextChanged

        If (AutoRefresh = True) Then
            dvagkspeichernbutton.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' TextBoxFive is stored in etw_gk5.
    ''' </summary>
    Private Sub ShowDvagkSaveButton5(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxFive.TextChanged

        If (AutoRefresh = True) Then
            dvagkspeichernbutton.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' TextBoxSix is stored in etw_gk6.
    ''' </summary>
    Private Sub ShowDvagkSaveButton6(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSix.TextChanged

        If (AutoRefresh = True) Then
            dvagkspeichernbutton.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' TextBoxSeven is stored in etw_gk7. No checkbox in this file changes its visibility.
    ''' </summary>
    Private Sub ShowDvagkSaveButton7(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSeven.TextChanged

        If (AutoRefresh = True) Then
            dvagkspeichernbutton.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' TextBoxEight is stored in etw_gk8. No checkbox in this file changes its visibility either.
    ''' </summary>
    Private Sub ShowDvagkSaveButton8(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxEight.TextChanged

        If (AutoRefresh = True) Then
            dvagkspeichernbutton.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' InputTextBox9 is stored in etw_gk9.
    ''' </summary>
    Private Sub ShowDvagkSaveButton9(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InputTextBox9.TextChanged

        If (AutoRefresh = True) Then
            dvagkspeichernbutton.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' InputTextBox10 is stored in etw_gk10a.
    ''' </summary>
    Private Sub ShowDvagkSaveButton10(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InputTextBox10.TextChanged

        If (AutoRefresh = True) Then
            dvagkspeichernbutton.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' InputTextBox11 is stored in etw_gk10b.
    ''' </summary>
    Private Sub ShowDvagkSaveButton11(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InputTextBox11.TextChanged

        If (AutoRefresh = True) Then
            dvagkspeichernbutton.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' InputTextBox12 is stored in etw_gk10c.
    ''' </summary>
    Private Sub ShowDvagkSaveButton12(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InputTextBox12.TextChanged

        If (AutoRefresh = True) Then
            dvagkspeichernbutton.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' The focus-loss formatting, unlike the toggles, calls DrawRowBars every time, even while
    ''' AutoRefresh is False. The reformat runs first, so the redraw sees the formatted text.
    ''' </summary>
    Private Sub FormatDvagkText1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxOne.Leave

        TextBoxOne.Text = FormDataLoader.FormatFixedLengthCode(TextBoxOne.Text, 5, 2)
        FormDataLoader.DrawRowBars()

    End Sub
    ''' <summary>
    ''' Row 2 text is reformatted with 5 and 2, then the bars are redrawn.
    ''' </summary>
    Private Sub FormatDvagkText2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxTwo.Leave

        TextBoxTwo.Text = FormDataLoader.FormatFixedLengthCode(TextBoxTwo.Text, 5, 2)
        FormDataLoader.DrawRowBars()

    End Sub
    ''' <summary>
    ''' Row 3 text follows the same format-then-redraw order.
    ''' </summary>
    Private Sub FormatDvagkText3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxThree.Leave

        TextBoxThree.Text = FormDataLoader.FormatFixedLengthCode(TextBoxThree.Text, 5, 2)
        FormDataLoader.DrawRowBars()

    End Sub
    ''' <summary>
    ''' Row 4 text follows the same format-then-redraw order.
    ''' </summary>
    Private Sub FormatDvagkText4(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxFour.Leave

        TextBoxFour.Text = FormDataLoader.FormatFixedLengthCode(TextBoxFour.Text, 5, 2)
        FormDataLoader.DrawRowBars()

    End Sub
    ''' <summary>
    ''' Row 5 text follows the same format-then-redraw order.
    ''' </summary>
    Private Sub FormatDvagkText5(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxFive.Leave

        TextBoxFive.Text = FormDataLoader.FormatFixedLengthCode(TextBoxFive.Text, 5, 2)
        FormDataLoader.DrawRowBars()

    End Sub
    ''' <summary>
    ''' Row 6 text follows the same format-then-redraw order.
    ''' </summary>
    Private Sub FormatDvagkText6(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSix.Leave

        TextBoxSix.Text = FormDataLoader.FormatFixedLengthCode(TextBoxSix.Text, 5, 2)
        FormDataLoader.DrawRowBars()

    End Sub
    ''' <summary>
    ''' Row 7 text is reformatted and redrawn even though it has no visibility checkbox here.
    ''' </summary>
    Private Sub FormatDvagkText7(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSeven.Leave

        TextBoxSeven.Text = FormDataLoader.FormatFixedLengthCode(TextBoxSeven.Text, 5, 2)
        FormDataLoader.DrawRowBars()

    End Sub
    ''' <summary>
    ''' Row 8 text is reformatted and redrawn the same way.
    ''' </summary>
    Private Sub FormatDvagkText8(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxEight.Leave

        TextBoxEight.Text = FormDataLoader.FormatFixedLengthCode(TextBoxEight.Text, 5, 2)
        FormDataLoader.DrawRowBars()

    End Sub
    ''' <summary>
    ''' InputTextBox9 follows the same format-then-redraw order.
    ''' </summary>
    Private Sub FormatDvagkText9(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InputTextBox9.Leave

        InputTextBox9.Text = FormDataLoader.FormatFixedLengthCode(InputTextBox9.Text, 5, 2)
        FormDataLoader.DrawRowBars()

    End Sub
    ''' <summary>
    ''' InputTextBox10 follows the same format-then-redraw order.
    ''' </summary>
    Private Sub FormatDvagkText10(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InputTextBox10.Leave

        InputTextBox10.Text = FormDataLoader.FormatFixedLengthCode(InputTextBox10.Text, 5, 2)
        FormDataLoader.DrawRowBars()

    End Sub
    ''' <summary>
    ''' InputTextBox11 follows the same format-then-redraw order.
    ''' </summary>
    Private Sub FormatDvagkText11(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InputTextBox11.Leave

        InputTextBox11.Text = FormDataLoader.FormatFixedLengthCode(InputTextBox11.Text, 5, 2)
        FormDataLoader.DrawRowBars()

    End Sub
    ''' <summary>
    ''' InputTextBox12 follows the same format-then-redraw order.
    ''' </summary>
    Private Sub FormatDvagkText12(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InputTextBox12.Leave

        InputTextBox12.Text = FormDataLoader.FormatFixedLengthCode(InputTextBox12.Text, 5, 2)
        FormDataLoader.DrawRowBars()

    End Sub
    ''' <summary>
    ''' Saves the twelve text fields and eight print flags of this page to the druvo_gk row with
    ''' etw_nr=1. It uses the same connection setup, ResetSearchBox call and error handling as the
    ''' label save.
    ''' </summary>
    Private Sub SaveDvagkSettings(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dvagkspeichernbutton.Click

        FormDataLoader.ResetSearchBox()

        Try
            Dim dbcon As New SqlConnection
            Dim dbcsb As New SqlConnectionStringBuilder
            Dim sql As String
            Dim myCommand As SqlCommand
            sql = ""
            dbcsb.DataSource = ServerName
            dbcsb.InitialCatalog = DatabaseName
            dbcsb.IntegratedSecurity = False
            dbcsb.UserID = UserName
            dbcsb.Password = Password
            dbcon.ConnectionString = dbcsb.ConnectionString
            dbcon.Open()
            sql = ""
            sql = sql & "UPDATE druvo_gk SET etw_gk1=@gk1"
            sql = sql & ", etw_gk2=@gk2"
            sql = sql & ", etw_gk3=@gk3"
            sql = sql & ", etw_gk4=@gk4"
            sql = sql & ", etw_gk5=@gk5"
            sql = sql & ", etw_gk6=@gk6"
            sql = sql & ", etw_gk7=@gk7"
            sql = sql & ", etw_gk8=@gk8"
            sql = sql & ", etw_gk9=@gk9"
            sql = sql & ", etw_gk10a=@gk10a"
            sql = sql & ", etw_gk10b=@gk10b"
            sql = sql & ", etw_gk10c=@gk10c"
            ' The eight flags are written as literal 1 or 0. CheckBoxOne to CheckBoxSix feed
            ' etw_drucken1 to etw_drucken6, and OptionCheckBox9 and OptionCheckBox10 feed
            ' etw_drucken7 and etw_drucken8.
            If CheckBoxOne.Checked = True Then
                sql = sql & ", etw_drucken1=1"
            Else
                sql = sql & ", etw_drucken1=0"
            End If
            If CheckBoxTwo.Checked = True Then
                sql = sql & ", etw_drucken2=1"
            Else
                sql = sql & ", etw_drucken2=0"
            End If
            If CheckBoxThree.Checked = True Then
                sql = sql & ", etw_drucken3=1"
            Else
                sql = sql & ", etw_drucken3=0"
            End If
            If CheckBoxFour.Checked = True Then
                sql = sql & ", etw_drucken4=1"
            Else
                sql = sql & ", etw_drucken4=0"
            End If
            If CheckBoxFive.Checked = True Then
                sql = sql & ", etw_drucken5=1"
            Else
                sql = sql & ", etw_drucken5=0"
            End If
            If CheckBoxSix.Checked = True Then
                sql = sql & ", etw_drucken6=1"
            Else
                sql = sql & ", etw_drucken6=0"
            End If
            If OptionCheckBox9.Checked = True Then
                sql = sql & ", etw_drucken7=1"
            Else
                sql = sql & ", etw_drucken7=0"
            End If
            If OptionCheckBox10.Checked = True Then
                sql = sql & ", etw_drucken8=1"
            Else
                sql = sql & ", etw_drucken8=0"
            End If
            ' Only the row etw_nr=1 is updated. A missing row gives zero affected rows, not an
            ' error.
            sql = sql & " WHERE etw_nr=1"
            myCommand = New SqlCommand(sql, dbcon)
            ' Every text value passes through ReplaceDashesWithSlash before binding. The parameter
            ' names must match the @gk placeholders built above, including gk10a, gk10b and gk10c.
            myCommand.Parameters.AddWithValue("@gk1", FormDataLoader.ReplaceDashesWithSlash(TextBoxOne.Text))
            myCommand.Parameters.AddWithValue("@gk2", FormDataLoader.ReplaceDashesWithSlash(TextBoxTwo.Text))
            myCommand.Parameters.AddWithValue("@gk3", FormDataLoader.ReplaceDashesWithSlash(TextBoxThree.Text))
            myCommand.Parameters.AddWithValue("@gk4", FormDataLoader.ReplaceDashesWithSlash(TextBoxFour.Text))
            myCommand.Parameters.AddWithValue("@gk5", FormDataLoader.ReplaceDashesWithSlash(TextBoxFive.Text))
            myCommand.Parameters.AddWithValue("@gk6", FormDataLoader.ReplaceDashesWithSlash(TextBoxSix.Text))
            myCommand.Parameters.AddWithValue("@gk7", FormDataLoader.ReplaceDashesWithSlash(TextBoxSeven.Text))
            myCommand.Parameters.AddWithValue("@gk8", FormDataLoader.ReplaceDashesWithSlash(TextBoxEight.Text))
            myCommand.Parameters.AddWithValue("@gk9", FormDataLoader.ReplaceDashesWithSlash(InputTextBox9.Text))
            myCommand.Parameters.AddWithValue("@gk10a", FormDataLoader.ReplaceDashesWithSlash(InputTextBox10.Text))
            myCommand.Parameters.AddWithValue("@gk10b", FormDataLoader.ReplaceDashesWithSlash(InputTextBox11.Text))
            myCommand.Parameters.AddWithValue("@gk10c", FormDataLoader.ReplaceDashesWithSlash(InputTextBox12.Text))
            sql = myCommand.ExecuteNonQuery
            dbcon.Close()
            ' Hidden only after a successful update. Any exception goes to ReportError and leaves
            ' the button visible.
            dvagkspeichernbutton.Visible = False
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Sheet A row 1 follows the same pattern as the row page above. The text box and label follow
    ''' the checkbox at once, while the save button and the RenderSheetA redraw wait for
    ''' AutoRefresh.
    ''' </summary>
    Private Sub ToggleDvabRow1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupACheckBox1.CheckedChanged

        If GroupACheckBox1.Checked = True Then
            GroupATextBox1.Visible = True
            dvablabel1.Visible = True
        Else
            GroupATextBox1.Visible = False
            dvablabel1.Visible = False
        End If

        If (AutoRefresh = True) Then
            dvabspeichernbutton.Visible = True
            FormDataLoader.RenderSheetA()
        End If

    End Sub
    ''' <summary>
    ''' Sheet A row 2 follows the same visibility and refresh rule.
    ''' </summary>
    Private Sub ToggleDvabRow2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupACheckBox2.CheckedChanged

        If GroupACheckBox2.Checked = True Then
            GroupATextBox2.Visible = True
            dvablabel2.Visible = True
        Else
            GroupATextBox2.Visible = False
            dvablabel2.Visible = False
        End If

        If (AutoRefresh = True) Then
            dvabspeichernbutton.Visible = True
            FormDataLoader.RenderSheetA()
        End If

    End Sub
    ''' <summary>
    ''' Sheet A row 3 follows the same visibility and refresh rule.
    ''' </summary>
    Private Sub ToggleDvabRow3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupACheckBox3.CheckedChanged

        If GroupACheckBox3.Checked = True Then
            GroupATextBox3.Visible = True
            dvablabel3.Visible = True
        Else
            GroupATextBox3.Visible = False
            dvablabel3.Visible = False
        End If

        If (AutoRefresh = True) Then
            dvabspeichernbutton.Visible = True
            FormDataLoader.RenderSheetA()
        End If

    End Sub
    ''' <summary>
    ''' Sheet A row 4 follows the same visibility and refresh rule.
    ''' </summary>
    Private Sub ToggleDvabRow4(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupACheckBox4.CheckedChanged

        If GroupACheckBox4.Checked = True Then
            GroupATextBox4.Visible = True
            dvablabel4.Visible = True
        Else
            GroupATextBox4.Visible = False
            dvablabel4.Visible = False
        End If

        If (AutoRefresh = True) Then
            dvabspeichernbutton.Visible = True
            FormDataLoader.RenderSheetA()
        End If

    End Sub
    ''' <summary>
    ''' Sheet A row 5 follows the same visibility and refresh rule.
    ''' </summary>
    Private Sub ToggleDvabRow5(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupACheckBox5.CheckedChanged

        If GroupACheckBox5.Checked = True Then
            GroupATextBox5.Visible = True
            dvablabel5.Visible = True
        Else
            GroupATextBox5.Visible = False
            dvablabel5.Visible = False
        End If

        If (AutoRefresh = True) Then
            dvabspeichernbutton.Visible = True
            FormDataLoader.RenderSheetA()
        End If

    End Sub
    ''' <summary>
    ''' Sheet A row 6 follows the same visibility and refresh rule.
    ''' </summary>
    Private Sub ToggleDvabRow6(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupACheckBox6.CheckedChanged

        If GroupACheckBox6.Checked = True Then
            GroupATextBox6.Visible = True
            dvablabel6.Visible = True
        Else
            GroupATextBox6.Visible = False
            dvablabel6.Visible = False
        End If

        If (AutoRefresh = True) Then
            dvabspeichernbutton.Visible = True
            FormDataLoader.RenderSheetA()
        End If

    End Sub
    ''' <summary>
    ''' FlagCheckBox9 controls FieldTextBox9 and dvablabel9, the same numbering gap as on the row
    ''' page.
    ''' </summary>
    Private Sub ToggleDvabRow9(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlagCheckBox9.CheckedChanged

        If FlagCheckBox9.Checked = True Then
            FieldTextBox9.Visible = True
            dvablabel9.Visible = True
        Else
            FieldTextBox9.Visible = False
            dvablabel9.Visible = False
        End If

        If (AutoRefresh = True) Then
            dvabspeichernbutton.Visible = True
            FormDataLoader.RenderSheetA()
        End If

    End Sub
    ''' <summary>
    ''' FlagCheckBox10 controls only FieldTextBox10 and its label. FieldTextBox11 and FieldTextBox12
    ''' are not affected by it.
    ''' </summary>
    Private Sub ToggleDvabRow10(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlagCheckBox10.CheckedChanged

        If FlagCheckBox10.Checked = True Then
            FieldTextBox10.Visible = True
            dvablabel10.Visible = True
        Else
            FieldTextBox10.Visible = False
            dvablabel10.Visible = False
        End If

        If (AutoRefresh = True) Then
            dvabspeichernbutton.Visible = True
            FormDataLoader.RenderSheetA()
        End If

    End Sub
    ''' <summary>
    ''' Text edits on Sheet A only reveal dvabspeichernbutton while AutoRefresh is True. Redrawing
    ''' is left to the focus-loss handlers.
    ''' </summary>
    Private Sub ShowDvabSaveButton1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupATextBox1.TextChanged

        If (AutoRefresh = True) Then
            dvabspeichernbutton.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' GroupATextBox2 marks Sheet A dirty the same way.
    ''' </summary>
    Private Sub ShowDvabSaveButton2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupATextBox2.TextChanged

        If (AutoRefresh = True) Then
            dvabspeichernbutton.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' GroupATextBox3 marks Sheet A dirty the same way.
    ''' </summary>
    Private Sub ShowDvabSaveButton3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupATextBox3.TextChanged

        If (AutoRefresh = True) Then
            dvabspeichernbutton.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' GroupATextBox4 marks Sheet A dirty the same way.
    ''' </summary>
    Private Sub ShowDvabSaveButton4(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupATextBox4.TextChanged

        If (AutoRefresh = True) Then
            dvabspeichernbutton.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' GroupATextBox5 marks Sheet A dirty the same way.
    ''' </summary>
    Private Sub ShowDvabSaveButton5(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupATextBox5.TextChanged

        If (AutoRefresh = True) Then
            dvabspeichernbutton.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' GroupATextBox6 marks Sheet A dirty the same way.
    ''' </summary>
    Private Sub ShowDvabSaveButton6(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupATextBox6.TextChanged

        If (AutoRefresh = True) Then
            dvabspeichernbutton.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' GroupATextBox7 has no visibility checkbox here but still marks the sheet dirty.
    ''' </summary>
    Private Sub ShowDvabSaveButton7(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupATextBox7.TextChanged

        If (AutoRefresh = True) Then
            dvabspeichernbutton.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' GroupATextBox8 marks the sheet dirty the same way.
    ''' </summary>
    Private Sub ShowDvabSaveButton8(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupATextBox8.TextChanged

        If (AutoRefresh = True) Then
            dvabspeichernbutton.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' FieldTextBox9 marks the sheet dirty the same way.
    ''' </summary>
    Private Sub ShowDvabSaveButton9(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FieldTextBox9.TextChanged

        If (AutoRefresh = True) Then
            dvabspeichernbutton.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' FieldTextBox10 marks the sheet dirty the same way.
    ''' </summary>
    Private Sub ShowDvabSaveButton10(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FieldTextBox10.TextChanged

        If (AutoRefresh = True) Then
            dvabspeichernbutton.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' FieldTextBox11 marks the sheet dirty even though no checkbox in this file hides it.
    ''' </summary>
    Private Sub ShowDvabSaveButton11(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FieldTextBox11.TextChanged

        If (AutoRefresh = True) Then
            dvabspeichernbutton.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' FieldTextBox12 marks the sheet dirty the same way.
    ''' </summary>
    Private Sub ShowDvabSaveButton12(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FieldTextBox12.TextChanged

        If (AutoRefresh = True) Then
            dvabspeichernbutton.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Sheet A text is reformatted with 5 and 2, then RenderSheetA runs every time, whatever the
    ''' value of AutoRefresh. If the reformat changes the text, TextChanged also reveals the save
    ''' button.
    ''' </summary>
    Private Sub FormatDvabText1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupATextBox1.Leave

        GroupATextBox1.Text = FormDataLoader.FormatFixedLengthCode(GroupATextBox1.Text, 5, 2)
        FormDataLoader.RenderSheetA()

    End Sub
    ''' <summary>
    ''' GroupATextBox2 follows the same format-then-render order.
    ''' </summary>
    Private Sub FormatDvabText2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupATextBox2.Leave

        GroupATextBox2.Text = FormDataLoader.FormatFixedLengthCode(GroupATextBox2.Text, 5, 2)
        FormDataLoader.RenderSheetA()

    End Sub
    ''' <summary>
    ''' GroupATextBox3 follows the same format-then-render order.
    ''' </summary>
    Private Sub FormatDvabText3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupATextBox3.Leave

        GroupATextBox3.Text = FormDataLoader.FormatFixedLengthCode(GroupATextBox3.Text, 5, 2)
        FormDataLoader.RenderSheetA()

    End Sub
    ''' <summary>
    ''' GroupATextBox4 follows the same format-then-render order.
    ''' </summary>
    Private Sub FormatDvabText4(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupATextBox4.Leave

        GroupATextBox4.Text = FormDataLoader.FormatFixedLengthCode(GroupATextBox4.Text, 5, 2)
        FormDataLoader.RenderSheetA()

    End Sub
    ''' <summary>
    ''' GroupATextBox5 follows the same format-then-render order.
    ''' </summary>
    Private Sub FormatDvabText5(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupATextBox5.Leave

        GroupATextBox5.Text = FormDataLoader.FormatFixedLengthCode(GroupATextBox5.Text, 5, 2)
        FormDataLoader.RenderSheetA()

    End Sub
    ''' <summary>
    ''' GroupATextBox6 follows the same format-then-render order.
    ''' </summary>
    Private Sub FormatDvabText6(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupATextBox6.Leave

        GroupATextBox6.Text = FormDataLoader.FormatFixedLengthCode(GroupATextBox6.Text, 5, 2)
        FormDataLoader.RenderSheetA()

    End Sub
    ''' <summary>
    ''' GroupATextBox7 follows the same order, so the sheet preview always reflects the formatted
    ''' value.
    ''' </summary>
    Private Sub FormatDvabText7(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupATextBox7.Leave

        GroupATextBox7.Text = FormDataLoader.FormatFixedLengthCode(GroupATextBox7.Text, 5, 2)
        FormDataLoader.RenderSheetA()

    End Sub


End Class
