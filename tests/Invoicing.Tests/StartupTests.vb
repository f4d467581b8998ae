' Start-up jobs through the program's own code against the SQL Server stand-in: a new database
' (N4), a saved configuration and the switch to it (N2, N1), the version check (N3), deleting a
' database (N5), the login by system user name (U1), the rights of the user, the login form with a
' changed password (P1) and the licence check, which stays in force.
Imports Xunit

<Collection("SqlServer")>
Public Class StartupTests
    Private ReadOnly db As SqlServerFixture

    Public Sub New(fixture As SqlServerFixture)
        db = fixture
        db.UseProgramDatabase("neu")
    End Sub

    ' What the panel's "Speichern" does with the fields typed in, then the grid of configurations.
    Private Shared Sub SaveConfiguration(name As String, database As String, server As String)
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        FormDataLoader.LoadConfigGrid() ' as the panel opens: on a new machine it makes the registry key the configurations go in
        main.DatabaseNameTextBox.Text = name
        main.dbkbeschreibungtb.Text = "Test"
        main.dbkservertb.Text = server
        main.dbkdatabasetb.Text = database
        main.DatabaseUserTextBox.Text = "sa"
        main.DatabasePasswordTextBox.Text = "geheim"
        main.dbkstandardcb.Checked = True
        GetType(ContractForm).GetMethod("SaveDatabaseSettings", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(main, New Object() {Nothing, EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub A_saved_configuration_is_the_database_the_program_switches_to()
        SaveConfiguration("neucfg", "neu", "127.0.0.1," & db.Port)
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        main.DatabaseName = ""
        main.LoadDatabaseState()
        Assert.True(main.IsEnabled)
        Assert.Equal("neu", main.DatabaseName)
        Assert.True(FormDataLoader.ValidateDatabaseConfigs(""))
        Microsoft.Win32.Registry.LocalMachine.OpenSubKey(ContractForm.hivepath, True).DeleteSubKey("neucfg")
    End Sub

    <Fact>
    Public Sub A_database_is_deleted_with_the_master_password()
        db.UseProgramDatabase("weg")
        SaveConfiguration("wegcfg", "weg", "127.0.0.1," & db.Port)
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        For Each row As System.Windows.Forms.DataGridViewRow In main.dbkonfiggrid.Rows
            row.Selected = row.Cells(2).Value.ToString = "wegcfg"
        Next
        Dim prompt As New dbdeletepwenter
        prompt.passwordtb.Text = "admin"
        prompt.DeleteDatabase()
        Assert.False(IO.File.Exists(IO.Path.Combine(db.DataFolder, "weg.sqlite")))
        Assert.Null(Microsoft.Win32.Registry.LocalMachine.OpenSubKey(ContractForm.xuserroot & "wegcfg"))
    End Sub

    ' "Aktualisieren" of an older database (version 115 only by SQL), master password, Yes, OK: the row shows its version and the one it needs.
    <Fact>
    Public Sub An_older_database_is_checked_again_after_the_update()
        db.UseProgramDatabase("alt")
        db.Query("alt", "update dbversion set buchversion = 115")
        SaveConfiguration("altcfg", "alt", "127.0.0.1," & db.Port)
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        Dim alt = main.dbkonfiggrid.Rows.Cast(Of System.Windows.Forms.DataGridViewRow)().Single(Function(r) r.Cells(2).Value.ToString = "altcfg")
        alt.Selected = True
        Dim prompt As New DatabaseUpdateForm
        prompt.passwordtb.Text = "admin"
        AnsweringYes(Sub() prompt.UpdateDatabase())
        Assert.Equal("115", alt.Cells(6).Value.ToString)
        Assert.EndsWith(" 116/", alt.Cells(7).Value.ToString)
        Microsoft.Win32.Registry.LocalMachine.OpenSubKey(ContractForm.hivepath, True).DeleteSubKey("altcfg")
    End Sub

    Private Function Neu(sql As String) As Object
        Return db.Query("neu", sql)
    End Function

    <Fact>
    Public Sub A_new_database_has_the_supported_version_and_the_first_user()
        Assert.Equal(CInt(Global.Invoicing.My.MySettingsProperty.Settings.supporteddbversion), CInt(Neu("select mpdbversion from velag")))
        Assert.Equal(CInt(Global.Invoicing.My.MySettingsProperty.Settings.supporteddbversion), CInt(Neu("Select max(buchversion) from dbversion")))
        Assert.Equal(Environment.UserName, CStr(Neu("select ntlogin from tblbediener where login = 'admin'")))
    End Sub

    <Fact>
    Public Sub The_system_user_who_made_the_database_is_logged_in_with_every_right()
        Global.Invoicing.My.MyProject.Forms.ContractForm.BatchId = -1
        FormDataLoader.CheckLicenseActivation()
        Assert.Equal(1, Global.Invoicing.My.MyProject.Forms.ContractForm.BatchId)
        Assert.True(FormDataLoader.IsFeatureBitSet(1, 0))
        Assert.True(FormDataLoader.IsFeatureBitSet(1, 30))
        Assert.False(FormDataLoader.IsFeatureBitSet(2, 0))
    End Sub

    <Fact>
    Public Sub The_login_form_accepts_a_changed_password_and_the_user_gets_in()
        Using c = db.Open("neu"), cmd As New System.Data.SqlClient.SqlCommand("update tblbediener set passwort = @p where id = 1", c)
            cmd.Parameters.AddWithValue("@p", FormDataLoader.MapAndReverse("neu123", True))
            cmd.ExecuteNonQuery()
        End Using
        Global.Invoicing.My.MyProject.Forms.ContractForm.BatchId = -1
        Dim login As New LoginForm
        login.logintb.Text = "admin"
        login.passwordtb.Text = "neu123"
        login.TryLogin()
        Assert.Equal(1, Global.Invoicing.My.MyProject.Forms.ContractForm.BatchId)
    End Sub

    <Fact>
    Public Sub An_unlicensed_database_stays_unlicensed()
        Assert.False(FormDataLoader.IsLicenseValid())
    End Sub
End Class
