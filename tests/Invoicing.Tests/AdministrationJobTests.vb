' Administration jobs through the program's own code against the SQL Server stand-in: the program
' options (O1), the default temporary folder (O2), the print-template pages (O5) and the developer console's
' link list (H1).
Imports Xunit

<Collection("SqlServer")>
Public Class AdministrationJobTests
    Private ReadOnly db As SqlServerFixture

    Public Sub New(fixture As SqlServerFixture)
        db = fixture
        db.UseProgramDatabase("verwaltungjobs")
    End Sub

    Private Function Verwaltung(sql As String) As Object
        Return db.Query("verwaltungjobs", sql)
    End Function

    ' Extras -> Einstellungen: paths, mail account, a number above its limit, two options, "Speichern"; read back on the next visit (the temporary folder as after a restart).
    <Fact>
    Public Sub O1_the_program_options_are_saved_and_read_back()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        main.ResetSettingsPage()
        main.KryptonTextBox41.Text = "50000000000"
        main.PathTextBox.Text = "/tmp/kopien"
        main.BackupPathTextBox.Text = "/tmp/sicherungen"
        main.ctempdirtb.Text = "/tmp/temp"
        main.cmailservertb.Text = "127.0.0.1"
        main.cmailsendertb.Text = "verlag@localhost"
        main.cmailpasswordtb.Text = "geheim"
        main.KryptonCheckBox30.Checked = True
        main.via02cb.Checked = False
        main.ChoiceRadio2.Checked = True
        Click("SaveOptionsAndHideButton")
        Assert.Equal("/tmp/kopien", CStr(Verwaltung("SELECT doku_pfad FROM allgdaten")))
        Assert.Equal("127.0.0.1", main.MailServer)
        main.PathTextBox.Text = ""
        main.cmailpasswordtb.Text = ""
        main.KryptonCheckBox30.Checked = False
        main.via02cb.Checked = True
        main.ChoiceRadio0.Checked = True
        main.TempDirectory = ""
        main.ResetSettingsPage()
        Assert.Equal("/tmp/temp", main.ctempdirtb.Text)
        Assert.InRange(CInt(main.KryptonTextBox41.Text), 1, 120)
        Assert.Equal("/tmp/kopien", main.PathTextBox.Text)
        Assert.Equal("/tmp/sicherungen", main.BackupPathTextBox.Text)
        Assert.Equal("geheim", main.cmailpasswordtb.Text)
        Assert.True(main.KryptonCheckBox30.Checked)
        Assert.False(main.via02cb.Checked)
        Assert.True(main.ChoiceRadio2.Checked)
        ' A folder chosen in the folder dialog (which fills the box without its own cleaning) keeps its apostrophe.
        main.PathTextBox.Text = "/tmp/o'kopien"
        Click("SaveOptionsAndHideButton")
        Assert.Equal("/tmp/o'kopien", CStr(Verwaltung("SELECT doku_pfad FROM allgdaten")))
    End Sub

    ' Extras -> Einstellungen -> temporary folder "Anlegen": the system's temporary folder.
    <Fact>
    Public Sub O2_the_default_temporary_folder_is_offered()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        main.ctempdirtb.Text = ""
        Click("InitTempDirectory")
        Assert.Equal(System.IO.Path.GetTempPath().TrimEnd("\"c), main.ctempdirtb.Text)
    End Sub

    ' Extras -> Einstellungen -> Druckvorlagen: the contract-offer and reminder templates show their stored layout.
    <Fact>
    Public Sub O5_the_print_template_pages_show_the_stored_layout()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        FormDataLoader.LoadDvagvFromDatabase()
        Assert.Equal("100", main.AverageTextBox7.Text)
        Assert.True(main.AverageCheckBox1.Checked)
        Assert.NotNull(main.AverageSeries1Picture.Image)
        FormDataLoader.LoadDvmFromDatabase()
        Assert.Equal("20", main.MeasureTextBox1.Text)
        Assert.True(main.MeasureCheckBox6.Checked)
    End Sub

    ' Extras -> Bastelhilfe (console) -> "Lieferschein" -> "Links generieren": a mail link per delivery-note entry.
    <Fact>
    Public Sub H1_the_console_lists_a_mail_link_per_delivery_note_entry()
        Using c = db.Open("verwaltungjobs"), cmd As New System.Data.SqlClient.SqlCommand("insert into Firmen (Firmennummer) values ('F1'); insert into Vorgangsdatei (a, B, Datum, email, name1, name2, nn, vz) values ('L', 'F1', '01.12.2026', 'kunde1@example.org', 'Lieferung 1', 'Text 1', 'Meier', 'Hans'), ('L', 'F1', '02.12.2026', 'kunde2@example.org', NULL, 'Text 2', 'Schulz', NULL), ('R', 'F1', '03.12.2026', 'rechnung@example.org', 'x', 'x', 'x', 'x')", c)
            cmd.ExecuteNonQuery()
        End Using
        Using console As New ImportForm()
            GetType(ImportForm).GetMethod("Button3_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(console, New Object() {Nothing, EventArgs.Empty})
            Assert.StartsWith("mailto:kunde1@example.org&subject=Lieferung 1&body=Text 1&", console.SqlBox.Text)
            Assert.Contains("mailto:kunde2@example.org", console.SqlBox.Text)
            Assert.DoesNotContain("rechnung@example.org", console.SqlBox.Text)
        End Using
    End Sub
    ' Info -> "Webseite": the support address is opened by the desktop's browser (BROWSER points xdg-open at a script that notes the address).
    <Fact>
    Public Sub L2_the_support_web_site_is_opened_by_the_desktop()
        Dim opened = IO.Path.Combine(IO.Path.GetTempPath(), "support-" & Guid.NewGuid().ToString("N") & ".txt")
        IO.File.WriteAllText(opened & ".sh", "#!/bin/sh" & vbLf & "echo ""$1"" >> '" & opened & "'" & vbLf)
        Process.Start("chmod", "+x " & opened & ".sh").WaitForExit()
        Environment.SetEnvironmentVariable("BROWSER", opened & ".sh")
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        GetType(Windows.Forms.LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(main.KryptonLinkLabel2, New Object() {New Windows.Forms.LinkLabelLinkClickedEventArgs(main.KryptonLinkLabel2.Links(0))})
        Dim waited = 0
        While waited < 10000 AndAlso Not IO.File.Exists(opened)
            Threading.Thread.Sleep(200)
            waited += 200
        End While
        Assert.StartsWith("http://", IO.File.ReadAllText(opened))
    End Sub
    ' Druckvorlagen, template 0 (labels): a position and the line changed, "Speichern", page opened again.
    <Fact>
    Public Sub O5_the_label_template_is_saved_and_read_back()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        FormDataLoader.LoadLabelSettings()
        main.druvo_etiketten_tbd.Text = FormDataLoader.FormatFixedLengthCode("7x7", 5, 2)
        main.druvo_etiketten_liniecb.Checked = False
        Click("SaveLabelSettings")
        FormDataLoader.LoadLabelSettings()
        Assert.Equal(77D, CDec(main.druvo_etiketten_tbd.Text))
        Assert.False(main.druvo_etiketten_liniecb.Checked)
        Assert.True(main.druvo_etiketten_absendercb.Checked)
    End Sub

    ' Druckvorlagen, template 3 (rows): the page opens with its preview; a position and a part changed, saved, read back.
    <Fact>
    Public Sub O5_the_row_template_is_saved_and_read_back()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        FormDataLoader.LoadRowSettings()
        Assert.NotNull(main.dvagks1pb.Image)
        main.TextBoxSeven.Text = FormDataLoader.FormatFixedLengthCode("120", 5, 2)
        main.CheckBoxTwo.Checked = False
        Click("SaveDvagkSettings")
        FormDataLoader.LoadRowSettings()
        Assert.Equal(120D, CDec(main.TextBoxSeven.Text))
        Assert.False(main.CheckBoxTwo.Checked)
        Assert.True(main.CheckBoxOne.Checked)
    End Sub

    ' Druckvorlagen, template 5 (order confirmation layout): a position and a part changed, saved, read back.
    <Fact>
    Public Sub O5_the_order_confirmation_template_is_saved_and_read_back()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        FormDataLoader.LoadSheetA()
        main.GroupATextBox7.Text = FormDataLoader.FormatFixedLengthCode("150", 5, 2)
        main.GroupACheckBox1.Checked = False
        Click("SaveAbSettings")
        FormDataLoader.LoadSheetA()
        Assert.Equal(150D, CDec(main.GroupATextBox7.Text))
        Assert.False(main.GroupACheckBox1.Checked)
        Assert.True(main.GroupACheckBox2.Checked)
    End Sub

    ' Druckvorlagen, template 4 (delivery-note layout): a position and a part changed, saved, read back.
    <Fact>
    Public Sub O5_the_delivery_note_template_is_saved_and_read_back()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        FormDataLoader.LoadSheetB()
        main.ListTextBox7.Text = FormDataLoader.FormatFixedLengthCode("150", 5, 2)
        main.OptionCheckBox2.Checked = False
        Click("SaveVlsSettings")
        FormDataLoader.LoadSheetB()
        Assert.Equal(150D, CDec(main.ListTextBox7.Text))
        Assert.False(main.OptionCheckBox2.Checked)
        Assert.True(main.ListCheckBox1.Checked)
    End Sub

    ' Druckvorlagen, template 7 (invoice layout): a position and two parts changed, saved, read back.
    <Fact>
    Public Sub O5_the_invoice_template_is_saved_and_read_back()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        FormDataLoader.LoadDvrgFromDatabase()
        main.GroupTextBox3.Text = FormDataLoader.FormatFixedLengthCode("55", 5, 2)
        main.GroupCheckBox2.Checked = False
        main.RangeCheckBox13.Checked = False
        Click("SaveRgSettings")
        FormDataLoader.LoadDvrgFromDatabase()
        Assert.Equal(55D, CDec(main.GroupTextBox3.Text))
        Assert.False(main.GroupCheckBox2.Checked)
        Assert.False(main.RangeCheckBox13.Checked)
        Assert.True(main.GroupCheckBox1.Checked)
    End Sub
End Class
