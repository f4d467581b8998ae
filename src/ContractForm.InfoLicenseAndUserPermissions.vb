Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit

Partial Public Class ContractForm
    Inherits Form


    ''' <summary>
    ''' Marks every selected offer row in ContractGrid as printed with today's date, counting rows
    ''' as it goes, then reports the count and refreshes the ribbon counters. The update is
    ''' parameterized, and the id is passed as the text of column 0.
    ''' </summary>
    Private Sub InsertSelectedRows2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles agvdruckenbutton.Click
        Call FormDataLoader.ResetSearchBox()
        Try
            Dim str As String
            Dim gesamt As Long = 0

            Dim con As New SqlConnection
            Dim scsb As New SqlConnectionStringBuilder

            scsb.DataSource = ServerName
            scsb.InitialCatalog = DatabaseName
            scsb.IntegratedSecurity = False
            scsb.UserID = UserName
            scsb.Password = Password

            con.ConnectionString = scsb.ConnectionString
            con.Open()
            Dim command As SqlCommand
            For Each dr As DataGridViewRow In ContractGrid.SelectedRows
                gesamt = gesamt + 1
                command = New SqlCommand("update Angebot set gedruckt=@gedruckt where id=@id", con)
                ' The stored value is the first ten characters of the culture-dependent date-time
                ' text, so it is a date string, not a DateTime parameter.
                command.Parameters.AddWithValue("@gedruckt", Date.Now.ToString().Substring(0, 10))
                command.Parameters.AddWithValue("@id", dr.Cells(0).Value.ToString())
                str = command.ExecuteNonQuery()
            Next
            ' Exactly one row gives the singular message. Any other count, including 0 when
            ' nothing is selected, uses the plural text with the number, e.g. "3 Angebote sind als
            ' gedruckt markiert worden!".
            If gesamt = 1 Then
                KryptonMessageBox.Show("Das Angebot wurde als gedruckt markiert!", "Alles in Ordnung!", MessageBoxButtons.OK)
            Else
                KryptonMessageBox.Show(gesamt.ToString() + " Angebote sind als gedruckt markiert worden!", "Alles in Ordnung!", MessageBoxButtons.OK)
            End If

            ' Runs only when all updates succeeded; an exception skips it and goes to ReportError.
            Call FormDataLoader.RefreshRibbonCounts()
        Catch ex As Exception
            Call FormDataLoader.ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handles both link labels. The label text read first is replaced by a fixed address, so the
    ''' labels' text has no effect on the target. The address is handed to xdg-open as its argument,
    ''' so this relies on that command being available.
    ''' </summary>
    Private Sub OpenHelpLink(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonLinkLabel1.LinkClicked, KryptonLinkLabel2.LinkClicked
        Dim url As String = KryptonLinkLabel1.Text
        url = "http://calvito.support.ch"
        System.Diagnostics.Process.Start("xdg-open", url)
    End Sub

    ''' <summary>
    ''' Hides the info panel and gives control back to the ribbon through EnableRibbon.
    ''' </summary>
    Private Sub HideInfoPanel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSpecHeaderGroup13.Click
        infopanel.Visible = False
        Call EnableRibbon()
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only if attached with AddHandler. Appending to "" leaves
    ''' the label text unchanged, so the label's own text is what xdg-open receives.
    ''' </summary>
    Private Sub OpenHelpLinkWithPrefix(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim url As String = KryptonLinkLabel1.Text
        url = "" & url
        System.Diagnostics.Process.Start("xdg-open", url)
    End Sub

    Private Sub ImportLicenseFile(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles infoimportlicbutton.Click

        FormDataLoader.ResetSearchBox()

        Dim t1, t2 As String


        ' t1 is the confirmation prompt; t2 collects the licence text exactly as it appears in the
        ' file.
        t1 = "Bitte geben Sie ihre Programmlizenz an! Sie bekommen die neue Lizenz per Email direkt nach dem Kauf von Medo64R."
        t2 = ""

        Dim form As New OpenFileDialog
        form.Filter = ""

        ' A cancelled dialog ends the handler without touching the database or the form.
        If (form.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            Try
                Dim con As New SqlConnection
                Dim scsb As New SqlConnectionStringBuilder

                scsb.DataSource = ServerName
                scsb.InitialCatalog = DatabaseName
                scsb.IntegratedSecurity = False
                scsb.UserID = UserName
                scsb.Password = Password

                con.ConnectionString = scsb.ConnectionString
                ' The connection is opened before the file is read, and both happen inside the
                ' outer Try, so a failure in either shows the same licence message.
                con.Open()

                Call LineBuffer.LoadLines(form.FileName.ToString())

                ' Twenty entries, indices 10 through 29, are concatenated without separators, so
                ' the loaded lines have to reach index 29.
                For i As Integer = 10 To 29
                    t2 = t2 & LineBuffer.Lines(i)
                Next

                Dim command As SqlCommand
                Dim str As String

                Try
                    ' A failure while decoding or slicing ends in the inner handler's message, so
                    ' such a licence never reaches the delete below.
                    Dim licence As String = FormDataLoader.DecodeText(t2)
                    ' The program id occupies 25 characters from offset 360, so the decoded text
                    ' needs at least 385 characters; shorter text makes Substring throw.
                    If (Not licence.Substring(360, 25) = My.Settings.programmid) Then
                        KryptonMessageBox.Show("Falsches Programm!")
                    Else

                        ' Offsets 260 and 310 each hold a 50-character field. Both are trimmed and
                        ' compared case-insensitively with the connection's server and database
                        ' names.
                        If (Not licence.Substring(260, 50).Trim().ToLower() = ServerName.ToLower()) Then
                            KryptonMessageBox.Show("Falsche Datenbank!")
                        Else


                            If (Not licence.Substring(310, 50).Trim().ToLower() = DatabaseName.ToLower()) Then
                                KryptonMessageBox.Show("Falsche Datenbank!")
                            Else

                                ' Mismatches only show a message; the table is changed only after
                                ' this Yes answer.
                                If KryptonMessageBox.Show(t1, "Achtung!", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                                    ' Deleting all rows before the insert leaves exactly one
                                    ' licence row. The stored value is t2 as read from the file,
                                    ' not the decoded form.
                                    command = New SqlCommand("delete from licence", con)
                                    str = command.ExecuteNonQuery()

                                    command = New SqlCommand("insert into licence(licence) values(@licence)", con)
                                    command.Parameters.AddWithValue("@licence", t2)
                                    str = command.ExecuteNonQuery()

                                    ' The info page is reloaded after the insert, so it reflects
                                    ' the licence just stored.
                                    Call FormDataLoader.LoadInfoPage()
                                    ' BatchId is reset to -1 right before CheckLicenseActivation
                                    ' runs. Feature checks in this class read BatchId through
                                    ' IsFeatureBitSet, so this line changes what they see until
                                    ' BatchId is set again.
                                    BatchId = -1
                                    Call FormDataLoader.CheckLicenseActivation()
                                End If
                            End If
                        End If
                    End If
                Catch e1 As Exception
                    ' The inner handler covers decoding, the field checks and the two table
                    ' statements.
                    KryptonMessageBox.Show("Falsche Programmlizenz!")
                End Try
            Catch e1 As Exception
                ' The outer handler covers opening the connection and reading the lines.
                KryptonMessageBox.Show("Falsche Programmlizenz!")
            End Try
            ' Runs after every outcome of the checks, so the chosen file name lands in
            ' cwordvorlagetb even when the licence was rejected.
            cwordvorlagetb.Text = form.FileName.ToString()

        End If



    End Sub

    ''' <summary>
    ''' Hides the user panel, re-enables the ribbon and then reapplies the main form configuration
    ''' through ConfigureMainForm.
    ''' </summary>
    Private Sub HideUserPanel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSpecHeaderGroup20.Click
        nutzerpanel.Visible = False
        Call EnableRibbon()
        Call FormDataLoader.ConfigureMainForm()
    End Sub

    ''' <summary>
    ''' Clears every option and permission checkbox. AutoRefresh is set to False first so the sync
    ''' handlers, which all test it, return at once instead of cascading on each change.
    ''' </summary>
    Private Sub UncheckAllOptions(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FormDataLoader.ResetSearchBox()
        AutoRefresh = False


        OptionCheckBox00.Checked = False
        OptionCheckBox01.Checked = False
        OptionCheckBox02.Checked = False
        OptionCheckBox03.Checked = False
        OptionCheckBox04.Checked = False
        OptionCheckBox05.Checked = False
        OptionCheckBox06.Checked = False
        OptionCheckBox07.Checked = False
        PermissionCheckBox08.Checked = False
        PermissionCheckBox09.Checked = False
        PermissionCheckBox10.Checked = False
        PermissionCheckBox11.Checked = False
        PermissionCheckBox12.Checked = False
        PermissionCheckBox13.Checked = False
        PermissionCheckBox14.Checked = False
        PermissionCheckBox15.Checked = False
        PermissionCheckBox16.Checked = False
        PermissionCheckBox17.Checked = False
        PermissionCheckBox18.Checked = False
        PermissionCheckBox19.Checked = False
        PermissionCheckBox20.Checked = False
        PermissionCheckBox21.Checked = False
        PermissionCheckBox22.Checked = False
        PermissionCheckBox23.Checked = False
        PermissionCheckBox24.Checked = False
        PermissionCheckBox25.Checked = False
        PermissionCheckBox26.Checked = False
        PermissionCheckBox27.Checked = False
        PermissionCheckBox28.Checked = False
        PermissionCheckBox29.Checked = False
        OptionCheckBox30.Checked = False

        ' Restoring AutoRefresh after the last box and showing the save button once marks the bulk
        ' change as unsaved.
        AutoRefresh = True
        nvspeichernbutton.Visible = True
    End Sub

    ''' <summary>
    ''' Same pattern as UncheckAllOptions, setting every checkbox to True with syncing suppressed.
    ''' </summary>
    Private Sub CheckAllOptions(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FormDataLoader.ResetSearchBox()
        AutoRefresh = False


        OptionCheckBox00.Checked = True
        OptionCheckBox01.Checked = True
        OptionCheckBox02.Checked = True
        OptionCheckBox03.Checked = True
        OptionCheckBox04.Checked = True
        OptionCheckBox05.Checked = True
        OptionCheckBox06.Checked = True
        OptionCheckBox07.Checked = True
        PermissionCheckBox08.Checked = True
        PermissionCheckBox09.Checked = True
        PermissionCheckBox10.Checked = True
        PermissionCheckBox11.Checked = True
        PermissionCheckBox12.Checked = True
        PermissionCheckBox13.Checked = True
        PermissionCheckBox14.Checked = True
        PermissionCheckBox15.Checked = True
        PermissionCheckBox16.Checked = True
        PermissionCheckBox17.Checked = True
        PermissionCheckBox18.Checked = True
        PermissionCheckBox19.Checked = True
        PermissionCheckBox20.Checked = True
        PermissionCheckBox21.Checked = True
        PermissionCheckBox22.Checked = True
        PermissionCheckBox23.Checked = True
        PermissionCheckBox24.Checked = True
        PermissionCheckBox25.Checked = True
        PermissionCheckBox26.Checked = True
        PermissionCheckBox27.Checked = True
        PermissionCheckBox28.Checked = True
        PermissionCheckBox29.Checked = True
        OptionCheckBox30.Checked = True

        AutoRefresh = True
        nvspeichernbutton.Visible = True
    End Sub

    ''' <summary>
    ''' Default preset: boxes 21 to 26, 28 and 29 are unchecked, and every other box, including 27
    ''' and 30, is checked. With AutoRefresh off, the order of assignments does not trigger any
    ''' parent/child syncing.
    ''' </summary>
    Private Sub SelectDefaultOptions(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FormDataLoader.ResetSearchBox()
        AutoRefresh = False


        PermissionCheckBox21.Checked = False
        PermissionCheckBox22.Checked = False
        PermissionCheckBox23.Checked = False
        PermissionCheckBox24.Checked = False
        PermissionCheckBox25.Checked = False
        PermissionCheckBox26.Checked = False
        PermissionCheckBox28.Checked = False
        PermissionCheckBox29.Checked = False

        OptionCheckBox00.Checked = True
        OptionCheckBox01.Checked = True
        OptionCheckBox02.Checked = True
        OptionCheckBox03.Checked = True
        OptionCheckBox04.Checked = True
        OptionCheckBox05.Checked = True
        OptionCheckBox06.Checked = True
        OptionCheckBox07.Checked = True
        PermissionCheckBox08.Checked = True
        PermissionCheckBox09.Checked = True
        PermissionCheckBox10.Checked = True
        PermissionCheckBox11.Checked = True
        PermissionCheckBox12.Checked = True
        PermissionCheckBox13.Checked = True
        PermissionCheckBox14.Checked = True
        OptionCheckBox30.Checked = True

        PermissionCheckBox15.Checked = True
        PermissionCheckBox16.Checked = True
        PermissionCheckBox17.Checked = True
        PermissionCheckBox18.Checked = True
        PermissionCheckBox19.Checked = True
        PermissionCheckBox20.Checked = True
        PermissionCheckBox27.Checked = True


        AutoRefresh = True
        nvspeichernbutton.Visible = True
    End Sub

    ''' <summary>
    ''' Preset that checks only 17, 19 and 21 to 29 and clears all others. Like the other presets it
    ''' bypasses the parent/child rules: 19 checked with 18 unchecked stays so, although 17 drives
    ''' both.
    ''' </summary>
    Private Sub SelectPresetOptions(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FormDataLoader.ResetSearchBox()
        AutoRefresh = False


        OptionCheckBox00.Checked = False
        OptionCheckBox01.Checked = False
        OptionCheckBox02.Checked = False
        OptionCheckBox03.Checked = False
        OptionCheckBox04.Checked = False
        OptionCheckBox05.Checked = False
        OptionCheckBox06.Checked = False
        OptionCheckBox07.Checked = False
        PermissionCheckBox08.Checked = False
        PermissionCheckBox09.Checked = False
        PermissionCheckBox10.Checked = False
        PermissionCheckBox11.Checked = False
        PermissionCheckBox12.Checked = False
        PermissionCheckBox13.Checked = False
        PermissionCheckBox14.Checked = False
        OptionCheckBox30.Checked = False

        PermissionCheckBox15.Checked = False
        PermissionCheckBox16.Checked = False
        PermissionCheckBox17.Checked = True
        PermissionCheckBox18.Checked = False
        PermissionCheckBox19.Checked = True
        PermissionCheckBox20.Checked = False

        PermissionCheckBox21.Checked = True
        PermissionCheckBox22.Checked = True
        PermissionCheckBox23.Checked = True
        PermissionCheckBox24.Checked = True
        PermissionCheckBox25.Checked = True
        PermissionCheckBox26.Checked = True
        PermissionCheckBox27.Checked = True
        PermissionCheckBox28.Checked = True
        PermissionCheckBox29.Checked = True


        AutoRefresh = True
        nvspeichernbutton.Visible = True
    End Sub

    ''' <summary>
    ''' Parent-to-children rule: checking or unchecking 00 sets 01 and 02 to the same state.
    ''' AutoRefresh is off while they are set, so the children's own handlers return at once and
    ''' cannot write back to 00.
    ''' </summary>
    Private Sub SyncChildrenOfOption00(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If (AutoRefresh) Then

            AutoRefresh = False
            If Not OptionCheckBox00.Checked Then
                OptionCheckBox01.Checked = False
                OptionCheckBox02.Checked = False
            Else
                OptionCheckBox01.Checked = True
                OptionCheckBox02.Checked = True
            End If
            AutoRefresh = True
            nvspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same rule for 03 and its single child 04.
    ''' </summary>
    Private Sub SyncChildrenOfOption03(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If (AutoRefresh) Then

            AutoRefresh = False
            If Not OptionCheckBox03.Checked Then
                OptionCheckBox04.Checked = False
            Else
                OptionCheckBox04.Checked = True
            End If
            AutoRefresh = True
            nvspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same rule for 05 driving 06, 07, 08 and 09.
    ''' </summary>
    Private Sub SyncChildrenOfOption05(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If (AutoRefresh) Then

            AutoRefresh = False
            If Not OptionCheckBox05.Checked Then
                OptionCheckBox06.Checked = False
                OptionCheckBox07.Checked = False
                PermissionCheckBox08.Checked = False
                PermissionCheckBox09.Checked = False
            Else
                OptionCheckBox06.Checked = True
                OptionCheckBox07.Checked = True
                PermissionCheckBox08.Checked = True
                PermissionCheckBox09.Checked = True
            End If
            AutoRefresh = True
            nvspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' 11 drives only 12 and 13, although the child handlers for 12 and 13 also look at 14 when
    ''' deciding whether to clear 11.
    ''' </summary>
    Private Sub SyncChildrenOfOption11(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PermissionCheckBox11.CheckedChanged
        If (AutoRefresh) Then

            AutoRefresh = False
            If Not PermissionCheckBox11.Checked Then
                PermissionCheckBox12.Checked = False
                PermissionCheckBox13.Checked = False
            Else
                PermissionCheckBox12.Checked = True
                PermissionCheckBox13.Checked = True
            End If
            AutoRefresh = True
            nvspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' 17 drives its two children, 18 and 19.
    ''' </summary>
    Private Sub SyncChildrenOfOption17(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PermissionCheckBox17.CheckedChanged
        If (AutoRefresh) Then

            AutoRefresh = False
            If Not PermissionCheckBox17.Checked Then
                PermissionCheckBox18.Checked = False
                PermissionCheckBox19.Checked = False
            Else
                PermissionCheckBox18.Checked = True
                PermissionCheckBox19.Checked = True
            End If
            AutoRefresh = True
            nvspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Child-to-parent rule: checking 01 checks 00, and unchecking 01 clears 00 only when its
    ''' sibling 02 is also unchecked. Example: 01 off and 02 on leave 00 checked.
    ''' </summary>
    Private Sub UpdateOption00FromOption01(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If (AutoRefresh) Then

            AutoRefresh = False
            If OptionCheckBox01.Checked Then
                OptionCheckBox00.Checked = True
            Else
                If Not OptionCheckBox02.Checked Then
                    OptionCheckBox00.Checked = False
                End If
            End If
            AutoRefresh = True
            nvspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Mirror of UpdateOption00FromOption01 with the roles of 01 and 02 swapped.
    ''' </summary>
    Private Sub UpdateOption00FromOption02(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If (AutoRefresh) Then

            AutoRefresh = False
            If OptionCheckBox02.Checked Then
                OptionCheckBox00.Checked = True
            Else
                If Not OptionCheckBox01.Checked Then
                    OptionCheckBox00.Checked = False
                End If
            End If
            AutoRefresh = True
            nvspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Only checking 04 updates 03; unchecking 04 leaves 03 as it is.
    ''' </summary>
    Private Sub UpdateOption03FromOption04(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If (AutoRefresh) Then

            AutoRefresh = False
            If OptionCheckBox04.Checked Then
                OptionCheckBox03.Checked = True
            End If
            AutoRefresh = True
            nvspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' 05 is cleared only when all four of 06, 07, 08 and 09 are unchecked, so any one checked
    ''' child keeps it checked.
    ''' </summary>
    Private Sub UpdateOption05FromOption06(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If (AutoRefresh) Then

            AutoRefresh = False
            If OptionCheckBox06.Checked Then
                OptionCheckBox05.Checked = True
            Else
                If Not OptionCheckBox06.Checked And Not OptionCheckBox07.Checked And Not PermissionCheckBox08.Checked And Not PermissionCheckBox09.Checked Then
                    OptionCheckBox05.Checked = False
                End If
            End If
            AutoRefresh = True
            nvspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same rule for 05, triggered when 07 changes.
    ''' </summary>
    Private Sub UpdateOption05FromOption07(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If (AutoRefresh) Then

            AutoRefresh = False
            If OptionCheckBox07.Checked Then
                OptionCheckBox05.Checked = True
            Else
                If Not OptionCheckBox06.Checked And Not OptionCheckBox07.Checked And Not PermissionCheckBox08.Checked And Not PermissionCheckBox09.Checked Then
                    OptionCheckBox05.Checked = False
                End If
            End If
            AutoRefresh = True
            nvspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same rule for 05, triggered when 08 changes.
    ''' </summary>
    Private Sub UpdateOption05FromOption08(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PermissionCheckBox08.CheckedChanged
        If (AutoRefresh) Then

            AutoRefresh = False
            If PermissionCheckBox08.Checked Then
                OptionCheckBox05.Checked = True
            Else
                If Not OptionCheckBox06.Checked And Not OptionCheckBox07.Checked And Not PermissionCheckBox08.Checked And Not PermissionCheckBox09.Checked Then
                    OptionCheckBox05.Checked = False
                End If
            End If
            AutoRefresh = True
            nvspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same rule for 05, triggered when 09 changes.
    ''' </summary>
    Private Sub UpdateOption05FromOption09(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PermissionCheckBox09.CheckedChanged
        If (AutoRefresh) Then

            AutoRefresh = False
            If PermissionCheckBox09.Checked Then
                OptionCheckBox05.Checked = True
            Else
                If Not OptionCheckBox06.Checked And Not OptionCheckBox07.Checked And Not PermissionCheckBox08.Checked And Not PermissionCheckBox09.Checked Then
                    OptionCheckBox05.Checked = False
                End If
            End If
            AutoRefresh = True
            nvspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' 11 is cleared only when 12, 13 and 14 are all unchecked, so a checked 14 keeps 11 on even
    ''' after 12 and 13 are cleared.
    ''' </summary>
    Private Sub UpdateOption11FromOption12(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PermissionCheckBox12.CheckedChanged
        If (AutoRefresh) Then

            AutoRefresh = False
            If PermissionCheckBox12.Checked Then
                PermissionCheckBox11.Checked = True
            Else
                If Not PermissionCheckBox12.Checked And Not PermissionCheckBox13.Checked And Not PermissionCheckBox14.Checked Then
                    PermissionCheckBox11.Checked = False
                End If
            End If
            AutoRefresh = True
            nvspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same rule for 11, triggered when 13 changes.
    ''' </summary>
    Private Sub UpdateOption11FromOption13(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PermissionCheckBox13.CheckedChanged
        If (AutoRefresh) Then

            AutoRefresh = False
            If PermissionCheckBox13.Checked Then
                PermissionCheckBox11.Checked = True
            Else
                If Not PermissionCheckBox12.Checked And Not PermissionCheckBox13.Checked And Not PermissionCheckBox14.Checked Then
                    PermissionCheckBox11.Checked = False
                End If
            End If
            AutoRefresh = True
            nvspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' 14 and 30 both feed 15: checking 14 checks 15, and 15 is cleared only when 14 and 30 are
    ''' both unchecked.
    ''' </summary>
    Private Sub UpdateOption15FromOption14(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PermissionCheckBox14.CheckedChanged
        If (AutoRefresh) Then

            AutoRefresh = False
            If PermissionCheckBox14.Checked Then
                PermissionCheckBox15.Checked = True
            Else
                If Not OptionCheckBox30.Checked And Not PermissionCheckBox14.Checked Then
                    PermissionCheckBox15.Checked = False
                End If
            End If
            AutoRefresh = True
            nvspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' 17 is cleared only when both 18 and 19 are unchecked; checking either one checks 17.
    ''' </summary>
    Private Sub UpdateOption17FromOption18(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PermissionCheckBox18.CheckedChanged
        If (AutoRefresh) Then

            AutoRefresh = False
            If PermissionCheckBox18.Checked Then
                PermissionCheckBox17.Checked = True
            Else
                If Not PermissionCheckBox18.Checked And Not PermissionCheckBox19.Checked Then
                    PermissionCheckBox17.Checked = False
                End If
            End If
            AutoRefresh = True
            nvspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same rule for 17, triggered when 19 changes.
    ''' </summary>
    Private Sub UpdateOption17FromOption19(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PermissionCheckBox19.CheckedChanged
        If (AutoRefresh) Then

            AutoRefresh = False
            If PermissionCheckBox19.Checked Then
                PermissionCheckBox17.Checked = True
            Else
                If Not PermissionCheckBox18.Checked And Not PermissionCheckBox19.Checked Then
                    PermissionCheckBox17.Checked = False
                End If
            End If
            AutoRefresh = True
            nvspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Only marks the form as changed by showing the save button. It is skipped while AutoRefresh
    ''' is False, so bulk updates do not trigger it for each box.
    ''' </summary>
    Private Sub ShowSaveButtonOnChange00(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PermissionCheckBox10.CheckedChanged
        If (AutoRefresh) Then

            nvspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' 15 drives both 30 and 14, the two boxes whose handlers in turn set 15.
    ''' </summary>
    Private Sub SyncChildrenOfOption15(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PermissionCheckBox15.CheckedChanged
        If (AutoRefresh) Then

            AutoRefresh = False
            If Not PermissionCheckBox15.Checked Then
                OptionCheckBox30.Checked = False
                PermissionCheckBox14.Checked = False
            Else
                OptionCheckBox30.Checked = True
                PermissionCheckBox14.Checked = True
            End If
            AutoRefresh = True
            nvspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same save-button marking for boxes with no parent/child rule, here 16 and, below, 20 to 29.
    ''' </summary>
    Private Sub ShowSaveButtonOnChange01(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PermissionCheckBox16.CheckedChanged
        If (AutoRefresh) Then

            nvspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowSaveButtonOnChange02(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PermissionCheckBox20.CheckedChanged
        If (AutoRefresh) Then

            nvspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowSaveButtonOnChange03(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PermissionCheckBox21.CheckedChanged
        If (AutoRefresh) Then

            nvspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowSaveButtonOnChange04(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PermissionCheckBox22.CheckedChanged
        If (AutoRefresh) Then

            nvspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowSaveButtonOnChange05(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PermissionCheckBox23.CheckedChanged
        If (AutoRefresh) Then

            nvspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowSaveButtonOnChange06(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PermissionCheckBox24.CheckedChanged
        If (AutoRefresh) Then

            nvspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowSaveButtonOnChange07(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PermissionCheckBox25.CheckedChanged
        If (AutoRefresh) Then

            nvspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowSaveButtonOnChange08(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PermissionCheckBox26.CheckedChanged
        If (AutoRefresh) Then

            nvspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowSaveButtonOnChange09(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PermissionCheckBox27.CheckedChanged
        If (AutoRefresh) Then

            nvspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowSaveButtonOnChange10(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PermissionCheckBox28.CheckedChanged
        If (AutoRefresh) Then

            nvspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowSaveButtonOnChange11(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PermissionCheckBox29.CheckedChanged
        If (AutoRefresh) Then

            nvspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Mirror of UpdateOption15FromOption14, triggered when box 30 changes.
    ''' </summary>
    Private Sub UpdateOption15FromOption30(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If (AutoRefresh) Then

            AutoRefresh = False
            If OptionCheckBox30.Checked Then
                PermissionCheckBox15.Checked = True
            Else
                If Not OptionCheckBox30.Checked And Not PermissionCheckBox14.Checked Then
                    PermissionCheckBox15.Checked = False
                End If
            End If
            AutoRefresh = True
            nvspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' The active flag has no dependants, so changing it only shows the save button.
    ''' </summary>
    Private Sub ShowSaveButtonOnChange12(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActiveCheckBox3.CheckedChanged
        If (AutoRefresh) Then

            nvspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Edits in the login, name and password fields show the save button the same way the checkbox
    ''' handlers do.
    ''' </summary>
    Private Sub ShowSaveButtonOnChange13(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nvlogintb.TextChanged
        If (AutoRefresh) Then

            nvspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowSaveButtonOnChange14(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nvntlogintb.TextChanged
        If (AutoRefresh) Then

            nvspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowSaveButtonOnChange15(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LastNameTextBox.TextChanged
        If (AutoRefresh) Then

            nvspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowSaveButtonOnChange16(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FirstNameTextBox.TextChanged
        If (AutoRefresh) Then

            nvspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowSaveButtonOnChange17(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasswordTextBox.TextChanged
        If (AutoRefresh) Then

            nvspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowSaveButtonOnChange18(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfirmPasswordTextBox.TextChanged
        If (AutoRefresh) Then

            nvspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' When a field loses focus, its text is replaced by the result of RemoveAmpersands; the
    ''' handlers below do the same for the other login, name and password boxes.
    ''' </summary>
    Private Sub SanitizeLoginText(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nvlogintb.Leave
        nvlogintb.Text = FormDataLoader.RemoveAmpersands(nvlogintb.Text)
    End Sub

    Private Sub SanitizeNtLoginText(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nvntlogintb.Leave
        nvntlogintb.Text = FormDataLoader.RemoveAmpersands(nvntlogintb.Text)
    End Sub

    Private Sub SanitizeNameText(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LastNameTextBox.Leave
        LastNameTextBox.Text = FormDataLoader.RemoveAmpersands(LastNameTextBox.Text)
    End Sub

    Private Sub SanitizeFirstNameText(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FirstNameTextBox.Leave
        FirstNameTextBox.Text = FormDataLoader.RemoveAmpersands(FirstNameTextBox.Text)
    End Sub

    Private Sub SanitizePassword1Text(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasswordTextBox.Leave
        PasswordTextBox.Text = FormDataLoader.RemoveAmpersands(PasswordTextBox.Text)
    End Sub

    Private Sub SanitizePassword2Text(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfirmPasswordTextBox.Leave
        ConfirmPasswordTextBox.Text = FormDataLoader.RemoveAmpersands(ConfirmPasswordTextBox.Text)
    End Sub
End Class
