Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents rwnzedatumbox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents mahnungspage As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonButton95 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton97 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton98 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton100 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents mahnungsdruckgrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents KryptonGroupBox49 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents KryptonButton101 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton102 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonLabel319 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents ctempdirtb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonButton103 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonGroupBox56 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents KryptonLabel307 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents cmailusertb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonButton107 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonLabel320 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents cmailservertb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel321 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents cmailsendertb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel325 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents cmailpasswordtb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonNavigator13 As ComponentFactory.Krypton.Navigator.KryptonNavigator
    Friend WithEvents KryptonPage40 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonPage41 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents eventgrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents KryptonButton3 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton106 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents moralgroup As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents morallab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents moralbar As System.Windows.Forms.ProgressBar
    Friend WithEvents bundzettelversandpb As System.Windows.Forms.ProgressBar
    Friend WithEvents einzelversandpb As System.Windows.Forms.ProgressBar
    Friend WithEvents artikelneupanel As ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
    Friend WithEvents ButtonSpecHeaderGroup19 As ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup
    Friend WithEvents KryptonNavigator14 As ComponentFactory.Krypton.Navigator.KryptonNavigator
    Friend WithEvents KryptonPage42 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents fgruppenpage As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonNavigator15 As ComponentFactory.Krypton.Navigator.KryptonNavigator
    Friend WithEvents KryptonPage45 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonPage46 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents agruppenpage As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents artikelneugroup As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents KryptonLabel326 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents artikelneubruttoradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents artikelneunettoradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents artikelneuaktivcb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonLabel327 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel328 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents artikelneuversandtb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel329 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents artikelneuneubutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonLabel331 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel332 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents artikelneulaufzeitgruppecb As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents artikelneuversandgruppecb As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents KryptonLabel333 As ComponentFactory.Krypton.Toolkit.KryptonLabel

    Private Sub CreateLogpanel()
        Me.logpanel = New ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup()
        Me.KryptonNavigator13 = New ComponentFactory.Krypton.Navigator.KryptonNavigator()
        Me.KryptonPage40 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.errorgrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.KryptonButton2 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton1 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.errorrtb = New ComponentFactory.Krypton.Toolkit.KryptonRichTextBox()
        Me.KryptonPage41 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.eventgrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.KryptonButton3 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton106 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.ButtonSpecHeaderGroup4 = New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup()
        Me.DataGridViewTextBoxColumn61 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn62 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn64 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn65 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn66 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn67 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    End Sub

    Private Sub InitializeLogpanel()
        Me.logpanel.SuspendLayout()
        'logpanel
        Me.logpanel.Panel.Controls.Add(Me.KryptonNavigator13)
        Me.logpanel.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup() {Me.ButtonSpecHeaderGroup4})
        Me.logpanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.logpanel.Name = "logpanel"
        Me.logpanel.Size = New System.Drawing.Size(1248, 728)
        Me.logpanel.ValuesPrimary.Heading = "Protokoll"
        Me.logpanel.Visible = False
        'KryptonNavigator13
        Me.KryptonNavigator13.Pages.AddRange(New ComponentFactory.Krypton.Navigator.KryptonPage() {Me.KryptonPage40, Me.KryptonPage41})
        Me.KryptonNavigator13.Location = New System.Drawing.Point(6, 6)
        Me.KryptonNavigator13.Name = "KryptonNavigator13"
        Me.KryptonNavigator13.Size = New System.Drawing.Size(1234, 672)
        Me.logpanel.ResumeLayout(False)
        Me.logpanel.PerformLayout()
        'ButtonSpecHeaderGroup4
        Me.ButtonSpecHeaderGroup4.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.Close
        Me.ButtonSpecHeaderGroup4.UniqueName = "ButtonSpecHeaderGroup4"
    End Sub

    Private Sub InitializeKryptonPage40()
        Me.KryptonPage40.SuspendLayout()
        'KryptonPage40
        Me.KryptonPage40.Controls.Add(Me.errorgrid)
        Me.KryptonPage40.Controls.Add(Me.KryptonButton2)
        Me.KryptonPage40.Controls.Add(Me.KryptonButton1)
        Me.KryptonPage40.Controls.Add(Me.errorrtb)
        Me.KryptonPage40.Name = "KryptonPage40"
        Me.KryptonPage40.Text = "Fehler"
        'errorgrid
        Me.errorgrid.Location = New System.Drawing.Point(6, 38)
        Me.errorgrid.Name = "errorgrid"
        Me.errorgrid.Size = New System.Drawing.Size(1194, 190)
        Me.errorgrid.AllowUserToAddRows = False
        Me.errorgrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn61, Me.DataGridViewTextBoxColumn62, Me.DataGridViewTextBoxColumn64, Me.DataGridViewTextBoxColumn65, Me.DataGridViewTextBoxColumn66, Me.DataGridViewTextBoxColumn67})
        Me.errorgrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'DataGridViewTextBoxColumn61
        Me.DataGridViewTextBoxColumn61.HeaderText = "Paynr"
        Me.DataGridViewTextBoxColumn61.Name = "DataGridViewTextBoxColumn61"
        'DataGridViewTextBoxColumn62
        Me.DataGridViewTextBoxColumn62.HeaderText = "RservationNr"
        Me.DataGridViewTextBoxColumn62.Name = "DataGridViewTextBoxColumn62"
        'DataGridViewTextBoxColumn64
        Me.DataGridViewTextBoxColumn64.HeaderText = "Paystatus"
        Me.DataGridViewTextBoxColumn64.Name = "DataGridViewTextBoxColumn64"
        'DataGridViewTextBoxColumn65
        Me.DataGridViewTextBoxColumn65.HeaderText = "Rechnung email"
        Me.DataGridViewTextBoxColumn65.Name = "DataGridViewTextBoxColumn65"
        'DataGridViewTextBoxColumn66
        Me.DataGridViewTextBoxColumn66.HeaderText = "Reservationrsv e"
        Me.DataGridViewTextBoxColumn66.Name = "DataGridViewTextBoxColumn66"
        'DataGridViewTextBoxColumn67
        Me.DataGridViewTextBoxColumn67.HeaderText = "Shorttext"
        Me.DataGridViewTextBoxColumn67.Name = "DataGridViewTextBoxColumn67"
        'KryptonButton2
        Me.KryptonButton2.Location = New System.Drawing.Point(6, 6)
        Me.KryptonButton2.Name = "KryptonButton2"
        Me.KryptonButton2.Size = New System.Drawing.Size(110, 26)
        Me.KryptonButton2.Text = "Alle löschen"
        'KryptonButton1
        Me.KryptonButton1.Location = New System.Drawing.Point(122, 6)
        Me.KryptonButton1.Name = "KryptonButton1"
        Me.KryptonButton1.Size = New System.Drawing.Size(103, 26)
        Me.KryptonButton1.Text = "Exportieren"
        'errorrtb
        Me.errorrtb.Location = New System.Drawing.Point(6, 234)
        Me.errorrtb.Name = "errorrtb"
        Me.errorrtb.Size = New System.Drawing.Size(1194, 406)
        Me.KryptonPage40.ResumeLayout(False)
        Me.KryptonPage40.PerformLayout()
    End Sub

    Private Sub InitializeKryptonPage41()
        Me.KryptonPage41.SuspendLayout()
        'KryptonPage41
        Me.KryptonPage41.Controls.Add(Me.eventgrid)
        Me.KryptonPage41.Controls.Add(Me.KryptonButton3)
        Me.KryptonPage41.Controls.Add(Me.KryptonButton106)
        Me.KryptonPage41.Name = "KryptonPage41"
        Me.KryptonPage41.Text = "Ereignisse"
        'eventgrid
        Me.eventgrid.Location = New System.Drawing.Point(6, 38)
        Me.eventgrid.Name = "eventgrid"
        Me.eventgrid.Size = New System.Drawing.Size(1194, 602)
        Me.eventgrid.AllowUserToAddRows = False
        Me.eventgrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column3, Me.Column4})
        Me.eventgrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'Column3
        Me.Column3.HeaderText = "Value"
        Me.Column3.Name = "Column3"
        'Column4
        Me.Column4.HeaderText = "Field"
        Me.Column4.Name = "Column4"
        'KryptonButton3
        Me.KryptonButton3.Location = New System.Drawing.Point(6, 6)
        Me.KryptonButton3.Name = "KryptonButton3"
        Me.KryptonButton3.Size = New System.Drawing.Size(110, 26)
        Me.KryptonButton3.Text = "Alle löschen"
        'KryptonButton106
        Me.KryptonButton106.Location = New System.Drawing.Point(122, 6)
        Me.KryptonButton106.Name = "KryptonButton106"
        Me.KryptonButton106.Size = New System.Drawing.Size(103, 26)
        Me.KryptonButton106.Text = "Exportieren"
        Me.KryptonPage41.ResumeLayout(False)
        Me.KryptonPage41.PerformLayout()
    End Sub

    Private Sub InitializeKryptonPage67()
        Me.KryptonPage67.SuspendLayout()
        Me.KryptonGroupBox1.SuspendLayout()
        Me.KryptonGroupBox2.SuspendLayout()
        Me.KryptonGroupBox11.SuspendLayout()
        Me.KryptonGroupBox20.SuspendLayout()
        Me.KryptonGroupBox26.SuspendLayout()
        Me.KryptonGroupBox27.SuspendLayout()
        Me.KryptonGroupBox33.SuspendLayout()
        Me.KryptonGroupBox34.SuspendLayout()
        Me.KryptonGroupBox48.SuspendLayout()
        Me.KryptonGroupBox49.SuspendLayout()
        Me.KryptonGroupBox56.SuspendLayout()
        Me.KryptonGroupBox64.SuspendLayout()
        'KryptonPage67
        Me.KryptonPage67.Controls.Add(Me.KryptonGroupBox1)
        Me.KryptonPage67.Controls.Add(Me.KryptonGroupBox2)
        Me.KryptonPage67.Controls.Add(Me.KryptonGroupBox11)
        Me.KryptonPage67.Controls.Add(Me.KryptonGroupBox20)
        Me.KryptonPage67.Controls.Add(Me.KryptonGroupBox26)
        Me.KryptonPage67.Controls.Add(Me.KryptonGroupBox27)
        Me.KryptonPage67.Controls.Add(Me.KryptonGroupBox33)
        Me.KryptonPage67.Controls.Add(Me.KryptonGroupBox34)
        Me.KryptonPage67.Controls.Add(Me.KryptonGroupBox48)
        Me.KryptonPage67.Controls.Add(Me.KryptonGroupBox49)
        Me.KryptonPage67.Controls.Add(Me.KryptonButton46)
        Me.KryptonPage67.Controls.Add(Me.KryptonLabel248)
        Me.KryptonPage67.Controls.Add(Me.cwordvorlagetb)
        Me.KryptonPage67.Controls.Add(Me.KryptonLabel249)
        Me.KryptonPage67.Controls.Add(Me.standardversandcombo)
        Me.KryptonPage67.Controls.Add(Me.KryptonGroupBox56)
        Me.KryptonPage67.Controls.Add(Me.KryptonGroupBox64)
        Me.KryptonPage67.Name = "KryptonPage67"
        Me.KryptonPage67.AutoScroll = True
        Me.KryptonPage67.Text = "Allgemein"
        'KryptonGroupBox1
        Me.KryptonGroupBox1.Panel.Controls.Add(Me.KryptonLabel42)
        Me.KryptonGroupBox1.Panel.Controls.Add(Me.KryptonLabel41)
        Me.KryptonGroupBox1.Panel.Controls.Add(Me.KryptonTextBox42)
        Me.KryptonGroupBox1.Panel.Controls.Add(Me.KryptonTextBox41)
        Me.KryptonGroupBox1.Panel.Controls.Add(Me.KryptonLabel247)
        Me.KryptonGroupBox1.Panel.Controls.Add(Me.MaxRangeTextBox)
        Me.KryptonGroupBox1.Location = New System.Drawing.Point(6, 38)
        Me.KryptonGroupBox1.Name = "KryptonGroupBox1"
        Me.KryptonGroupBox1.Size = New System.Drawing.Size(397, 116)
        Me.KryptonGroupBox1.Values.Heading = "Nummernkreise"
        'KryptonLabel42
        Me.KryptonLabel42.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel42.Name = "KryptonLabel42"
        Me.KryptonLabel42.Text = "Nummer 2"
        'KryptonLabel41
        Me.KryptonLabel41.Location = New System.Drawing.Point(6, 35)
        Me.KryptonLabel41.Name = "KryptonLabel41"
        Me.KryptonLabel41.Text = "Nummer 1"
        'KryptonTextBox42
        Me.KryptonTextBox42.Location = New System.Drawing.Point(121, 6)
        Me.KryptonTextBox42.Name = "KryptonTextBox42"
        Me.KryptonTextBox42.Size = New System.Drawing.Size(260, 20)
        'KryptonTextBox41
        Me.KryptonTextBox41.Location = New System.Drawing.Point(121, 32)
        Me.KryptonTextBox41.Name = "KryptonTextBox41"
        Me.KryptonTextBox41.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel247
        Me.KryptonLabel247.Location = New System.Drawing.Point(6, 61)
        Me.KryptonLabel247.Name = "KryptonLabel247"
        Me.KryptonLabel247.Text = "Max. Rechnungen"
        'MaxRangeTextBox
        Me.MaxRangeTextBox.Location = New System.Drawing.Point(121, 58)
        Me.MaxRangeTextBox.Name = "MaxRangeTextBox"
        Me.MaxRangeTextBox.Size = New System.Drawing.Size(260, 20)
        'KryptonGroupBox2
        Me.KryptonGroupBox2.Panel.Controls.Add(Me.KryptonLabel1)
        Me.KryptonGroupBox2.Panel.Controls.Add(Me.KryptonLabel2)
        Me.KryptonGroupBox2.Panel.Controls.Add(Me.srrabatttb)
        Me.KryptonGroupBox2.Panel.Controls.Add(Me.srkundetb)
        Me.KryptonGroupBox2.Location = New System.Drawing.Point(409, 38)
        Me.KryptonGroupBox2.Name = "KryptonGroupBox2"
        Me.KryptonGroupBox2.Size = New System.Drawing.Size(460, 90)
        Me.KryptonGroupBox2.Values.Heading = "Sonderrabatt"
        'KryptonLabel1
        Me.KryptonLabel1.Location = New System.Drawing.Point(6, 6)
        Me.KryptonLabel1.Name = "KryptonLabel1"
        Me.KryptonLabel1.AutoSize = False
        Me.KryptonLabel1.Size = New System.Drawing.Size(220, 20)
        'KryptonLabel2
        Me.KryptonLabel2.Location = New System.Drawing.Point(232, 9)
        Me.KryptonLabel2.Name = "KryptonLabel2"
        Me.KryptonLabel2.Text = "Rabatt"
        'srrabatttb
        Me.srrabatttb.Location = New System.Drawing.Point(284, 6)
        Me.srrabatttb.Name = "srrabatttb"
        Me.srrabatttb.Size = New System.Drawing.Size(160, 20)
        'srkundetb
        Me.srkundetb.Location = New System.Drawing.Point(58, 32)
        Me.srkundetb.Name = "srkundetb"
        Me.srkundetb.Size = New System.Drawing.Size(160, 20)
        'KryptonGroupBox11
        Me.KryptonGroupBox11.Panel.Controls.Add(Me.LsOptionRadioFirst)
        Me.KryptonGroupBox11.Panel.Controls.Add(Me.LsOptionRadioSecond)
        Me.KryptonGroupBox11.Panel.Controls.Add(Me.ArticleCheckBox)
        Me.KryptonGroupBox11.Panel.Controls.Add(Me.ProcessingCheckBox)
        Me.KryptonGroupBox11.Panel.Controls.Add(Me.SurchargeCheckBox)
        Me.KryptonGroupBox11.Location = New System.Drawing.Point(6, 160)
        Me.KryptonGroupBox11.Name = "KryptonGroupBox11"
        Me.KryptonGroupBox11.Size = New System.Drawing.Size(461, 94)
        Me.KryptonGroupBox11.Values.Heading = "Lieferscheine"
        'LsOptionRadioFirst
        Me.LsOptionRadioFirst.Location = New System.Drawing.Point(6, 6)
        Me.LsOptionRadioFirst.Name = "LsOptionRadioFirst"
        Me.LsOptionRadioFirst.AutoSize = False
        Me.LsOptionRadioFirst.Size = New System.Drawing.Size(175, 22)
        Me.LsOptionRadioFirst.Text = "Lieferschein-Option 1"
        'LsOptionRadioSecond
        Me.LsOptionRadioSecond.Location = New System.Drawing.Point(187, 6)
        Me.LsOptionRadioSecond.Name = "LsOptionRadioSecond"
        Me.LsOptionRadioSecond.AutoSize = False
        Me.LsOptionRadioSecond.Size = New System.Drawing.Size(175, 22)
        Me.LsOptionRadioSecond.Text = "Lieferschein-Option 2"
        'ArticleCheckBox
        Me.ArticleCheckBox.Location = New System.Drawing.Point(368, 6)
        Me.ArticleCheckBox.Name = "ArticleCheckBox"
        Me.ArticleCheckBox.Text = "Artikel"
        'ProcessingCheckBox
        Me.ProcessingCheckBox.Location = New System.Drawing.Point(6, 34)
        Me.ProcessingCheckBox.Name = "ProcessingCheckBox"
        Me.ProcessingCheckBox.Text = "Bearbeitung"
        'SurchargeCheckBox
        Me.SurchargeCheckBox.Location = New System.Drawing.Point(117, 34)
        Me.SurchargeCheckBox.Name = "SurchargeCheckBox"
        Me.SurchargeCheckBox.Text = "Zuschlag"
        'KryptonGroupBox20
        Me.KryptonGroupBox20.Panel.Controls.Add(Me.KryptonLabel234)
        Me.KryptonGroupBox20.Panel.Controls.Add(Me.BackupPathTextBox)
        Me.KryptonGroupBox20.Panel.Controls.Add(Me.KryptonButton92)
        Me.KryptonGroupBox20.Panel.Controls.Add(Me.cpfadbutton)
        Me.KryptonGroupBox20.Panel.Controls.Add(Me.cpfadlabel)
        Me.KryptonGroupBox20.Panel.Controls.Add(Me.KryptonLabel124)
        Me.KryptonGroupBox20.Panel.Controls.Add(Me.PathTextBox)
        Me.KryptonGroupBox20.Location = New System.Drawing.Point(473, 160)
        Me.KryptonGroupBox20.Name = "KryptonGroupBox20"
        Me.KryptonGroupBox20.Size = New System.Drawing.Size(476, 128)
        Me.KryptonGroupBox20.Values.Heading = "Datensicherung"
        'KryptonLabel234
        Me.KryptonLabel234.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel234.Name = "KryptonLabel234"
        Me.KryptonLabel234.Text = "Sicherungspfad"
        'BackupPathTextBox
        Me.BackupPathTextBox.Location = New System.Drawing.Point(114, 6)
        Me.BackupPathTextBox.Name = "BackupPathTextBox"
        Me.BackupPathTextBox.Size = New System.Drawing.Size(260, 20)
        'KryptonButton92
        Me.KryptonButton92.Location = New System.Drawing.Point(380, 6)
        Me.KryptonButton92.Name = "KryptonButton92"
        Me.KryptonButton92.Size = New System.Drawing.Size(80, 26)
        Me.KryptonButton92.Text = "Sichern"
        'cpfadbutton
        Me.cpfadbutton.Location = New System.Drawing.Point(6, 38)
        Me.cpfadbutton.Name = "cpfadbutton"
        Me.cpfadbutton.Size = New System.Drawing.Size(117, 26)
        Me.cpfadbutton.Text = "Kopierpfad..."
        'cpfadlabel
        Me.cpfadlabel.Location = New System.Drawing.Point(129, 38)
        Me.cpfadlabel.Name = "cpfadlabel"
        Me.cpfadlabel.Text = "Kopierpfad"
        'KryptonLabel124
        Me.KryptonLabel124.Location = New System.Drawing.Point(6, 73)
        Me.KryptonLabel124.Name = "KryptonLabel124"
        Me.KryptonLabel124.Text = "Kopierpfad"
        'PathTextBox
        Me.PathTextBox.Location = New System.Drawing.Point(114, 70)
        Me.PathTextBox.Name = "PathTextBox"
        Me.PathTextBox.Size = New System.Drawing.Size(260, 20)
        'KryptonGroupBox26
        Me.KryptonGroupBox26.Panel.Controls.Add(Me.via01cb)
        Me.KryptonGroupBox26.Panel.Controls.Add(Me.via02cb)
        Me.KryptonGroupBox26.Panel.Controls.Add(Me.via03cb)
        Me.KryptonGroupBox26.Panel.Controls.Add(Me.KryptonCheckBox20)
        Me.KryptonGroupBox26.Panel.Controls.Add(Me.KryptonCheckBox21)
        Me.KryptonGroupBox26.Location = New System.Drawing.Point(6, 294)
        Me.KryptonGroupBox26.Name = "KryptonGroupBox26"
        Me.KryptonGroupBox26.Size = New System.Drawing.Size(501, 66)
        Me.KryptonGroupBox26.Values.Heading = "Versandarten"
        'via01cb
        Me.via01cb.Location = New System.Drawing.Point(6, 6)
        Me.via01cb.Name = "via01cb"
        Me.via01cb.Text = "Versand 1"
        'via02cb
        Me.via02cb.Location = New System.Drawing.Point(103, 6)
        Me.via02cb.Name = "via02cb"
        Me.via02cb.Text = "Versand 2"
        'via03cb
        Me.via03cb.Location = New System.Drawing.Point(200, 6)
        Me.via03cb.Name = "via03cb"
        Me.via03cb.Text = "Versand 3"
        'KryptonCheckBox20
        Me.KryptonCheckBox20.Location = New System.Drawing.Point(297, 6)
        Me.KryptonCheckBox20.Name = "KryptonCheckBox20"
        Me.KryptonCheckBox20.Text = "Option 20"
        'KryptonCheckBox21
        Me.KryptonCheckBox21.Location = New System.Drawing.Point(394, 6)
        Me.KryptonCheckBox21.Name = "KryptonCheckBox21"
        Me.KryptonCheckBox21.Text = "Option 21"
        'KryptonGroupBox27
        Me.KryptonGroupBox27.Panel.Controls.Add(Me.KryptonCheckBox32)
        Me.KryptonGroupBox27.Panel.Controls.Add(Me.KryptonCheckBox31)
        Me.KryptonGroupBox27.Panel.Controls.Add(Me.KryptonCheckBox28)
        Me.KryptonGroupBox27.Panel.Controls.Add(Me.KryptonCheckBox29)
        Me.KryptonGroupBox27.Panel.Controls.Add(Me.KryptonCheckBox30)
        Me.KryptonGroupBox27.Panel.Controls.Add(Me.KryptonCheckBox25)
        Me.KryptonGroupBox27.Panel.Controls.Add(Me.KryptonCheckBox26)
        Me.KryptonGroupBox27.Panel.Controls.Add(Me.KryptonCheckBox27)
        Me.KryptonGroupBox27.Panel.Controls.Add(Me.KryptonCheckBox36)
        Me.KryptonGroupBox27.Panel.Controls.Add(Me.KryptonTextBox104)
        Me.KryptonGroupBox27.Panel.Controls.Add(Me.KryptonCheckBox37)
        Me.KryptonGroupBox27.Panel.Controls.Add(Me.KryptonCheckBox40)
        Me.KryptonGroupBox27.Panel.Controls.Add(Me.KryptonCheckBox41)
        Me.KryptonGroupBox27.Location = New System.Drawing.Point(513, 294)
        Me.KryptonGroupBox27.Name = "KryptonGroupBox27"
        Me.KryptonGroupBox27.Size = New System.Drawing.Size(501, 122)
        Me.KryptonGroupBox27.Values.Heading = "Optionen"
        'KryptonCheckBox32
        Me.KryptonCheckBox32.Location = New System.Drawing.Point(6, 6)
        Me.KryptonCheckBox32.Name = "KryptonCheckBox32"
        Me.KryptonCheckBox32.Text = "Option 32"
        'KryptonCheckBox31
        Me.KryptonCheckBox31.Location = New System.Drawing.Point(103, 6)
        Me.KryptonCheckBox31.Name = "KryptonCheckBox31"
        Me.KryptonCheckBox31.Text = "Option 31"
        'KryptonCheckBox28
        Me.KryptonCheckBox28.Location = New System.Drawing.Point(200, 6)
        Me.KryptonCheckBox28.Name = "KryptonCheckBox28"
        Me.KryptonCheckBox28.Text = "Option 28"
        'KryptonCheckBox29
        Me.KryptonCheckBox29.Location = New System.Drawing.Point(297, 6)
        Me.KryptonCheckBox29.Name = "KryptonCheckBox29"
        Me.KryptonCheckBox29.Text = "Option 29"
        'KryptonCheckBox30
        Me.KryptonCheckBox30.Location = New System.Drawing.Point(394, 6)
        Me.KryptonCheckBox30.Name = "KryptonCheckBox30"
        Me.KryptonCheckBox30.Text = "Option 30"
        'KryptonCheckBox25
        Me.KryptonCheckBox25.Location = New System.Drawing.Point(6, 34)
        Me.KryptonCheckBox25.Name = "KryptonCheckBox25"
        Me.KryptonCheckBox25.Text = "Option 25"
        'KryptonCheckBox26
        Me.KryptonCheckBox26.Location = New System.Drawing.Point(103, 34)
        Me.KryptonCheckBox26.Name = "KryptonCheckBox26"
        Me.KryptonCheckBox26.Text = "Option 26"
        'KryptonCheckBox27
        Me.KryptonCheckBox27.Location = New System.Drawing.Point(200, 34)
        Me.KryptonCheckBox27.Name = "KryptonCheckBox27"
        Me.KryptonCheckBox27.Text = "Option 27"
        'KryptonCheckBox36
        Me.KryptonCheckBox36.Location = New System.Drawing.Point(297, 34)
        Me.KryptonCheckBox36.Name = "KryptonCheckBox36"
        Me.KryptonCheckBox36.Text = "Option 36"
        'KryptonTextBox104
        Me.KryptonTextBox104.Name = "KryptonTextBox104"
        Me.KryptonTextBox104.Visible = False
        'KryptonCheckBox37
        Me.KryptonCheckBox37.Location = New System.Drawing.Point(394, 34)
        Me.KryptonCheckBox37.Name = "KryptonCheckBox37"
        Me.KryptonCheckBox37.Text = "Option 37"
        'KryptonCheckBox40
        Me.KryptonCheckBox40.Location = New System.Drawing.Point(6, 62)
        Me.KryptonCheckBox40.Name = "KryptonCheckBox40"
        Me.KryptonCheckBox40.Text = "Option 40"
        'KryptonCheckBox41
        Me.KryptonCheckBox41.Location = New System.Drawing.Point(103, 62)
        Me.KryptonCheckBox41.Name = "KryptonCheckBox41"
        Me.KryptonCheckBox41.Text = "Option 41"
        'KryptonGroupBox33
        Me.KryptonGroupBox33.Panel.Controls.Add(Me.ContractCheckBox01)
        Me.KryptonGroupBox33.Panel.Controls.Add(Me.ContractCheckBox02)
        Me.KryptonGroupBox33.Location = New System.Drawing.Point(6, 422)
        Me.KryptonGroupBox33.Name = "KryptonGroupBox33"
        Me.KryptonGroupBox33.Size = New System.Drawing.Size(210, 66)
        Me.KryptonGroupBox33.Values.Heading = "Verträge"
        'ContractCheckBox01
        Me.ContractCheckBox01.Location = New System.Drawing.Point(6, 6)
        Me.ContractCheckBox01.Name = "ContractCheckBox01"
        Me.ContractCheckBox01.Text = "Vertrag 1"
        'ContractCheckBox02
        Me.ContractCheckBox02.Location = New System.Drawing.Point(103, 6)
        Me.ContractCheckBox02.Name = "ContractCheckBox02"
        Me.ContractCheckBox02.Text = "Vertrag 2"
        'KryptonGroupBox34
        Me.KryptonGroupBox34.Panel.Controls.Add(Me.ItemCheckBox01)
        Me.KryptonGroupBox34.Panel.Controls.Add(Me.ItemCheckBox02)
        Me.KryptonGroupBox34.Panel.Controls.Add(Me.ItemCheckBox03)
        Me.KryptonGroupBox34.Panel.Controls.Add(Me.ItemCheckBox04)
        Me.KryptonGroupBox34.Location = New System.Drawing.Point(222, 422)
        Me.KryptonGroupBox34.Name = "KryptonGroupBox34"
        Me.KryptonGroupBox34.Size = New System.Drawing.Size(432, 66)
        Me.KryptonGroupBox34.Values.Heading = "Positionen"
        'ItemCheckBox01
        Me.ItemCheckBox01.Location = New System.Drawing.Point(6, 6)
        Me.ItemCheckBox01.Name = "ItemCheckBox01"
        Me.ItemCheckBox01.Text = "Position 1"
        'ItemCheckBox02
        Me.ItemCheckBox02.Location = New System.Drawing.Point(110, 6)
        Me.ItemCheckBox02.Name = "ItemCheckBox02"
        Me.ItemCheckBox02.Text = "Position 2"
        'ItemCheckBox03
        Me.ItemCheckBox03.Location = New System.Drawing.Point(214, 6)
        Me.ItemCheckBox03.Name = "ItemCheckBox03"
        Me.ItemCheckBox03.Text = "Position 3"
        'ItemCheckBox04
        Me.ItemCheckBox04.Location = New System.Drawing.Point(318, 6)
        Me.ItemCheckBox04.Name = "ItemCheckBox04"
        Me.ItemCheckBox04.Text = "Position 4"
        'KryptonGroupBox48
        Me.KryptonGroupBox48.Panel.Controls.Add(Me.ChoiceRadio0)
        Me.KryptonGroupBox48.Panel.Controls.Add(Me.ChoiceRadio1)
        Me.KryptonGroupBox48.Panel.Controls.Add(Me.ChoiceRadio2)
        Me.KryptonGroupBox48.Location = New System.Drawing.Point(660, 422)
        Me.KryptonGroupBox48.Name = "KryptonGroupBox48"
        Me.KryptonGroupBox48.Size = New System.Drawing.Size(307, 66)
        Me.KryptonGroupBox48.Values.Heading = "Auswahl"
        'ChoiceRadio0
        Me.ChoiceRadio0.Location = New System.Drawing.Point(6, 6)
        Me.ChoiceRadio0.Name = "ChoiceRadio0"
        Me.ChoiceRadio0.AutoSize = False
        Me.ChoiceRadio0.Size = New System.Drawing.Size(91, 22)
        Me.ChoiceRadio0.Text = "Auswahl 0"
        'ChoiceRadio1
        Me.ChoiceRadio1.Location = New System.Drawing.Point(103, 6)
        Me.ChoiceRadio1.Name = "ChoiceRadio1"
        Me.ChoiceRadio1.AutoSize = False
        Me.ChoiceRadio1.Size = New System.Drawing.Size(91, 22)
        Me.ChoiceRadio1.Text = "Auswahl 1"
        'ChoiceRadio2
        Me.ChoiceRadio2.Location = New System.Drawing.Point(200, 6)
        Me.ChoiceRadio2.Name = "ChoiceRadio2"
        Me.ChoiceRadio2.AutoSize = False
        Me.ChoiceRadio2.Size = New System.Drawing.Size(91, 22)
        Me.ChoiceRadio2.Text = "Auswahl 2"
        'KryptonGroupBox49
        Me.KryptonGroupBox49.Panel.Controls.Add(Me.KryptonButton101)
        Me.KryptonGroupBox49.Panel.Controls.Add(Me.KryptonButton102)
        Me.KryptonGroupBox49.Panel.Controls.Add(Me.KryptonLabel319)
        Me.KryptonGroupBox49.Panel.Controls.Add(Me.ctempdirtb)
        Me.KryptonGroupBox49.Panel.Controls.Add(Me.KryptonButton103)
        Me.KryptonGroupBox49.Location = New System.Drawing.Point(6, 494)
        Me.KryptonGroupBox49.Name = "KryptonGroupBox49"
        Me.KryptonGroupBox49.Size = New System.Drawing.Size(455, 102)
        Me.KryptonGroupBox49.Values.Heading = "Temporäres Verzeichnis"
        'KryptonButton101
        Me.KryptonButton101.Location = New System.Drawing.Point(6, 6)
        Me.KryptonButton101.Name = "KryptonButton101"
        Me.KryptonButton101.Size = New System.Drawing.Size(124, 26)
        Me.KryptonButton101.Text = "Durchsuchen..."
        'KryptonButton102
        Me.KryptonButton102.Location = New System.Drawing.Point(136, 6)
        Me.KryptonButton102.Name = "KryptonButton102"
        Me.KryptonButton102.Size = New System.Drawing.Size(89, 26)
        Me.KryptonButton102.Text = "Aufräumen"
        'KryptonLabel319
        Me.KryptonLabel319.Location = New System.Drawing.Point(6, 41)
        Me.KryptonLabel319.Name = "KryptonLabel319"
        Me.KryptonLabel319.Text = "Verzeichnis"
        'ctempdirtb
        Me.ctempdirtb.Location = New System.Drawing.Point(93, 38)
        Me.ctempdirtb.Name = "ctempdirtb"
        Me.ctempdirtb.Size = New System.Drawing.Size(260, 20)
        'KryptonButton103
        Me.KryptonButton103.Location = New System.Drawing.Point(359, 38)
        Me.KryptonButton103.Name = "KryptonButton103"
        Me.KryptonButton103.Size = New System.Drawing.Size(80, 26)
        Me.KryptonButton103.Text = "Anlegen"
        'KryptonButton46
        Me.KryptonButton46.Location = New System.Drawing.Point(6, 6)
        Me.KryptonButton46.Name = "KryptonButton46"
        Me.KryptonButton46.Size = New System.Drawing.Size(96, 26)
        Me.KryptonButton46.Text = "Vorlage..."
        'KryptonLabel248
        Me.KryptonLabel248.Location = New System.Drawing.Point(108, 9)
        Me.KryptonLabel248.Name = "KryptonLabel248"
        Me.KryptonLabel248.Text = "Word-Vorlage"
        'cwordvorlagetb
        Me.cwordvorlagetb.Location = New System.Drawing.Point(223, 6)
        Me.cwordvorlagetb.Name = "cwordvorlagetb"
        Me.cwordvorlagetb.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel249
        Me.KryptonLabel249.Location = New System.Drawing.Point(489, 9)
        Me.KryptonLabel249.Name = "KryptonLabel249"
        Me.KryptonLabel249.Text = "Standardversand"
        'standardversandcombo
        Me.standardversandcombo.Location = New System.Drawing.Point(604, 6)
        Me.standardversandcombo.Name = "standardversandcombo"
        Me.standardversandcombo.Size = New System.Drawing.Size(170, 21)
        Me.standardversandcombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.standardversandcombo.Items.AddRange(New Object() {"Versand 1", "Versand 2", "Versand 3"})
        'KryptonGroupBox56
        Me.KryptonGroupBox56.Panel.Controls.Add(Me.KryptonLabel307)
        Me.KryptonGroupBox56.Panel.Controls.Add(Me.cmailusertb)
        Me.KryptonGroupBox56.Panel.Controls.Add(Me.KryptonButton107)
        Me.KryptonGroupBox56.Panel.Controls.Add(Me.KryptonLabel320)
        Me.KryptonGroupBox56.Panel.Controls.Add(Me.cmailservertb)
        Me.KryptonGroupBox56.Panel.Controls.Add(Me.KryptonLabel321)
        Me.KryptonGroupBox56.Panel.Controls.Add(Me.cmailsendertb)
        Me.KryptonGroupBox56.Panel.Controls.Add(Me.KryptonLabel325)
        Me.KryptonGroupBox56.Panel.Controls.Add(Me.cmailpasswordtb)
        Me.KryptonGroupBox56.Location = New System.Drawing.Point(467, 494)
        Me.KryptonGroupBox56.Name = "KryptonGroupBox56"
        Me.KryptonGroupBox56.Size = New System.Drawing.Size(485, 148)
        Me.KryptonGroupBox56.Values.Heading = "E-Mail"
        'KryptonLabel307
        Me.KryptonLabel307.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel307.Name = "KryptonLabel307"
        Me.KryptonLabel307.Text = "Benutzer"
        'cmailusertb
        Me.cmailusertb.Location = New System.Drawing.Point(72, 6)
        Me.cmailusertb.Name = "cmailusertb"
        Me.cmailusertb.Size = New System.Drawing.Size(260, 20)
        'KryptonButton107
        Me.KryptonButton107.Location = New System.Drawing.Point(338, 6)
        Me.KryptonButton107.Name = "KryptonButton107"
        Me.KryptonButton107.Size = New System.Drawing.Size(131, 26)
        Me.KryptonButton107.Text = "Testmail senden"
        'KryptonLabel320
        Me.KryptonLabel320.Location = New System.Drawing.Point(6, 41)
        Me.KryptonLabel320.Name = "KryptonLabel320"
        Me.KryptonLabel320.Text = "Server"
        'cmailservertb
        Me.cmailservertb.Location = New System.Drawing.Point(72, 38)
        Me.cmailservertb.Name = "cmailservertb"
        Me.cmailservertb.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel321
        Me.KryptonLabel321.Location = New System.Drawing.Point(6, 67)
        Me.KryptonLabel321.Name = "KryptonLabel321"
        Me.KryptonLabel321.Text = "Absender"
        'cmailsendertb
        Me.cmailsendertb.Location = New System.Drawing.Point(72, 64)
        Me.cmailsendertb.Name = "cmailsendertb"
        Me.cmailsendertb.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel325
        Me.KryptonLabel325.Location = New System.Drawing.Point(6, 93)
        Me.KryptonLabel325.Name = "KryptonLabel325"
        Me.KryptonLabel325.Text = "Passwort"
        'cmailpasswordtb
        Me.cmailpasswordtb.Location = New System.Drawing.Point(72, 90)
        Me.cmailpasswordtb.Name = "cmailpasswordtb"
        Me.cmailpasswordtb.Size = New System.Drawing.Size(260, 20)
        'KryptonGroupBox64
        Me.KryptonGroupBox64.Panel.Controls.Add(Me.KryptonLabel418)
        Me.KryptonGroupBox64.Panel.Controls.Add(Me.aggueltigkeittb)
        Me.KryptonGroupBox64.Location = New System.Drawing.Point(6, 648)
        Me.KryptonGroupBox64.Name = "KryptonGroupBox64"
        Me.KryptonGroupBox64.Size = New System.Drawing.Size(311, 64)
        Me.KryptonGroupBox64.Values.Heading = "Angebote"
        'KryptonLabel418
        Me.KryptonLabel418.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel418.Name = "KryptonLabel418"
        Me.KryptonLabel418.Text = "Gültigkeit (Tage)"
        'aggueltigkeittb
        Me.aggueltigkeittb.Location = New System.Drawing.Point(135, 6)
        Me.aggueltigkeittb.Name = "aggueltigkeittb"
        Me.aggueltigkeittb.Size = New System.Drawing.Size(160, 20)
        Me.KryptonGroupBox64.ResumeLayout(False)
        Me.KryptonGroupBox64.PerformLayout()
        Me.KryptonGroupBox56.ResumeLayout(False)
        Me.KryptonGroupBox56.PerformLayout()
        Me.KryptonGroupBox49.ResumeLayout(False)
        Me.KryptonGroupBox49.PerformLayout()
        Me.KryptonGroupBox48.ResumeLayout(False)
        Me.KryptonGroupBox48.PerformLayout()
        Me.KryptonGroupBox34.ResumeLayout(False)
        Me.KryptonGroupBox34.PerformLayout()
        Me.KryptonGroupBox33.ResumeLayout(False)
        Me.KryptonGroupBox33.PerformLayout()
        Me.KryptonGroupBox27.ResumeLayout(False)
        Me.KryptonGroupBox27.PerformLayout()
        Me.KryptonGroupBox26.ResumeLayout(False)
        Me.KryptonGroupBox26.PerformLayout()
        Me.KryptonGroupBox20.ResumeLayout(False)
        Me.KryptonGroupBox20.PerformLayout()
        Me.KryptonGroupBox11.ResumeLayout(False)
        Me.KryptonGroupBox11.PerformLayout()
        Me.KryptonGroupBox2.ResumeLayout(False)
        Me.KryptonGroupBox2.PerformLayout()
        Me.KryptonGroupBox1.ResumeLayout(False)
        Me.KryptonGroupBox1.PerformLayout()
        Me.KryptonPage67.ResumeLayout(False)
        Me.KryptonPage67.PerformLayout()
    End Sub

    Private Sub InitializeMahnungspage()
        Me.mahnungspage.SuspendLayout()
        'mahnungspage
        Me.mahnungspage.Controls.Add(Me.KryptonButton95)
        Me.mahnungspage.Controls.Add(Me.KryptonButton97)
        Me.mahnungspage.Controls.Add(Me.KryptonButton98)
        Me.mahnungspage.Controls.Add(Me.KryptonButton100)
        Me.mahnungspage.Controls.Add(Me.PictureBox7)
        Me.mahnungspage.Controls.Add(Me.mahnungsdruckgrid)
        Me.mahnungspage.Name = "mahnungspage"
        Me.mahnungspage.Text = "Mahnungen"
        'KryptonButton95
        Me.KryptonButton95.Location = New System.Drawing.Point(6, 6)
        Me.KryptonButton95.Name = "KryptonButton95"
        Me.KryptonButton95.Size = New System.Drawing.Size(145, 26)
        Me.KryptonButton95.Text = "Markierte drucken"
        'KryptonButton97
        Me.KryptonButton97.Location = New System.Drawing.Point(157, 6)
        Me.KryptonButton97.Name = "KryptonButton97"
        Me.KryptonButton97.Size = New System.Drawing.Size(173, 26)
        Me.KryptonButton97.Text = "Markierte abschließen"
        'KryptonButton98
        Me.KryptonButton98.Location = New System.Drawing.Point(336, 6)
        Me.KryptonButton98.Name = "KryptonButton98"
        Me.KryptonButton98.Size = New System.Drawing.Size(110, 26)
        Me.KryptonButton98.Values.Image = Global.App.Resources.Resources2.email_go
        Me.KryptonButton98.Text = "Alle drucken"
        'KryptonButton100
        Me.KryptonButton100.Location = New System.Drawing.Point(452, 6)
        Me.KryptonButton100.Name = "KryptonButton100"
        Me.KryptonButton100.Size = New System.Drawing.Size(110, 26)
        Me.KryptonButton100.Text = "Zurücksetzen"
        'PictureBox7
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Visible = False
        'mahnungsdruckgrid
        Me.mahnungsdruckgrid.Location = New System.Drawing.Point(6, 38)
        Me.mahnungsdruckgrid.Name = "mahnungsdruckgrid"
        Me.mahnungsdruckgrid.Size = New System.Drawing.Size(1194, 602)
        Me.mahnungsdruckgrid.AllowUserToAddRows = False
        Me.mahnungsdruckgrid.Columns.Add("mahnungsdruckgridSpalte1", "Kunde")
        Me.mahnungsdruckgrid.Columns.Add("mahnungsdruckgridSpalte2", " ")
        Me.mahnungsdruckgrid.Columns.Add("mahnungsdruckgridSpalte3", "Ps")
        Me.mahnungsdruckgrid.Columns.Add("mahnungsdruckgridSpalte4", " ")
        Me.mahnungsdruckgrid.Columns.Add("mahnungsdruckgridSpalte5", "Saldo")
        Me.mahnungsdruckgrid.Columns.Add("mahnungsdruckgridSpalte6", " ")
        Me.mahnungsdruckgrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.mahnungspage.ResumeLayout(False)
        Me.mahnungspage.PerformLayout()
    End Sub

    Private Sub InitializeArtikelneupanel()
        Me.artikelneupanel.SuspendLayout()
        'artikelneupanel
        Me.artikelneupanel.Panel.Controls.Add(Me.KryptonNavigator14)
        Me.artikelneupanel.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup() {Me.ButtonSpecHeaderGroup19})
        Me.artikelneupanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.artikelneupanel.Name = "artikelneupanel"
        Me.artikelneupanel.Size = New System.Drawing.Size(1248, 728)
        Me.artikelneupanel.ValuesPrimary.Heading = "Artikel"
        Me.artikelneupanel.Visible = False
        'KryptonNavigator14
        Me.KryptonNavigator14.Pages.AddRange(New ComponentFactory.Krypton.Navigator.KryptonPage() {Me.KryptonPage42, Me.fgruppenpage, Me.agruppenpage})
        Me.KryptonNavigator14.Location = New System.Drawing.Point(6, 6)
        Me.KryptonNavigator14.Name = "KryptonNavigator14"
        Me.KryptonNavigator14.Size = New System.Drawing.Size(1234, 672)
        Me.artikelneupanel.ResumeLayout(False)
        Me.artikelneupanel.PerformLayout()
        'ButtonSpecHeaderGroup19
        Me.ButtonSpecHeaderGroup19.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.Close
        Me.ButtonSpecHeaderGroup19.UniqueName = "ButtonSpecHeaderGroup19"
    End Sub
End Class
