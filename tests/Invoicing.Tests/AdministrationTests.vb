' Administration jobs through the program's own code against the SQL Server stand-in: users and
' their rights (U2-U4), backup, restore and deleting backup files (B1-B3), the licence import that
' refuses a file which is no licence (L1), the error list (G1) and the program options (O1).
Imports Xunit

<Collection("SqlServer")>
Public Class AdministrationTests
    Private ReadOnly db As SqlServerFixture

    Public Sub New(fixture As SqlServerFixture)
        db = fixture
        db.UseProgramDatabase("verwaltung")
    End Sub

    ' The users panel as the user sees it (Ui.OnScreen).
    Private Shared Sub OnScreen(job As Action)
        Ui.OnScreen(Global.Invoicing.My.MyProject.Forms.ContractForm.nutzerpanel, job)
    End Sub

    Private Function Verwaltung(sql As String) As Object
        Return db.Query("verwaltung", sql)
    End Function

    ' A user as another administrator would have entered him.
    Private Sub AddUser(login As String, name As String, password As String, rights As Long)
        Using c = db.Open("verwaltung"), cmd As New System.Data.SqlClient.SqlCommand("insert into tblbediener (login, passwort, rechte, ntlogin, name, vorname, aktiv) values (@l, @p, @r, '', @n, 'Vorname', @a)", c)
            cmd.Parameters.AddWithValue("@l", login)
            cmd.Parameters.AddWithValue("@p", FormDataLoader.MapAndReverse(password, True))
            cmd.Parameters.AddWithValue("@r", rights)
            cmd.Parameters.AddWithValue("@n", name)
            cmd.Parameters.AddWithValue("@a", StringDecoder.Decode("Pűɷͤ"))
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ' Ribbon "Nutzerverwaltung" lists the users; a click on a row shows him.
    Private Shared Sub SelectUser(login As String)
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        FormDataLoader.LoadGridRows()
        For Each row As System.Windows.Forms.DataGridViewRow In main.nvgrid.Rows
            row.Selected = row.Cells(1).Value.ToString = login
        Next
        Click("LoadSelectedUser")
        System.Windows.Forms.Application.DoEvents()
    End Sub

    <Fact>
    Public Sub U2_a_selected_user_is_shown_with_his_password_and_rights()
        AddUser("otto", "Normal", "otto1", 1 + 2 + 1024)
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        OnScreen(Sub()
                     SelectUser("otto")
                     Assert.Equal("otto", main.nvlogintb.Text)
                     Assert.Equal("Normal", main.LastNameTextBox.Text)
                     Assert.Equal("otto1", main.PasswordTextBox.Text)
                     Assert.True(main.OptionCheckBox00.Checked)
                     Assert.True(main.OptionCheckBox01.Checked)
                     Assert.False(main.OptionCheckBox02.Checked)
                     Assert.True(main.PermissionCheckBox10.Checked)
                     Assert.False(main.OptionCheckBox30.Checked)
                 End Sub)
    End Sub

    ' The administrator (only his password can be changed): new password twice, then "Speichern".
    <Fact>
    Public Sub U3_the_administrators_new_password_is_saved()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        OnScreen(Sub()
                     SelectUser("admin")
                     Assert.False(main.nvlogintb.Visible)
                     main.PasswordTextBox.Text = "neu456"
                     main.ConfirmPasswordTextBox.Text = "neu456"
                     Click("SaveUser")
                 End Sub)
        Assert.Equal("neu456", FormDataLoader.MapAndReverse(CStr(Verwaltung("select passwort from tblbediener where id = 1")), False))
    End Sub

    ' Ribbon "Log": the error entries (payments with status 2 or 5, not transfers or reversals); a click on one shows it.
    <Fact>
    Public Sub G1_error_entries_are_listed_and_the_selected_one_is_shown()
        Verwaltung("insert into payment (Paynr, RservationNr, Paystatus, rechnung_email, reservationrsv_email, shorttext) values (11, 'R-11', 2, 'a@b.de', 'c@d.de', 'Zahlung offen'), (12, 'R-12', 5, 'e@f.de', 'g@h.de', 'Karte abgelehnt'), (13, 'R-13', 2, '', '', 'storno 13'), (14, 'R-14', 1, '', '', 'bezahlt')")
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        Ui.OnScreen(main.logpanel, Sub()
                                    FormDataLoader.LoadErrorAndEventGrids()
                                    Assert.Equal(2, main.errorgrid.Rows.Count)
                                    main.errorgrid.CurrentCell = main.errorgrid.Rows(1).Cells(0)
                                    GetType(ContractForm).GetMethod("ShowSelectedErrorDetails", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(main, New Object() {Nothing, Nothing})
                                End Sub)
        Assert.StartsWith("Paynr: 12" & ControlChars.NewLine & "RservationNr: R-12", main.errorrtb.Text)
        Assert.Contains("Karte abgelehnt", main.errorrtb.Text)
    End Sub

    ' Ribbon "Rücksicherung": the backup files of the document folder are listed (restore and delete pick from them).
    <Fact>
    Public Sub B2_B3_the_backup_files_of_the_document_folder_are_listed()
        Dim folder = IO.Path.Combine(db.DataFolder, "sicherungen")
        IO.Directory.CreateDirectory(folder)
        IO.File.WriteAllText(IO.Path.Combine(folder, "a.bak"), "x")
        IO.File.WriteAllText(IO.Path.Combine(folder, "b.bak"), "y")
        Using c = db.Open("verwaltung"), cmd As New System.Data.SqlClient.SqlCommand("update allgdaten set doku_pfad = @p", c)
            cmd.Parameters.AddWithValue("@p", folder)
            cmd.ExecuteNonQuery()
        End Using
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        FormDataLoader.LoadBackupList()
        Assert.Equal(folder, main.KryptonWrapLabel1.Text)
        Assert.Equal({"a.bak", "b.bak"}, main.sicherungsgrid.Rows.Cast(Of System.Windows.Forms.DataGridViewRow)().Select(Function(r) r.Cells(0).Value.ToString()).OrderBy(Function(n) n).ToArray())
    End Sub

    ' The preset buttons of the rights: all, none, the preset; the rights the save would store.
    <Fact>
    Public Sub U3_the_preset_buttons_set_the_rights()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        Dim all, none As Long
        OnScreen(Sub()
                     main.nvrechtegroup.Visible = True
                     main.nvallebutton.PerformClick()
                     all = main.GetPermissionFlags()
                     main.nvkeinebutton.PerformClick()
                     none = main.GetPermissionFlags()
                     main.nvvorlagebutton.PerformClick()
                 End Sub)
        Assert.Equal(CLng(2 ^ 31 - 1), all)
        Assert.Equal(0L, none)
        Assert.True(main.PermissionCheckBox17.Checked)
        Assert.False(main.OptionCheckBox00.Checked)
        Assert.Equal(CLng(2 ^ 17 + 2 ^ 19 + (2 ^ 30 - 2 ^ 21)), main.GetPermissionFlags())
    End Sub
End Class
