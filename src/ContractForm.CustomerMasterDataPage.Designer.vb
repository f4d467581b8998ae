Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents KryptonGroupBox9 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents KryptonLabel53 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lbox6 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents lbox5 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents lbox4 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel54 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lbox3 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel55 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lbox2 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel56 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents laanredeBox As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents lbox1 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel49 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonTextBox51 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonTextBox52 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonTextBox53 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel50 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonTextBox54 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel51 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonTextBox55 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel52 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonComboBox3 As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents KryptonTextBox56 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel57 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonTextBox63 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel58 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonTextBox64 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel59 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonTextBox65 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel60 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonTextBox66 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel66 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KeyValueBox6 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel64 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel65 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KeyValueBox1 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KeyValueBox5 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KeyValueBox2 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel61 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel63 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KeyValueBox4 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KeyValueBox3 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel62 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonGroupBox10 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents KryptonTextBox73 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel67 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonTextBox74 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel68 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonTextBox75 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel69 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel70 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonTextBox76 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel74 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel73 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel72 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel71 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel75 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents PictureBox81 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox82 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox83 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox84 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox85 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox86 As System.Windows.Forms.PictureBox

    Private Sub CreateKundenpanel()
        Me.kundenpanel = New ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup()
        Me.kundeneubutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.kundeloeschenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.kundensuchenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.filterbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.filterdefbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton11 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton12 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton13 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton14 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton16 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton15 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton17 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton18 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonNavigator1 = New ComponentFactory.Krypton.Navigator.KryptonNavigator()
        Me.kdstammdatenpage = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.kdstammdatenspeichernbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonGroupBox6 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.KryptonLabel71 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel34 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel72 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel74 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel73 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel75 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.ActiveCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.gesperrtbox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.spezialkundenbox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonLabel128 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.zuordnungsBox = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.KryptonTextBox33 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox73 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox74 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox75 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox76 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonGroupBox7 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.KryptonLabel46 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rbox1 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel36 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rbox2 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel35 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel38 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rbox3 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.rbox4 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel47 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rbox5 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel37 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rbox6 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel48 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.raanredebox = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.KryptonGroupBox8 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.KryptonLabel39 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.bbox1 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel40 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.bbox2 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel43 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.bbox3 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel44 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.bbox4 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox40 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox43 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox47 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox48 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox49 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonComboBox2 = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.KryptonTextBox50 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonGroupBox9 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.KryptonLabel53 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.lbox1 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel50 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.lbox2 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel51 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.lbox3 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel54 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.lbox4 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel55 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.lbox5 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel56 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.laanredeBox = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.lbox6 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel49 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonTextBox51 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox52 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox53 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox54 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox55 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonComboBox3 = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.KryptonTextBox56 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox63 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox64 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox65 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox66 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonButton20 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton25 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton24 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton22 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton21 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonLabel90 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.hauptlaButton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonGroupBox10 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.KryptonLabel66 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KeyValueBox1 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel64 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel65 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KeyValueBox2 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KeyValueBox3 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KeyValueBox4 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel61 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel63 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KeyValueBox5 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KeyValueBox6 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel62 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.PictureBox81 = New System.Windows.Forms.PictureBox()
        Me.PictureBox82 = New System.Windows.Forms.PictureBox()
        Me.PictureBox83 = New System.Windows.Forms.PictureBox()
        Me.PictureBox84 = New System.Windows.Forms.PictureBox()
        Me.PictureBox85 = New System.Windows.Forms.PictureBox()
        Me.PictureBox86 = New System.Windows.Forms.PictureBox()
        Me.PictureBox87 = New System.Windows.Forms.PictureBox()
        Me.PictureBox88 = New System.Windows.Forms.PictureBox()
        Me.PictureBox89 = New System.Windows.Forms.PictureBox()
        Me.PictureBox90 = New System.Windows.Forms.PictureBox()
        Me.PictureBox91 = New System.Windows.Forms.PictureBox()
        Me.PictureBox92 = New System.Windows.Forms.PictureBox()
        Me.PictureBox93 = New System.Windows.Forms.PictureBox()
        Me.PictureBox94 = New System.Windows.Forms.PictureBox()
        Me.KryptonButton105 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton104 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.kdvertraegepage = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.vertragsgrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.vertragsnavigator = New ComponentFactory.Krypton.Navigator.KryptonNavigator()
        Me.KryptonPage23 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.vertragartikelanzahlbox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel130 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel129 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.vertragartikelcombo = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.vertragartikelpreisbox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel131 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel132 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.vertragartikelversandbox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel133 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel142 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.vertragartikelarabattbox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel141 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel139 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.vertragartikelsumlab1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.vertragartikelnettolabel1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.vertragartikelsumlab2 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.vertragartikelnettolabel2 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.vertragartikelsumlab3 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.vertragartikelnettolabel3 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.vertragartikelsumlab4 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel147 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.vertragartikelsrabattbox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel148 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.vertragartikelnettolabel4 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.vertragartikelsumlab5 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel149 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel150 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel156 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.vertragartikelgsumlabb = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel154 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.vertragartikelgsumlabn = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel159 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.vertragartikelbeschreibungsbox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel158 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.vertragartikelnamebox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.vertragartikelpreviewbox = New System.Windows.Forms.PictureBox()
        Me.KryptonLabel143 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.vertragartikelmwstlabel = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.vertragartikelmrabattbox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.vertragartikellabel = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.vertragartikelgruppelabel = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.vertragartikelgruppecombo = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.KryptonPage24 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonLabel144 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.vertraglaufzeitgruppecombo = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.vertraglaufzeitdauercombo = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.KryptonLabel145 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel152 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.vertragbeginnjahrcombo = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.vertragbeginnmonatcombo = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.KryptonLabel151 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.vertragpauselabel = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.vertragautoverlaengerunglabel = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.vertraggekuendigtcb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonPage26 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.PrintHeaderCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.PrintItemsCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.PrintTermsCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.PrintSignatureCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.OptionCheckBox052 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.OptionCheckBox062 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.OptionCheckBox072 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.OptionCheckBox08 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.OptionCheckBox09 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.OptionCheckBox102 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.OptionCheckBox11 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.OptionCheckBox12 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.NetValueLabel01 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.NetValueLabel02 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.NetValueLabel03 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.NetValueLabel04 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.NetValueLabel05 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.NetValueLabel06 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.NetValueLabel07 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.NetValueLabel08 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.NetValueLabel09 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.NetValueLabel10 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.NetValueLabel11 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.NetValueLabel12 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.NetValueLabel13 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rlbruttobox01 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rlbruttobox02 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rlbruttobox03 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rlbruttobox04 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rlbruttobox05 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rlbruttobox06 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rlbruttobox07 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rlbruttobox08 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rlbruttobox09 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rlbruttobox10 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rlbruttobox11 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rlbruttobox12 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rlbruttobox13 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel140 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel138 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.vertragrechnungslegungscombo = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.KryptonLabel146 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonGroupBox29 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.vertragrgbeilscb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.vertraglsradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.vertragrgradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.vertraglieferscheincb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonGroupBox30 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.vertragskontolab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.vertragskontotb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.vertragskontocb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonPage27 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonLabel52 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.vertragbemerkungsbox = New ComponentFactory.Krypton.Toolkit.KryptonRichTextBox()
        Me.KryptonPage25 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonGroupBox31 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.vertraglalabel1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.vertraglabutton1 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.vertraglabutton2 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonLabel155 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.vertraglabox1 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel57 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.vertraglabox2 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel58 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.vertraglabox3 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel157 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.vertraglabox4 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel160 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.vertraglabox5 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel161 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.vertraglabox6 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel59 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.vertraglabox7 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonGroupBox32 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.vertragverschicktbox01 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.vertragverschicktbox02 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.vertragverschicktbox03 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.vertragverschicktbox04 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.vertragverschicktbox05 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.vertragverschicktbox06 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.vertragverschicktbox07 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.vertragverschicktbox08 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.vertragverschicktbox09 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.vertragverschicktbox10 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.vertragverschicktbox11 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.vertragverschicktbox12 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonPage28 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonLabel60 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.CalcFieldBox4 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.CalculationLabel1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.CalculationLabel3 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel67 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.AmountTextBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.CalculationLabel5 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.CalculationPictureBox6 = New System.Windows.Forms.PictureBox()
        Me.vloeschenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.vaendernbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.vneubutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.vertragaktivbox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.vertragvorgaengerbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.vertragnachfolgerbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.vertragsrggrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.kdrechnungenpage = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonLabel68 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.CustomerOpenBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel69 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.CustomerAmountBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.kdrggrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.KryptonLabel70 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.PaymentTermBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel134 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.CustomerPaidBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel135 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.DefaultBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.kdnotizenpage = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonLabel45 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.NotizBox1 = New ComponentFactory.Krypton.Toolkit.KryptonRichTextBox()
        Me.kdnotizenspeichernbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.moralgroup = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.morallab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.moralbar = New System.Windows.Forms.ProgressBar()
        Me.kundenbuttonpanel = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.KryptonLabel108 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.kdagkbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.SecondaryButton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.kdabbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.kdlsbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.kdrgbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.kdlastschriftbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.kddruckeinzeletikettbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.kddruckbundzetteletikettbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.kdwordbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.ButtonSpecHeaderGroup3 = New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup()
        Me.Column38 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column40 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column39 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column41 = New ComponentFactory.Krypton.Toolkit.KryptonDataGridViewCheckBoxColumn()
        Me.Column42 = New ComponentFactory.Krypton.Toolkit.KryptonDataGridViewCheckBoxColumn()
    End Sub

    Private Sub InitializeKdstammdatenpage()
        Me.kdstammdatenpage.SuspendLayout()
        Me.KryptonGroupBox6.SuspendLayout()
        Me.KryptonGroupBox7.SuspendLayout()
        Me.KryptonGroupBox8.SuspendLayout()
        Me.KryptonGroupBox9.SuspendLayout()
        Me.KryptonGroupBox10.SuspendLayout()
        'kdstammdatenpage
        Me.kdstammdatenpage.Controls.Add(Me.kdstammdatenspeichernbutton)
        Me.kdstammdatenpage.Controls.Add(Me.KryptonGroupBox6)
        Me.kdstammdatenpage.Controls.Add(Me.KryptonGroupBox7)
        Me.kdstammdatenpage.Controls.Add(Me.KryptonGroupBox8)
        Me.kdstammdatenpage.Controls.Add(Me.KryptonGroupBox9)
        Me.kdstammdatenpage.Controls.Add(Me.KryptonGroupBox10)
        Me.kdstammdatenpage.Name = "kdstammdatenpage"
        Me.kdstammdatenpage.AutoScroll = True
        Me.kdstammdatenpage.Text = "Stammdaten"
        'kdstammdatenspeichernbutton
        Me.kdstammdatenspeichernbutton.Location = New System.Drawing.Point(6, 6)
        Me.kdstammdatenspeichernbutton.Name = "kdstammdatenspeichernbutton"
        Me.kdstammdatenspeichernbutton.Size = New System.Drawing.Size(89, 26)
        Me.kdstammdatenspeichernbutton.Text = "Speichern"
        'KryptonGroupBox6
        Me.KryptonGroupBox6.Panel.Controls.Add(Me.KryptonLabel71)
        Me.KryptonGroupBox6.Panel.Controls.Add(Me.KryptonLabel34)
        Me.KryptonGroupBox6.Panel.Controls.Add(Me.KryptonLabel72)
        Me.KryptonGroupBox6.Panel.Controls.Add(Me.KryptonLabel74)
        Me.KryptonGroupBox6.Panel.Controls.Add(Me.KryptonLabel73)
        Me.KryptonGroupBox6.Panel.Controls.Add(Me.KryptonLabel75)
        Me.KryptonGroupBox6.Panel.Controls.Add(Me.ActiveCheckBox)
        Me.KryptonGroupBox6.Panel.Controls.Add(Me.gesperrtbox)
        Me.KryptonGroupBox6.Panel.Controls.Add(Me.spezialkundenbox)
        Me.KryptonGroupBox6.Panel.Controls.Add(Me.KryptonLabel128)
        Me.KryptonGroupBox6.Panel.Controls.Add(Me.zuordnungsBox)
        Me.KryptonGroupBox6.Panel.Controls.Add(Me.KryptonTextBox33)
        Me.KryptonGroupBox6.Panel.Controls.Add(Me.KryptonTextBox73)
        Me.KryptonGroupBox6.Panel.Controls.Add(Me.KryptonTextBox74)
        Me.KryptonGroupBox6.Panel.Controls.Add(Me.KryptonTextBox75)
        Me.KryptonGroupBox6.Panel.Controls.Add(Me.KryptonTextBox76)
        Me.KryptonGroupBox6.Location = New System.Drawing.Point(6, 38)
        Me.KryptonGroupBox6.Name = "KryptonGroupBox6"
        Me.KryptonGroupBox6.Size = New System.Drawing.Size(542, 118)
        Me.KryptonGroupBox6.Values.Heading = "Kunde"
        'KryptonLabel71
        Me.KryptonLabel71.Location = New System.Drawing.Point(6, 6)
        Me.KryptonLabel71.Name = "KryptonLabel71"
        Me.KryptonLabel71.Text = "Kunden-Nr."
        'KryptonLabel34
        Me.KryptonLabel34.Location = New System.Drawing.Point(88, 6)
        Me.KryptonLabel34.Name = "KryptonLabel34"
        Me.KryptonLabel34.AutoSize = False
        Me.KryptonLabel34.Size = New System.Drawing.Size(220, 20)
        'KryptonLabel72
        Me.KryptonLabel72.Location = New System.Drawing.Point(314, 6)
        Me.KryptonLabel72.Name = "KryptonLabel72"
        Me.KryptonLabel72.Text = "angelegt"
        'KryptonLabel74
        Me.KryptonLabel74.Location = New System.Drawing.Point(6, 32)
        Me.KryptonLabel74.Name = "KryptonLabel74"
        Me.KryptonLabel74.AutoSize = False
        Me.KryptonLabel74.Size = New System.Drawing.Size(220, 20)
        'KryptonLabel73
        Me.KryptonLabel73.Location = New System.Drawing.Point(232, 32)
        Me.KryptonLabel73.Name = "KryptonLabel73"
        Me.KryptonLabel73.Text = "geändert"
        'KryptonLabel75
        Me.KryptonLabel75.Location = New System.Drawing.Point(300, 32)
        Me.KryptonLabel75.Name = "KryptonLabel75"
        Me.KryptonLabel75.AutoSize = False
        Me.KryptonLabel75.Size = New System.Drawing.Size(220, 20)
        'ActiveCheckBox
        Me.ActiveCheckBox.Location = New System.Drawing.Point(6, 58)
        Me.ActiveCheckBox.Name = "ActiveCheckBox"
        Me.ActiveCheckBox.Text = "aktiv"
        'gesperrtbox
        Me.gesperrtbox.Location = New System.Drawing.Point(75, 58)
        Me.gesperrtbox.Name = "gesperrtbox"
        Me.gesperrtbox.Text = "gesperrt"
        'spezialkundenbox
        Me.spezialkundenbox.Location = New System.Drawing.Point(165, 58)
        Me.spezialkundenbox.Name = "spezialkundenbox"
        Me.spezialkundenbox.Text = "Spezialkunde"
        'KryptonLabel128
        Me.KryptonLabel128.Location = New System.Drawing.Point(283, 61)
        Me.KryptonLabel128.Name = "KryptonLabel128"
        Me.KryptonLabel128.Text = "Zuordnung"
        'zuordnungsBox
        Me.zuordnungsBox.Location = New System.Drawing.Point(356, 58)
        Me.zuordnungsBox.Name = "zuordnungsBox"
        Me.zuordnungsBox.Size = New System.Drawing.Size(170, 21)
        Me.zuordnungsBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        'KryptonTextBox33
        Me.KryptonTextBox33.Name = "KryptonTextBox33"
        Me.KryptonTextBox33.Visible = False
        'KryptonTextBox73
        Me.KryptonTextBox73.Name = "KryptonTextBox73"
        Me.KryptonTextBox73.Visible = False
        'KryptonTextBox74
        Me.KryptonTextBox74.Name = "KryptonTextBox74"
        Me.KryptonTextBox74.Visible = False
        'KryptonTextBox75
        Me.KryptonTextBox75.Name = "KryptonTextBox75"
        Me.KryptonTextBox75.Visible = False
        'KryptonTextBox76
        Me.KryptonTextBox76.Name = "KryptonTextBox76"
        Me.KryptonTextBox76.Visible = False
        'KryptonGroupBox7
        Me.KryptonGroupBox7.Panel.Controls.Add(Me.KryptonLabel46)
        Me.KryptonGroupBox7.Panel.Controls.Add(Me.rbox1)
        Me.KryptonGroupBox7.Panel.Controls.Add(Me.KryptonLabel36)
        Me.KryptonGroupBox7.Panel.Controls.Add(Me.rbox2)
        Me.KryptonGroupBox7.Panel.Controls.Add(Me.KryptonLabel35)
        Me.KryptonGroupBox7.Panel.Controls.Add(Me.KryptonLabel38)
        Me.KryptonGroupBox7.Panel.Controls.Add(Me.rbox3)
        Me.KryptonGroupBox7.Panel.Controls.Add(Me.rbox4)
        Me.KryptonGroupBox7.Panel.Controls.Add(Me.KryptonLabel47)
        Me.KryptonGroupBox7.Panel.Controls.Add(Me.rbox5)
        Me.KryptonGroupBox7.Panel.Controls.Add(Me.KryptonLabel37)
        Me.KryptonGroupBox7.Panel.Controls.Add(Me.rbox6)
        Me.KryptonGroupBox7.Panel.Controls.Add(Me.KryptonLabel48)
        Me.KryptonGroupBox7.Panel.Controls.Add(Me.raanredebox)
        Me.KryptonGroupBox7.Location = New System.Drawing.Point(554, 38)
        Me.KryptonGroupBox7.Name = "KryptonGroupBox7"
        Me.KryptonGroupBox7.Size = New System.Drawing.Size(466, 143)
        Me.KryptonGroupBox7.Values.Heading = "Rechnungsanschrift"
        'KryptonLabel46
        Me.KryptonLabel46.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel46.Name = "KryptonLabel46"
        Me.KryptonLabel46.Text = "Zeile 1"
        'rbox1
        Me.rbox1.Location = New System.Drawing.Point(65, 6)
        Me.rbox1.Name = "rbox1"
        Me.rbox1.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel36
        Me.KryptonLabel36.Location = New System.Drawing.Point(231, 9)
        Me.KryptonLabel36.Name = "KryptonLabel36"
        Me.KryptonLabel36.Text = "Zeile 2"
        'rbox2
        Me.rbox2.Location = New System.Drawing.Point(290, 6)
        Me.rbox2.Name = "rbox2"
        Me.rbox2.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel35
        Me.KryptonLabel35.Location = New System.Drawing.Point(6, 35)
        Me.KryptonLabel35.Name = "KryptonLabel35"
        Me.KryptonLabel35.Text = "Zeile 6"
        'KryptonLabel38
        Me.KryptonLabel38.Location = New System.Drawing.Point(231, 35)
        Me.KryptonLabel38.Name = "KryptonLabel38"
        Me.KryptonLabel38.Text = "Zeile 5"
        'rbox3
        Me.rbox3.Location = New System.Drawing.Point(290, 58)
        Me.rbox3.Name = "rbox3"
        Me.rbox3.Size = New System.Drawing.Size(160, 20)
        'rbox4
        Me.rbox4.Location = New System.Drawing.Point(65, 58)
        Me.rbox4.Name = "rbox4"
        Me.rbox4.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel47
        Me.KryptonLabel47.Location = New System.Drawing.Point(6, 61)
        Me.KryptonLabel47.Name = "KryptonLabel47"
        Me.KryptonLabel47.Text = "Zeile 4"
        'rbox5
        Me.rbox5.Location = New System.Drawing.Point(290, 32)
        Me.rbox5.Name = "rbox5"
        Me.rbox5.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel37
        Me.KryptonLabel37.Location = New System.Drawing.Point(231, 61)
        Me.KryptonLabel37.Name = "KryptonLabel37"
        Me.KryptonLabel37.Text = "Zeile 3"
        'rbox6
        Me.rbox6.Location = New System.Drawing.Point(65, 32)
        Me.rbox6.Name = "rbox6"
        Me.rbox6.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel48
        Me.KryptonLabel48.Location = New System.Drawing.Point(6, 87)
        Me.KryptonLabel48.Name = "KryptonLabel48"
        Me.KryptonLabel48.Text = "Anrede"
        'raanredebox
        Me.raanredebox.Location = New System.Drawing.Point(65, 84)
        Me.raanredebox.Name = "raanredebox"
        Me.raanredebox.Size = New System.Drawing.Size(170, 21)
        Me.raanredebox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        'KryptonGroupBox8
        Me.KryptonGroupBox8.Panel.Controls.Add(Me.KryptonLabel39)
        Me.KryptonGroupBox8.Panel.Controls.Add(Me.bbox1)
        Me.KryptonGroupBox8.Panel.Controls.Add(Me.KryptonLabel40)
        Me.KryptonGroupBox8.Panel.Controls.Add(Me.bbox2)
        Me.KryptonGroupBox8.Panel.Controls.Add(Me.KryptonLabel43)
        Me.KryptonGroupBox8.Panel.Controls.Add(Me.bbox3)
        Me.KryptonGroupBox8.Panel.Controls.Add(Me.KryptonLabel44)
        Me.KryptonGroupBox8.Panel.Controls.Add(Me.bbox4)
        Me.KryptonGroupBox8.Panel.Controls.Add(Me.KryptonTextBox40)
        Me.KryptonGroupBox8.Panel.Controls.Add(Me.KryptonTextBox43)
        Me.KryptonGroupBox8.Panel.Controls.Add(Me.KryptonTextBox47)
        Me.KryptonGroupBox8.Panel.Controls.Add(Me.KryptonTextBox48)
        Me.KryptonGroupBox8.Panel.Controls.Add(Me.KryptonTextBox49)
        Me.KryptonGroupBox8.Panel.Controls.Add(Me.KryptonComboBox2)
        Me.KryptonGroupBox8.Panel.Controls.Add(Me.KryptonTextBox50)
        Me.KryptonGroupBox8.Location = New System.Drawing.Point(6, 187)
        Me.KryptonGroupBox8.Name = "KryptonGroupBox8"
        Me.KryptonGroupBox8.Size = New System.Drawing.Size(494, 90)
        Me.KryptonGroupBox8.Values.Heading = "Bankverbindung"
        'KryptonLabel39
        Me.KryptonLabel39.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel39.Name = "KryptonLabel39"
        Me.KryptonLabel39.Text = "Konto-Nr."
        'bbox1
        Me.bbox1.Location = New System.Drawing.Point(79, 6)
        Me.bbox1.Name = "bbox1"
        Me.bbox1.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel40
        Me.KryptonLabel40.Location = New System.Drawing.Point(245, 9)
        Me.KryptonLabel40.Name = "KryptonLabel40"
        Me.KryptonLabel40.Text = "Bank"
        'bbox2
        Me.bbox2.Location = New System.Drawing.Point(79, 32)
        Me.bbox2.Name = "bbox2"
        Me.bbox2.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel43
        Me.KryptonLabel43.Location = New System.Drawing.Point(6, 35)
        Me.KryptonLabel43.Name = "KryptonLabel43"
        Me.KryptonLabel43.Text = "BLZ"
        'bbox3
        Me.bbox3.Location = New System.Drawing.Point(318, 6)
        Me.bbox3.Name = "bbox3"
        Me.bbox3.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel44
        Me.KryptonLabel44.Location = New System.Drawing.Point(245, 35)
        Me.KryptonLabel44.Name = "KryptonLabel44"
        Me.KryptonLabel44.Text = "Inhaber"
        'bbox4
        Me.bbox4.Location = New System.Drawing.Point(318, 32)
        Me.bbox4.Name = "bbox4"
        Me.bbox4.Size = New System.Drawing.Size(160, 20)
        'KryptonTextBox40
        Me.KryptonTextBox40.Name = "KryptonTextBox40"
        Me.KryptonTextBox40.Visible = False
        'KryptonTextBox43
        Me.KryptonTextBox43.Name = "KryptonTextBox43"
        Me.KryptonTextBox43.Visible = False
        'KryptonTextBox47
        Me.KryptonTextBox47.Name = "KryptonTextBox47"
        Me.KryptonTextBox47.Visible = False
        'KryptonTextBox48
        Me.KryptonTextBox48.Name = "KryptonTextBox48"
        Me.KryptonTextBox48.Visible = False
        'KryptonTextBox49
        Me.KryptonTextBox49.Name = "KryptonTextBox49"
        Me.KryptonTextBox49.Visible = False
        'KryptonComboBox2
        Me.KryptonComboBox2.Name = "KryptonComboBox2"
        Me.KryptonComboBox2.Visible = False
        'KryptonTextBox50
        Me.KryptonTextBox50.Name = "KryptonTextBox50"
        Me.KryptonTextBox50.Visible = False
        'KryptonGroupBox9
        Me.KryptonGroupBox9.Panel.Controls.Add(Me.KryptonLabel53)
        Me.KryptonGroupBox9.Panel.Controls.Add(Me.lbox1)
        Me.KryptonGroupBox9.Panel.Controls.Add(Me.KryptonLabel50)
        Me.KryptonGroupBox9.Panel.Controls.Add(Me.lbox2)
        Me.KryptonGroupBox9.Panel.Controls.Add(Me.KryptonLabel51)
        Me.KryptonGroupBox9.Panel.Controls.Add(Me.lbox3)
        Me.KryptonGroupBox9.Panel.Controls.Add(Me.KryptonLabel54)
        Me.KryptonGroupBox9.Panel.Controls.Add(Me.lbox4)
        Me.KryptonGroupBox9.Panel.Controls.Add(Me.KryptonLabel55)
        Me.KryptonGroupBox9.Panel.Controls.Add(Me.lbox5)
        Me.KryptonGroupBox9.Panel.Controls.Add(Me.KryptonLabel56)
        Me.KryptonGroupBox9.Panel.Controls.Add(Me.laanredeBox)
        Me.KryptonGroupBox9.Panel.Controls.Add(Me.lbox6)
        Me.KryptonGroupBox9.Panel.Controls.Add(Me.KryptonLabel49)
        Me.KryptonGroupBox9.Panel.Controls.Add(Me.KryptonTextBox51)
        Me.KryptonGroupBox9.Panel.Controls.Add(Me.KryptonTextBox52)
        Me.KryptonGroupBox9.Panel.Controls.Add(Me.KryptonTextBox53)
        Me.KryptonGroupBox9.Panel.Controls.Add(Me.KryptonTextBox54)
        Me.KryptonGroupBox9.Panel.Controls.Add(Me.KryptonTextBox55)
        Me.KryptonGroupBox9.Panel.Controls.Add(Me.KryptonComboBox3)
        Me.KryptonGroupBox9.Panel.Controls.Add(Me.KryptonTextBox56)
        Me.KryptonGroupBox9.Panel.Controls.Add(Me.KryptonTextBox63)
        Me.KryptonGroupBox9.Panel.Controls.Add(Me.KryptonTextBox64)
        Me.KryptonGroupBox9.Panel.Controls.Add(Me.KryptonTextBox65)
        Me.KryptonGroupBox9.Panel.Controls.Add(Me.KryptonTextBox66)
        Me.KryptonGroupBox9.Panel.Controls.Add(Me.KryptonButton20)
        Me.KryptonGroupBox9.Panel.Controls.Add(Me.KryptonButton25)
        Me.KryptonGroupBox9.Panel.Controls.Add(Me.KryptonButton24)
        Me.KryptonGroupBox9.Panel.Controls.Add(Me.KryptonButton22)
        Me.KryptonGroupBox9.Panel.Controls.Add(Me.KryptonButton21)
        Me.KryptonGroupBox9.Panel.Controls.Add(Me.KryptonLabel90)
        Me.KryptonGroupBox9.Panel.Controls.Add(Me.hauptlaButton)
        Me.KryptonGroupBox9.Location = New System.Drawing.Point(506, 187)
        Me.KryptonGroupBox9.Name = "KryptonGroupBox9"
        Me.KryptonGroupBox9.Size = New System.Drawing.Size(515, 213)
        Me.KryptonGroupBox9.Values.Heading = "Lieferanschrift"
        'KryptonLabel53
        Me.KryptonLabel53.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel53.Name = "KryptonLabel53"
        Me.KryptonLabel53.Text = "Zeile 6"
        'lbox1
        Me.lbox1.Location = New System.Drawing.Point(65, 85)
        Me.lbox1.Name = "lbox1"
        Me.lbox1.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel50
        Me.KryptonLabel50.Location = New System.Drawing.Point(231, 9)
        Me.KryptonLabel50.Name = "KryptonLabel50"
        Me.KryptonLabel50.Text = "Zeile 5"
        'lbox2
        Me.lbox2.Location = New System.Drawing.Point(65, 58)
        Me.lbox2.Name = "lbox2"
        Me.lbox2.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel51
        Me.KryptonLabel51.Location = New System.Drawing.Point(6, 35)
        Me.KryptonLabel51.Name = "KryptonLabel51"
        Me.KryptonLabel51.Text = "Zeile 4"
        'lbox3
        Me.lbox3.Location = New System.Drawing.Point(290, 32)
        Me.lbox3.Name = "lbox3"
        Me.lbox3.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel54
        Me.KryptonLabel54.Location = New System.Drawing.Point(231, 35)
        Me.KryptonLabel54.Name = "KryptonLabel54"
        Me.KryptonLabel54.Text = "Zeile 3"
        'lbox4
        Me.lbox4.Location = New System.Drawing.Point(65, 32)
        Me.lbox4.Name = "lbox4"
        Me.lbox4.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel55
        Me.KryptonLabel55.Location = New System.Drawing.Point(6, 61)
        Me.KryptonLabel55.Name = "KryptonLabel55"
        Me.KryptonLabel55.Text = "Zeile 2"
        'lbox5
        Me.lbox5.Location = New System.Drawing.Point(290, 6)
        Me.lbox5.Name = "lbox5"
        Me.lbox5.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel56
        Me.KryptonLabel56.Location = New System.Drawing.Point(231, 61)
        Me.KryptonLabel56.Name = "KryptonLabel56"
        Me.KryptonLabel56.Text = "Anrede"
        'laanredeBox
        Me.laanredeBox.Location = New System.Drawing.Point(290, 58)
        Me.laanredeBox.Name = "laanredeBox"
        Me.laanredeBox.Size = New System.Drawing.Size(170, 21)
        Me.laanredeBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        'lbox6
        Me.lbox6.Location = New System.Drawing.Point(65, 6)
        Me.lbox6.Name = "lbox6"
        Me.lbox6.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel49
        Me.KryptonLabel49.Location = New System.Drawing.Point(6, 88)
        Me.KryptonLabel49.Name = "KryptonLabel49"
        Me.KryptonLabel49.Text = "Zeile 1"
        'KryptonTextBox51
        Me.KryptonTextBox51.Name = "KryptonTextBox51"
        Me.KryptonTextBox51.Visible = False
        'KryptonTextBox52
        Me.KryptonTextBox52.Name = "KryptonTextBox52"
        Me.KryptonTextBox52.Visible = False
        'KryptonTextBox53
        Me.KryptonTextBox53.Name = "KryptonTextBox53"
        Me.KryptonTextBox53.Visible = False
        'KryptonTextBox54
        Me.KryptonTextBox54.Name = "KryptonTextBox54"
        Me.KryptonTextBox54.Visible = False
        'KryptonTextBox55
        Me.KryptonTextBox55.Name = "KryptonTextBox55"
        Me.KryptonTextBox55.Visible = False
        'KryptonComboBox3
        Me.KryptonComboBox3.Name = "KryptonComboBox3"
        Me.KryptonComboBox3.Visible = False
        'KryptonTextBox56
        Me.KryptonTextBox56.Name = "KryptonTextBox56"
        Me.KryptonTextBox56.Visible = False
        'KryptonTextBox63
        Me.KryptonTextBox63.Name = "KryptonTextBox63"
        Me.KryptonTextBox63.Visible = False
        'KryptonTextBox64
        Me.KryptonTextBox64.Name = "KryptonTextBox64"
        Me.KryptonTextBox64.Visible = False
        'KryptonTextBox65
        Me.KryptonTextBox65.Name = "KryptonTextBox65"
        Me.KryptonTextBox65.Visible = False
        'KryptonTextBox66
        Me.KryptonTextBox66.Name = "KryptonTextBox66"
        Me.KryptonTextBox66.Visible = False
        'KryptonButton20
        Me.KryptonButton20.Location = New System.Drawing.Point(231, 85)
        Me.KryptonButton20.Name = "KryptonButton20"
        Me.KryptonButton20.Size = New System.Drawing.Size(96, 26)
        Me.KryptonButton20.Text = "Übernehmen"
        'KryptonButton25
        Me.KryptonButton25.Location = New System.Drawing.Point(333, 85)
        Me.KryptonButton25.Name = "KryptonButton25"
        Me.KryptonButton25.Size = New System.Drawing.Size(80, 26)
        Me.KryptonButton25.Text = ">"
        'KryptonButton24
        Me.KryptonButton24.Location = New System.Drawing.Point(419, 85)
        Me.KryptonButton24.Name = "KryptonButton24"
        Me.KryptonButton24.Size = New System.Drawing.Size(80, 26)
        Me.KryptonButton24.Text = "<"
        'KryptonButton22
        Me.KryptonButton22.Location = New System.Drawing.Point(6, 117)
        Me.KryptonButton22.Name = "KryptonButton22"
        Me.KryptonButton22.Size = New System.Drawing.Size(80, 26)
        Me.KryptonButton22.Text = "Löschen"
        'KryptonButton21
        Me.KryptonButton21.Location = New System.Drawing.Point(92, 117)
        Me.KryptonButton21.Name = "KryptonButton21"
        Me.KryptonButton21.Size = New System.Drawing.Size(80, 26)
        Me.KryptonButton21.Text = "Neu"
        'KryptonLabel90
        Me.KryptonLabel90.Location = New System.Drawing.Point(178, 117)
        Me.KryptonLabel90.Name = "KryptonLabel90"
        Me.KryptonLabel90.AutoSize = False
        Me.KryptonLabel90.Size = New System.Drawing.Size(220, 20)
        'hauptlaButton
        Me.hauptlaButton.Location = New System.Drawing.Point(6, 149)
        Me.hauptlaButton.Name = "hauptlaButton"
        Me.hauptlaButton.Size = New System.Drawing.Size(152, 26)
        Me.hauptlaButton.Values.Image = Global.App.Resources.Resources2.hauptlieferadresse_nein
        Me.hauptlaButton.Text = "Hauptlieferadresse"
        'KryptonGroupBox10
        Me.KryptonGroupBox10.Panel.Controls.Add(Me.KryptonLabel66)
        Me.KryptonGroupBox10.Panel.Controls.Add(Me.KeyValueBox1)
        Me.KryptonGroupBox10.Panel.Controls.Add(Me.KryptonLabel64)
        Me.KryptonGroupBox10.Panel.Controls.Add(Me.KryptonLabel65)
        Me.KryptonGroupBox10.Panel.Controls.Add(Me.KeyValueBox2)
        Me.KryptonGroupBox10.Panel.Controls.Add(Me.KeyValueBox3)
        Me.KryptonGroupBox10.Panel.Controls.Add(Me.KeyValueBox4)
        Me.KryptonGroupBox10.Panel.Controls.Add(Me.KryptonLabel61)
        Me.KryptonGroupBox10.Panel.Controls.Add(Me.KryptonLabel63)
        Me.KryptonGroupBox10.Panel.Controls.Add(Me.KeyValueBox5)
        Me.KryptonGroupBox10.Panel.Controls.Add(Me.KeyValueBox6)
        Me.KryptonGroupBox10.Panel.Controls.Add(Me.KryptonLabel62)
        Me.KryptonGroupBox10.Panel.Controls.Add(Me.PictureBox81)
        Me.KryptonGroupBox10.Panel.Controls.Add(Me.PictureBox82)
        Me.KryptonGroupBox10.Panel.Controls.Add(Me.PictureBox83)
        Me.KryptonGroupBox10.Panel.Controls.Add(Me.PictureBox84)
        Me.KryptonGroupBox10.Panel.Controls.Add(Me.PictureBox85)
        Me.KryptonGroupBox10.Panel.Controls.Add(Me.PictureBox86)
        Me.KryptonGroupBox10.Panel.Controls.Add(Me.PictureBox87)
        Me.KryptonGroupBox10.Panel.Controls.Add(Me.PictureBox88)
        Me.KryptonGroupBox10.Panel.Controls.Add(Me.PictureBox89)
        Me.KryptonGroupBox10.Panel.Controls.Add(Me.PictureBox90)
        Me.KryptonGroupBox10.Panel.Controls.Add(Me.PictureBox91)
        Me.KryptonGroupBox10.Panel.Controls.Add(Me.PictureBox92)
        Me.KryptonGroupBox10.Panel.Controls.Add(Me.PictureBox93)
        Me.KryptonGroupBox10.Panel.Controls.Add(Me.PictureBox94)
        Me.KryptonGroupBox10.Panel.Controls.Add(Me.KryptonButton105)
        Me.KryptonGroupBox10.Panel.Controls.Add(Me.KryptonButton104)
        Me.KryptonGroupBox10.Location = New System.Drawing.Point(6, 406)
        Me.KryptonGroupBox10.Name = "KryptonGroupBox10"
        Me.KryptonGroupBox10.Size = New System.Drawing.Size(494, 148)
        Me.KryptonGroupBox10.Values.Heading = "Kontakt"
        'KryptonLabel66
        Me.KryptonLabel66.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel66.Name = "KryptonLabel66"
        Me.KryptonLabel66.Text = "Internet"
        'KeyValueBox1
        Me.KeyValueBox1.Location = New System.Drawing.Point(318, 6)
        Me.KeyValueBox1.Name = "KeyValueBox1"
        Me.KeyValueBox1.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel64
        Me.KryptonLabel64.Location = New System.Drawing.Point(245, 9)
        Me.KryptonLabel64.Name = "KryptonLabel64"
        Me.KryptonLabel64.Text = "Telefon"
        'KryptonLabel65
        Me.KryptonLabel65.Location = New System.Drawing.Point(6, 35)
        Me.KryptonLabel65.Name = "KryptonLabel65"
        Me.KryptonLabel65.Text = "E-Mail"
        'KeyValueBox2
        Me.KeyValueBox2.Location = New System.Drawing.Point(318, 32)
        Me.KeyValueBox2.Name = "KeyValueBox2"
        Me.KeyValueBox2.Size = New System.Drawing.Size(160, 20)
        'KeyValueBox3
        Me.KeyValueBox3.Location = New System.Drawing.Point(318, 58)
        Me.KeyValueBox3.Name = "KeyValueBox3"
        Me.KeyValueBox3.Size = New System.Drawing.Size(160, 20)
        'KeyValueBox4
        Me.KeyValueBox4.Location = New System.Drawing.Point(79, 58)
        Me.KeyValueBox4.Name = "KeyValueBox4"
        Me.KeyValueBox4.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel61
        Me.KryptonLabel61.Location = New System.Drawing.Point(245, 35)
        Me.KryptonLabel61.Name = "KryptonLabel61"
        Me.KryptonLabel61.Text = "Telefon 2"
        'KryptonLabel63
        Me.KryptonLabel63.Location = New System.Drawing.Point(6, 61)
        Me.KryptonLabel63.Name = "KryptonLabel63"
        Me.KryptonLabel63.Text = "Fax"
        'KeyValueBox5
        Me.KeyValueBox5.Location = New System.Drawing.Point(79, 32)
        Me.KeyValueBox5.Name = "KeyValueBox5"
        Me.KeyValueBox5.Size = New System.Drawing.Size(160, 20)
        'KeyValueBox6
        Me.KeyValueBox6.Location = New System.Drawing.Point(79, 6)
        Me.KeyValueBox6.Name = "KeyValueBox6"
        Me.KeyValueBox6.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel62
        Me.KryptonLabel62.Location = New System.Drawing.Point(245, 61)
        Me.KryptonLabel62.Name = "KryptonLabel62"
        Me.KryptonLabel62.Text = "Mobil"
        'PictureBox81
        Me.PictureBox81.Name = "PictureBox81"
        Me.PictureBox81.Visible = False
        'PictureBox82
        Me.PictureBox82.Name = "PictureBox82"
        Me.PictureBox82.Visible = False
        'PictureBox83
        Me.PictureBox83.Name = "PictureBox83"
        Me.PictureBox83.Visible = False
        'PictureBox84
        Me.PictureBox84.Name = "PictureBox84"
        Me.PictureBox84.Visible = False
        'PictureBox85
        Me.PictureBox85.Name = "PictureBox85"
        Me.PictureBox85.Visible = False
        'PictureBox86
        Me.PictureBox86.Name = "PictureBox86"
        Me.PictureBox86.Visible = False
        'PictureBox87
        Me.PictureBox87.Name = "PictureBox87"
        Me.PictureBox87.Visible = False
        'PictureBox88
        Me.PictureBox88.Name = "PictureBox88"
        Me.PictureBox88.Visible = False
        'PictureBox89
        Me.PictureBox89.Name = "PictureBox89"
        Me.PictureBox89.Visible = False
        'PictureBox90
        Me.PictureBox90.Name = "PictureBox90"
        Me.PictureBox90.Visible = False
        'PictureBox91
        Me.PictureBox91.Name = "PictureBox91"
        Me.PictureBox91.Visible = False
        'PictureBox92
        Me.PictureBox92.Name = "PictureBox92"
        Me.PictureBox92.Visible = False
        'PictureBox93
        Me.PictureBox93.Name = "PictureBox93"
        Me.PictureBox93.Visible = False
        'PictureBox94
        Me.PictureBox94.Name = "PictureBox94"
        Me.PictureBox94.Visible = False
        'KryptonButton105
        Me.KryptonButton105.Location = New System.Drawing.Point(6, 84)
        Me.KryptonButton105.Name = "KryptonButton105"
        Me.KryptonButton105.Size = New System.Drawing.Size(80, 26)
        Me.KryptonButton105.Text = "Webseite"
        'KryptonButton104
        Me.KryptonButton104.Location = New System.Drawing.Point(92, 84)
        Me.KryptonButton104.Name = "KryptonButton104"
        Me.KryptonButton104.Size = New System.Drawing.Size(82, 26)
        Me.KryptonButton104.Text = "E-Mail"
        Me.KryptonGroupBox10.ResumeLayout(False)
        Me.KryptonGroupBox10.PerformLayout()
        Me.KryptonGroupBox9.ResumeLayout(False)
        Me.KryptonGroupBox9.PerformLayout()
        Me.KryptonGroupBox8.ResumeLayout(False)
        Me.KryptonGroupBox8.PerformLayout()
        Me.KryptonGroupBox7.ResumeLayout(False)
        Me.KryptonGroupBox7.PerformLayout()
        Me.KryptonGroupBox6.ResumeLayout(False)
        Me.KryptonGroupBox6.PerformLayout()
        Me.kdstammdatenpage.ResumeLayout(False)
        Me.kdstammdatenpage.PerformLayout()
    End Sub
End Class
