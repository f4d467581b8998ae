Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents KryptonLabel298 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents OptionCheckBox6 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents OptionCheckBox5 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents OptionCheckBox4 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents OptionCheckBox2 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonLabel299 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel300 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents SnapshotPictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents SnapshotPictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents dvrgspeichernbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents dvrglabel12 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvrglabel11 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvrglabel10 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvrglabel9 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents GroupTextBox12 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents GroupTextBox10 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents GroupTextBox9 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents GroupTextBox11 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel277 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel278 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents GroupCheckBox10 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents GroupCheckBox9 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents dvrglabel8 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvrglabel7 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvrglabel6 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvrglabel5 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvrglabel4 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvrglabel1 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvrglabel2 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvrglabel3 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents GroupTextBox3 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents GroupTextBox8 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents GroupTextBox6 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents GroupTextBox5 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents GroupTextBox4 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents GroupTextBox2 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents GroupTextBox1 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents GroupTextBox7 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Public WithEvents GroupCheckBox1 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonLabel303 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel304 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents GroupCheckBox6 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents GroupCheckBox5 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents GroupCheckBox4 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents GroupCheckBox3 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents GroupCheckBox2 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonLabel305 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel306 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents GroupPictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupPictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents dvmspeichernbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents dvmlabel7 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvmlabel6 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvmlabel1 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvmlabel2 As ComponentFactory.Krypton.Toolkit.KryptonLabel

    Private Sub CreateEinstellungspanel()
        Me.einstellungspanel = New ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup()
        Me.optionenspeichernbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonNavigator11 = New ComponentFactory.Krypton.Navigator.KryptonNavigator()
        Me.KryptonPage67 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonGroupBox1 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.KryptonLabel42 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel41 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonTextBox42 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox41 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel247 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.MaxRangeTextBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonGroupBox2 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.KryptonLabel1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel2 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.srrabatttb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.srkundetb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonGroupBox11 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.LsOptionRadioFirst = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.LsOptionRadioSecond = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.ArticleCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.ProcessingCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.SurchargeCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonGroupBox20 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.KryptonLabel234 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.BackupPathTextBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonButton92 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.cpfadbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.cpfadlabel = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel124 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.PathTextBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonGroupBox26 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.via01cb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.via02cb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.via03cb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonCheckBox20 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonCheckBox21 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonGroupBox27 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.KryptonCheckBox32 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonCheckBox31 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonCheckBox28 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonCheckBox29 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonCheckBox30 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonCheckBox25 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonCheckBox26 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonCheckBox27 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonCheckBox36 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonTextBox104 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonCheckBox37 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonCheckBox40 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonCheckBox41 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonGroupBox33 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.ContractCheckBox01 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.ContractCheckBox02 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonGroupBox34 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.ItemCheckBox01 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.ItemCheckBox02 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.ItemCheckBox03 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.ItemCheckBox04 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonGroupBox48 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.ChoiceRadio0 = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.ChoiceRadio1 = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.ChoiceRadio2 = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.KryptonGroupBox49 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.KryptonButton101 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton102 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonLabel319 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.ctempdirtb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonButton103 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton46 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonLabel248 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.cwordvorlagetb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel249 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.standardversandcombo = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.KryptonGroupBox56 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.KryptonLabel307 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.cmailusertb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonButton107 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonLabel320 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.cmailservertb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel321 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.cmailsendertb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel325 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.cmailpasswordtb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonGroupBox64 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.KryptonLabel418 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.aggueltigkeittb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonPage68 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.druckvorlagennavigator = New ComponentFactory.Krypton.Navigator.KryptonNavigator()
        Me.dvpage1 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.druvo_etiketten_bgpb = New System.Windows.Forms.PictureBox()
        Me.druvo_etiketten_speicherbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.druvo_etiketten_tba = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel260 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel261 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.druvo_etiketten_tbf = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel262 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.druvo_etiketten_tbe = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel254 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.druvo_etiketten_tbd = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel258 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.druvo_etiketten_tbc = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel252 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.druvo_etiketten_tbb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.druvo_etiketten_liniecb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.druvo_etiketten_absendercb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.dvpage2 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.dvagks1pb = New System.Windows.Forms.PictureBox()
        Me.dvagks2pb = New System.Windows.Forms.PictureBox()
        Me.CheckBoxSix = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.CheckBoxFive = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.CheckBoxFour = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.CheckBoxThree = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.CheckBoxTwo = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.CheckBoxOne = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonLabel268 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel267 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.TextBoxThree = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.TextBoxEight = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel125 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.TextBoxSix = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel263 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.TextBoxFive = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel257 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.TextBoxFour = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel259 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.TextBoxTwo = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel253 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.TextBoxOne = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel251 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.TextBoxSeven = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.dvagklabel1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvagklabel2 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvagklabel3 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvagklabel4 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvagklabel5 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvagklabel6 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvagklabel7 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvagklabel8 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvagklabel9 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvagklabel10 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvagklabel11 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvagklabel12 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel250 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.InputTextBox9 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel266 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.InputTextBox10 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.InputTextBox11 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.InputTextBox12 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel282 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel283 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.OptionCheckBox9 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.OptionCheckBox10 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.dvagkspeichernbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.dvpage3 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.dvagvlabel1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvagvlabel2 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvagvlabel3 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvagvlabel4 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvagvlabel5 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvagvlabel6 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.AverageTextBox1 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.AverageTextBox2 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.AverageTextBox3 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.AverageTextBox4 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.AverageTextBox5 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.AverageTextBox6 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.AverageTextBox7 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.AverageCheckBox1 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonLabel290 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.AverageCheckBox2 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.AverageCheckBox3 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.AverageCheckBox4 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.AverageCheckBox5 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.AverageCheckBox6 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.dvagvspeichernbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.AverageSeries1Picture = New System.Windows.Forms.PictureBox()
        Me.dvpage4 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.dvabspeichernbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.dvablabel1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvablabel2 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvablabel3 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvablabel4 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel265 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.FieldTextBox9 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel293 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.FieldTextBox10 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.FieldTextBox11 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.FieldTextBox12 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel273 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel274 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.FlagCheckBox9 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.FlagCheckBox10 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.dvablabel5 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvablabel6 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvablabel7 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvablabel8 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvablabel9 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvablabel10 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvablabel11 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvablabel12 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel294 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.GroupATextBox1 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel298 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.GroupATextBox2 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel299 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.GroupATextBox3 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel300 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.GroupATextBox4 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel304 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.GroupATextBox5 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel305 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.GroupATextBox6 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.GroupATextBox7 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.GroupATextBox8 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel291 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel292 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.GroupACheckBox1 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.GroupACheckBox2 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.GroupACheckBox3 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.GroupACheckBox4 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.GroupACheckBox5 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.dvabs1pb = New System.Windows.Forms.PictureBox()
        Me.dvabs2pb = New System.Windows.Forms.PictureBox()
        Me.GroupACheckBox6 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.dvpage5 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.dvlsspeichernbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.dvlslabel1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvlslabel2 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvlslabel4 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvlslabel5 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel306 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.ListTextBox1 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel269 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.ListTextBox2 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.ListTextBox4 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.ListTextBox5 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel275 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel276 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.ListCheckBox1 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.ListCheckBox9 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.dvlslabel6 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvlslabel7 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvlslabel8 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvlslabel9 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvlslabel10 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvlslabel11 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvlslabel12 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.ListTextBox6 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.ListTextBox7 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.ListTextBox8 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.ListTextBox9 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.ListTextBox10 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.ListTextBox11 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.ListTextBox12 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.ListCheckBox10 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonLabel297 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.OptionCheckBox2 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.OptionCheckBox4 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.OptionCheckBox5 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.OptionCheckBox6 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.SnapshotPictureBox1 = New System.Windows.Forms.PictureBox()
        Me.SnapshotPictureBox2 = New System.Windows.Forms.PictureBox()
        Me.dvlsidneu = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.dvpage6 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.dvrgspeichernbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.dvrglabel1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvrglabel2 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvrglabel3 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvrglabel4 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.GroupTextBox1 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.GroupTextBox2 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.GroupTextBox3 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.GroupTextBox4 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel277 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel278 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.GroupCheckBox1 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.GroupCheckBox2 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.dvrglabel5 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvrglabel6 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvrglabel7 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvrglabel8 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvrglabel9 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvrglabel10 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvrglabel11 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvrglabel12 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.GroupTextBox5 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.GroupTextBox6 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.GroupTextBox7 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.GroupTextBox8 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.GroupTextBox9 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.GroupTextBox10 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.GroupTextBox11 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.GroupTextBox12 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.GroupCheckBox3 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonLabel303 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.GroupCheckBox4 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.GroupCheckBox5 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.GroupCheckBox6 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.GroupCheckBox9 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.GroupCheckBox10 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.GroupPictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupPictureBox2 = New System.Windows.Forms.PictureBox()
        Me.dvrglabel13 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.RangeTextBox13 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.RangeCheckBox13 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.dvpage7 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.dvmspeichernbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.dvmlabel1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvmlabel2 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvmlabel6 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dvmlabel7 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.MeasureTextBox1 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.MeasureTextBox2 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.MeasureTextBox6 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.MeasureTextBox7 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.MeasureCheckBox1 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonLabel311 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.MeasureCheckBox2 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.MeasureCheckBox6 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.MeasureSeries1Picture = New System.Windows.Forms.PictureBox()
        Me.druckvorlagengrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.ButtonSpecHeaderGroup6 = New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup()
        Me.DataGridViewTextBoxColumn105 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn107 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    End Sub

    Private Sub InitializeDvpage6()
        Me.dvpage6.SuspendLayout()
        'dvpage6
        Me.dvpage6.Controls.Add(Me.dvrgspeichernbutton)
        Me.dvpage6.Controls.Add(Me.dvrglabel1)
        Me.dvpage6.Controls.Add(Me.dvrglabel2)
        Me.dvpage6.Controls.Add(Me.dvrglabel3)
        Me.dvpage6.Controls.Add(Me.dvrglabel4)
        Me.dvpage6.Controls.Add(Me.GroupTextBox1)
        Me.dvpage6.Controls.Add(Me.GroupTextBox2)
        Me.dvpage6.Controls.Add(Me.GroupTextBox3)
        Me.dvpage6.Controls.Add(Me.GroupTextBox4)
        Me.dvpage6.Controls.Add(Me.KryptonLabel277)
        Me.dvpage6.Controls.Add(Me.KryptonLabel278)
        Me.dvpage6.Controls.Add(Me.GroupCheckBox1)
        Me.dvpage6.Controls.Add(Me.GroupCheckBox2)
        Me.dvpage6.Controls.Add(Me.dvrglabel5)
        Me.dvpage6.Controls.Add(Me.dvrglabel6)
        Me.dvpage6.Controls.Add(Me.dvrglabel7)
        Me.dvpage6.Controls.Add(Me.dvrglabel8)
        Me.dvpage6.Controls.Add(Me.dvrglabel9)
        Me.dvpage6.Controls.Add(Me.dvrglabel10)
        Me.dvpage6.Controls.Add(Me.dvrglabel11)
        Me.dvpage6.Controls.Add(Me.dvrglabel12)
        Me.dvpage6.Controls.Add(Me.GroupTextBox5)
        Me.dvpage6.Controls.Add(Me.GroupTextBox6)
        Me.dvpage6.Controls.Add(Me.GroupTextBox7)
        Me.dvpage6.Controls.Add(Me.GroupTextBox8)
        Me.dvpage6.Controls.Add(Me.GroupTextBox9)
        Me.dvpage6.Controls.Add(Me.GroupTextBox10)
        Me.dvpage6.Controls.Add(Me.GroupTextBox11)
        Me.dvpage6.Controls.Add(Me.GroupTextBox12)
        Me.dvpage6.Controls.Add(Me.GroupCheckBox3)
        Me.dvpage6.Controls.Add(Me.KryptonLabel303)
        Me.dvpage6.Controls.Add(Me.GroupCheckBox4)
        Me.dvpage6.Controls.Add(Me.GroupCheckBox5)
        Me.dvpage6.Controls.Add(Me.GroupCheckBox6)
        Me.dvpage6.Controls.Add(Me.GroupCheckBox9)
        Me.dvpage6.Controls.Add(Me.GroupCheckBox10)
        Me.dvpage6.Controls.Add(Me.GroupPictureBox1)
        Me.dvpage6.Controls.Add(Me.GroupPictureBox2)
        Me.dvpage6.Controls.Add(Me.dvrglabel13)
        Me.dvpage6.Controls.Add(Me.RangeTextBox13)
        Me.dvpage6.Controls.Add(Me.RangeCheckBox13)
        Me.dvpage6.Name = "dvpage6"
        Me.dvpage6.Text = "Rechnung"
        'dvrgspeichernbutton
        Me.dvrgspeichernbutton.Location = New System.Drawing.Point(6, 6)
        Me.dvrgspeichernbutton.Name = "dvrgspeichernbutton"
        Me.dvrgspeichernbutton.Size = New System.Drawing.Size(89, 26)
        Me.dvrgspeichernbutton.Text = "Speichern"
        'dvrglabel1
        Me.dvrglabel1.Location = New System.Drawing.Point(101, 6)
        Me.dvrglabel1.Name = "dvrglabel1"
        Me.dvrglabel1.Text = "Zeile 1"
        'dvrglabel2
        Me.dvrglabel2.Location = New System.Drawing.Point(162, 6)
        Me.dvrglabel2.Name = "dvrglabel2"
        Me.dvrglabel2.Text = "Zeile 2"
        'dvrglabel3
        Me.dvrglabel3.Location = New System.Drawing.Point(223, 6)
        Me.dvrglabel3.Name = "dvrglabel3"
        Me.dvrglabel3.Text = "Zeile 3"
        'dvrglabel4
        Me.dvrglabel4.Location = New System.Drawing.Point(284, 6)
        Me.dvrglabel4.Name = "dvrglabel4"
        Me.dvrglabel4.Text = "Zeile 4"
        'GroupTextBox1
        Me.GroupTextBox1.Location = New System.Drawing.Point(383, 6)
        Me.GroupTextBox1.Name = "GroupTextBox1"
        Me.GroupTextBox1.Size = New System.Drawing.Size(260, 20)
        'GroupTextBox2
        Me.GroupTextBox2.Location = New System.Drawing.Point(44, 38)
        Me.GroupTextBox2.Name = "GroupTextBox2"
        Me.GroupTextBox2.Size = New System.Drawing.Size(260, 20)
        'GroupTextBox3
        Me.GroupTextBox3.Location = New System.Drawing.Point(348, 38)
        Me.GroupTextBox3.Name = "GroupTextBox3"
        Me.GroupTextBox3.Size = New System.Drawing.Size(260, 20)
        'GroupTextBox4
        Me.GroupTextBox4.Location = New System.Drawing.Point(652, 38)
        Me.GroupTextBox4.Name = "GroupTextBox4"
        Me.GroupTextBox4.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel277
        Me.KryptonLabel277.Location = New System.Drawing.Point(6, 67)
        Me.KryptonLabel277.Name = "KryptonLabel277"
        Me.KryptonLabel277.Text = "Text"
        'KryptonLabel278
        Me.KryptonLabel278.Location = New System.Drawing.Point(310, 67)
        Me.KryptonLabel278.Name = "KryptonLabel278"
        Me.KryptonLabel278.Text = "Text"
        'GroupCheckBox1
        Me.GroupCheckBox1.Location = New System.Drawing.Point(614, 64)
        Me.GroupCheckBox1.Name = "GroupCheckBox1"
        Me.GroupCheckBox1.Text = "Zeile 1"
        'GroupCheckBox2
        Me.GroupCheckBox2.Location = New System.Drawing.Point(697, 64)
        Me.GroupCheckBox2.Name = "GroupCheckBox2"
        Me.GroupCheckBox2.Text = "Zeile 2"
        'dvrglabel5
        Me.dvrglabel5.Location = New System.Drawing.Point(780, 64)
        Me.dvrglabel5.Name = "dvrglabel5"
        Me.dvrglabel5.Text = "Zeile 5"
        'dvrglabel6
        Me.dvrglabel6.Location = New System.Drawing.Point(841, 64)
        Me.dvrglabel6.Name = "dvrglabel6"
        Me.dvrglabel6.Text = "Zeile 6"
        'dvrglabel7
        Me.dvrglabel7.Location = New System.Drawing.Point(6, 92)
        Me.dvrglabel7.Name = "dvrglabel7"
        Me.dvrglabel7.Text = "Zeile 7"
        'dvrglabel8
        Me.dvrglabel8.Location = New System.Drawing.Point(67, 92)
        Me.dvrglabel8.Name = "dvrglabel8"
        Me.dvrglabel8.Text = "Zeile 8"
        'dvrglabel9
        Me.dvrglabel9.Location = New System.Drawing.Point(128, 92)
        Me.dvrglabel9.Name = "dvrglabel9"
        Me.dvrglabel9.Text = "Zeile 9"
        'dvrglabel10
        Me.dvrglabel10.Location = New System.Drawing.Point(189, 92)
        Me.dvrglabel10.Name = "dvrglabel10"
        Me.dvrglabel10.Text = "Zeile 10"
        'dvrglabel11
        Me.dvrglabel11.Location = New System.Drawing.Point(257, 92)
        Me.dvrglabel11.Name = "dvrglabel11"
        Me.dvrglabel11.Text = "Zeile 11"
        'dvrglabel12
        Me.dvrglabel12.Location = New System.Drawing.Point(325, 92)
        Me.dvrglabel12.Name = "dvrglabel12"
        Me.dvrglabel12.Text = "Zeile 12"
        'GroupTextBox5
        Me.GroupTextBox5.Location = New System.Drawing.Point(431, 92)
        Me.GroupTextBox5.Name = "GroupTextBox5"
        Me.GroupTextBox5.Size = New System.Drawing.Size(260, 20)
        'GroupTextBox6
        Me.GroupTextBox6.Location = New System.Drawing.Point(44, 118)
        Me.GroupTextBox6.Name = "GroupTextBox6"
        Me.GroupTextBox6.Size = New System.Drawing.Size(260, 20)
        'GroupTextBox7
        Me.GroupTextBox7.Location = New System.Drawing.Point(431, 144)
        Me.GroupTextBox7.Name = "GroupTextBox7"
        Me.GroupTextBox7.Size = New System.Drawing.Size(260, 20)
        'GroupTextBox8
        Me.GroupTextBox8.Location = New System.Drawing.Point(348, 118)
        Me.GroupTextBox8.Name = "GroupTextBox8"
        Me.GroupTextBox8.Size = New System.Drawing.Size(260, 20)
        'GroupTextBox9
        Me.GroupTextBox9.Location = New System.Drawing.Point(348, 64)
        Me.GroupTextBox9.Name = "GroupTextBox9"
        Me.GroupTextBox9.Size = New System.Drawing.Size(260, 20)
        'GroupTextBox10
        Me.GroupTextBox10.Location = New System.Drawing.Point(652, 118)
        Me.GroupTextBox10.Name = "GroupTextBox10"
        Me.GroupTextBox10.Size = New System.Drawing.Size(260, 20)
        'GroupTextBox11
        Me.GroupTextBox11.Location = New System.Drawing.Point(44, 64)
        Me.GroupTextBox11.Name = "GroupTextBox11"
        Me.GroupTextBox11.Size = New System.Drawing.Size(260, 20)
        'GroupTextBox12
        Me.GroupTextBox12.Location = New System.Drawing.Point(44, 144)
        Me.GroupTextBox12.Name = "GroupTextBox12"
        Me.GroupTextBox12.Size = New System.Drawing.Size(260, 20)
        'GroupCheckBox3
        Me.GroupCheckBox3.Location = New System.Drawing.Point(310, 144)
        Me.GroupCheckBox3.Name = "GroupCheckBox3"
        Me.GroupCheckBox3.Text = "Zeile 3"
        'KryptonLabel303
        Me.KryptonLabel303.Location = New System.Drawing.Point(393, 147)
        Me.KryptonLabel303.Name = "KryptonLabel303"
        Me.KryptonLabel303.Text = "Text"
        'GroupCheckBox4
        Me.GroupCheckBox4.Location = New System.Drawing.Point(697, 144)
        Me.GroupCheckBox4.Name = "GroupCheckBox4"
        Me.GroupCheckBox4.Text = "Zeile 4"
        'GroupCheckBox5
        Me.GroupCheckBox5.Location = New System.Drawing.Point(780, 144)
        Me.GroupCheckBox5.Name = "GroupCheckBox5"
        Me.GroupCheckBox5.Text = "Zeile 5"
        'GroupCheckBox6
        Me.GroupCheckBox6.Location = New System.Drawing.Point(6, 172)
        Me.GroupCheckBox6.Name = "GroupCheckBox6"
        Me.GroupCheckBox6.Text = "Zeile 6"
        'GroupCheckBox9
        Me.GroupCheckBox9.Location = New System.Drawing.Point(89, 172)
        Me.GroupCheckBox9.Name = "GroupCheckBox9"
        Me.GroupCheckBox9.Text = "Zeile 9"
        'GroupCheckBox10
        Me.GroupCheckBox10.Location = New System.Drawing.Point(172, 172)
        Me.GroupCheckBox10.Name = "GroupCheckBox10"
        Me.GroupCheckBox10.Text = "Zeile 10"
        'GroupPictureBox1
        Me.GroupPictureBox1.Location = New System.Drawing.Point(262, 172)
        Me.GroupPictureBox1.Name = "GroupPictureBox1"
        Me.GroupPictureBox1.Size = New System.Drawing.Size(240, 170)
        'GroupPictureBox2
        Me.GroupPictureBox2.Location = New System.Drawing.Point(508, 172)
        Me.GroupPictureBox2.Name = "GroupPictureBox2"
        Me.GroupPictureBox2.Size = New System.Drawing.Size(240, 170)
        'dvrglabel13
        Me.dvrglabel13.Location = New System.Drawing.Point(754, 172)
        Me.dvrglabel13.Name = "dvrglabel13"
        Me.dvrglabel13.Text = "Zeile 13"
        'RangeTextBox13
        Me.RangeTextBox13.Location = New System.Drawing.Point(44, 348)
        Me.RangeTextBox13.Name = "RangeTextBox13"
        Me.RangeTextBox13.Size = New System.Drawing.Size(260, 20)
        'RangeCheckBox13
        Me.RangeCheckBox13.Location = New System.Drawing.Point(310, 348)
        Me.RangeCheckBox13.Name = "RangeCheckBox13"
        Me.RangeCheckBox13.Text = "Zeile 13"
        Me.dvpage6.ResumeLayout(False)
        Me.dvpage6.PerformLayout()
    End Sub
End Class
