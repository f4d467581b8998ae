Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents KryptonLabel172 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents diagavdiagbox As System.Windows.Forms.PictureBox
    Friend WithEvents diagavdruckenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents diagavjahrradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents diagavmonatradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents KryptonLabel174 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents diagavbispicker As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents KryptonLabel175 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents diagavvonpicker As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents diagavartikelnummer4label As System.Windows.Forms.Label
    Friend WithEvents diagavartikelnummer4combo As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents diagavartikelnummer4cb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents diagavartikelnummer2label As System.Windows.Forms.Label
    Friend WithEvents diagavartikelnummer2combo As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents diagavartikelnummer2cb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents diagavartikelnummer3label As System.Windows.Forms.Label
    Friend WithEvents diagavartikelnummer3combo As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents diagavartikelnummer3cb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonLabel177 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel176 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel173 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel164 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents DiagnosisTabPage As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents diagavaartikelnummer4label As System.Windows.Forms.Label
    Friend WithEvents diagavaartikelnummer4combo As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents diagavaartikelnummer4cb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents diagavaartikelnummer2label As System.Windows.Forms.Label
    Friend WithEvents diagavaartikelnummer2combo As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents diagavaartikelnummer2cb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents diagavaartikelnummer3label As System.Windows.Forms.Label
    Friend WithEvents diagavaartikelnummer3combo As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents diagavaartikelnummer3cb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents diagavaartikelnummer1label As System.Windows.Forms.Label
    Friend WithEvents diagavaartikelnummer1combo As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents diagavaartikelnummer1cb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents diagavaschriftlab As System.Windows.Forms.Label
    Friend WithEvents KryptonLabel272 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents diagavahintergrundlab As System.Windows.Forms.Label
    Friend WithEvents KryptonLabel285 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents diagavadiagbox As System.Windows.Forms.PictureBox
    Friend WithEvents diagavadruckenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents diagavajahrradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents diagavamonatradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents KryptonLabel301 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents diagavabispicker As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents KryptonLabel310 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents diagavavonpicker As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents KryptonGroupBox5 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents EntryComboBox As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents EntryNameTextBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents bdkllsaendernbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents DeleteButton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonLabel312 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents bdklartikelgruppenfiltercb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents bdkllistedruckenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton

    Private Sub CreateAuswertungspanel()
        Me.auswertungspanel = New ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup()
        Me.KryptonNavigator3 = New ComponentFactory.Krypton.Navigator.KryptonNavigator()
        Me.diagpage = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.auswertungendiagrammgrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.KryptonNavigator17 = New ComponentFactory.Krypton.Navigator.KryptonNavigator()
        Me.SummaryPage = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonLabel121 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.diagsrbispicker = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.KryptonLabel120 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.diagsrvonpicker = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.diagsrdruckenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.DiagramYearRadio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.diagsrmonatradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.diagsrdiagbox = New System.Windows.Forms.PictureBox()
        Me.KryptonLabel122 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.diagsrhintergrundlab = New System.Windows.Forms.Label()
        Me.diagsrbalken1lab = New System.Windows.Forms.Label()
        Me.DiagramFontLabel = New System.Windows.Forms.Label()
        Me.DiagramAverageCheckBox2 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.diagsrvertraegecb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.diagsrbalken2lab = New System.Windows.Forms.Label()
        Me.KryptonLabel264 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.diagsrwertecb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.DetailPage = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.diagazbalken1lab = New System.Windows.Forms.Label()
        Me.KryptonLabel279 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.diagazschriftlab = New System.Windows.Forms.Label()
        Me.diagazhintergrundlab = New System.Windows.Forms.Label()
        Me.diagazbalken2lab = New System.Windows.Forms.Label()
        Me.KryptonLabel286 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.diagazdiagbox = New System.Windows.Forms.PictureBox()
        Me.diagazdruckenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.diagazjahrradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.diagazmonatradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.KryptonLabel287 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.diagazbispicker = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.KryptonLabel288 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.diagazvonpicker = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.diagazwertecb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.DiagramCheckBox01 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.DiagramCheckBox02 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.DiagramAverageCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.DetailPage03 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.DiagramValuesCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.DiagramBreedingCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.DiagramCaptionLabel = New System.Windows.Forms.Label()
        Me.diagbkhintergrundlab = New System.Windows.Forms.Label()
        Me.diagbkbalken1lab = New System.Windows.Forms.Label()
        Me.DiagramPicture = New System.Windows.Forms.PictureBox()
        Me.diagbkdruckenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonLabel281 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.diagbkbispicker = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.KryptonLabel289 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.diagbkvonpicker = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.KryptonLabel271 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.CountComboBox = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.diagbklegendecb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.CountTabPage = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.diagbaanzahltotalradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.PrimaryCountRadio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.diagbasummeradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.diagbalegendecb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.PrimaryCountComboBox = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.diagbawertecb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonLabel295 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.diagbaschriftlab = New System.Windows.Forms.Label()
        Me.KryptonLabel296 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.diagbahintergrundlab = New System.Windows.Forms.Label()
        Me.diagbabalken1lab = New System.Windows.Forms.Label()
        Me.KryptonLabel302 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.diagbadiagbox = New System.Windows.Forms.PictureBox()
        Me.diagbadruckenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonLabel308 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.diagbabispicker = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.KryptonLabel309 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.diagbavonpicker = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.CustomerTabPage = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonGroup1 = New ComponentFactory.Krypton.Toolkit.KryptonGroup()
        Me.diagnvanzahlradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.diagnvsummeradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.diagnvwertecb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.SecondaryAverageCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.SecondaryCaptionLabel = New System.Windows.Forms.Label()
        Me.KryptonLabel4 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.diagnvhintergrundlab = New System.Windows.Forms.Label()
        Me.KryptonLabel25 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.diagnvbalken1lab = New System.Windows.Forms.Label()
        Me.KryptonLabel26 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.SecondaryDiagramBox = New System.Windows.Forms.PictureBox()
        Me.diagnvdruckenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.diagnvjahrradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.diagnvmonatradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.KryptonLabel162 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.diagnvbispicker = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.KryptonLabel163 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.diagnvvonpicker = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.KryptonLabel164 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.diagnvartikelnummercombo = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.diagnvartikelfiltercb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.diagnvbalken2lab = New System.Windows.Forms.Label()
        Me.KryptonLabel3 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.ArticleTabPage = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.diagavdiagbox = New System.Windows.Forms.PictureBox()
        Me.diagavdruckenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.diagavjahrradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.diagavmonatradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.KryptonLabel174 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.diagavbispicker = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.KryptonLabel175 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.diagavvonpicker = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.diagavartikelnummer1label = New System.Windows.Forms.Label()
        Me.diagavartikelnummer4combo = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.diagavartikelnummer1cb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.diagavartikelnummer2label = New System.Windows.Forms.Label()
        Me.diagavartikelnummer2combo = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.diagavartikelnummer2cb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.diagavartikelnummer3label = New System.Windows.Forms.Label()
        Me.diagavartikelnummer3combo = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.diagavartikelnummer3cb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.diagavartikelnummer4label = New System.Windows.Forms.Label()
        Me.diagavartikelnummer1combo = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.diagavartikelnummer4cb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.diagavschriftlab = New System.Windows.Forms.Label()
        Me.KryptonLabel165 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.diagavhintergrundlab = New System.Windows.Forms.Label()
        Me.DiagnosisTabPage = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.diagavaartikelnummer1label = New System.Windows.Forms.Label()
        Me.diagavaartikelnummer4combo = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.diagavaartikelnummer1cb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.diagavaartikelnummer2label = New System.Windows.Forms.Label()
        Me.diagavaartikelnummer2combo = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.diagavaartikelnummer2cb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.diagavaartikelnummer3label = New System.Windows.Forms.Label()
        Me.diagavaartikelnummer3combo = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.diagavaartikelnummer3cb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.diagavaartikelnummer4label = New System.Windows.Forms.Label()
        Me.diagavaartikelnummer1combo = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.diagavaartikelnummer4cb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.diagavaschriftlab = New System.Windows.Forms.Label()
        Me.KryptonLabel272 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.diagavahintergrundlab = New System.Windows.Forms.Label()
        Me.KryptonLabel285 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.diagavadiagbox = New System.Windows.Forms.PictureBox()
        Me.diagavadruckenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.diagavajahrradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.diagavamonatradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.KryptonLabel301 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.diagavabispicker = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.KryptonLabel310 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.diagavavonpicker = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.listenpage = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.auswertungenlistengrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.KryptonNavigator6 = New ComponentFactory.Krypton.Navigator.KryptonNavigator()
        Me.ArticleTabPage2 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.DunningLevelCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.SettledCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.bdrlruecklastschriftcb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonLabel342 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.bdrlvonpicker = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.FromCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.ToCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonLabel284 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.bdrlbispicker = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.bdrllastschriftcb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.ReversalCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.PartialPaymentCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.FullyPaidCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.CashDiscountCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.bdrlvertragsrechnungcb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.BookedCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.bdrlforderungsausfallcb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.UnpaidCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.ReminderFeesCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.DunningLevel3Radio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.DunningLevel2Radio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.DunningLevel1Radio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.DunningLevel0Radio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.bdrlartikelfiltercb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.bdrlagroup = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.KryptonGroupBox14 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.bdrlaexistiertnichtradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.bdrlaexistiertradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.KryptonGroupBox15 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.bdrlaoderradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.bdrlaundradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.bdrlagrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.KryptonButton23 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton10 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.GroupFilterGroup = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.KryptonButton26 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonGroupBox60 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.bdrlgoderradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.bdrlgundradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.KryptonGroupBox61 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.bdrlgexistiertnichtradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.bdrlgexistiertradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.ArticleGroupGrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.bdrlartikelgruppenfiltercb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonGroupBox13 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.KryptonLabel270 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.ListSelectionCombo = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.ListNameTextBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.bdrllsaendernbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.ListDeleteButton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonLabel100 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.ArticleTabPageTwo = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonGroupBox5 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.KryptonLabel280 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.EntryComboBox = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.EntryNameTextBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.bdkllsaendernbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.DeleteButton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonLabel312 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.bdklartikelgruppenfiltercb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.bdkllistedruckenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.bdklartikelfiltercb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.bdklfilterradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.bdklallekundenradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.bdklkundengruppenfiltercb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.BlockedCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.bdklagenturcb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.ActiveCheckBox2 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.GeneralGroupBox = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.KryptonLabel172 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.bdklgbispicker = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.GroupUntilCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.GroupFromCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonLabel177 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.GroupFromPicker = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.KryptonGroupBox53 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.bdklgexistiertnichtradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.bdklgexistiertradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.GroupGrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.bdklagroup = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.bdklagrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.KryptonLabel176 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.bdklabispicker = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.AgencyUntilCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.AgencyFromCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonLabel173 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.bdklavonpicker = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.CustomerGroupBox = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.bdklkundengruppengrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.CsvExportButton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.bdkletikettendruckbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.ButtonSpecHeaderGroup7 = New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup()
        Me.DataGridViewTextBoxColumn228 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn229 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New ComponentFactory.Krypton.Toolkit.KryptonDataGridViewCheckBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KryptonDataGridViewCheckBoxColumn3 = New ComponentFactory.Krypton.Toolkit.KryptonDataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn112 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KryptonDataGridViewCheckBoxColumn5 = New ComponentFactory.Krypton.Toolkit.KryptonDataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn113 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn109 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KryptonDataGridViewCheckBoxColumn4 = New ComponentFactory.Krypton.Toolkit.KryptonDataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn110 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn111 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn114 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KryptonDataGridViewCheckBoxColumn6 = New ComponentFactory.Krypton.Toolkit.KryptonDataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn115 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    End Sub

    Private Sub InitializeCustomerTabPage()
        Me.CustomerTabPage.SuspendLayout()
        Me.KryptonGroup1.SuspendLayout()
        'CustomerTabPage
        Me.CustomerTabPage.Controls.Add(Me.KryptonGroup1)
        Me.CustomerTabPage.Name = "CustomerTabPage"
        Me.CustomerTabPage.Text = "Neue Verträge"
        'KryptonGroup1
        Me.KryptonGroup1.Panel.Controls.Add(Me.diagnvanzahlradio)
        Me.KryptonGroup1.Panel.Controls.Add(Me.diagnvsummeradio)
        Me.KryptonGroup1.Panel.Controls.Add(Me.diagnvwertecb)
        Me.KryptonGroup1.Panel.Controls.Add(Me.SecondaryAverageCheckBox)
        Me.KryptonGroup1.Panel.Controls.Add(Me.SecondaryCaptionLabel)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonLabel4)
        Me.KryptonGroup1.Panel.Controls.Add(Me.diagnvhintergrundlab)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonLabel25)
        Me.KryptonGroup1.Panel.Controls.Add(Me.diagnvbalken1lab)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonLabel26)
        Me.KryptonGroup1.Panel.Controls.Add(Me.SecondaryDiagramBox)
        Me.KryptonGroup1.Panel.Controls.Add(Me.diagnvdruckenbutton)
        Me.KryptonGroup1.Panel.Controls.Add(Me.diagnvjahrradio)
        Me.KryptonGroup1.Panel.Controls.Add(Me.diagnvmonatradio)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonLabel162)
        Me.KryptonGroup1.Panel.Controls.Add(Me.diagnvbispicker)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonLabel163)
        Me.KryptonGroup1.Panel.Controls.Add(Me.diagnvvonpicker)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonLabel164)
        Me.KryptonGroup1.Panel.Controls.Add(Me.diagnvartikelnummercombo)
        Me.KryptonGroup1.Panel.Controls.Add(Me.diagnvartikelfiltercb)
        Me.KryptonGroup1.Panel.Controls.Add(Me.diagnvbalken2lab)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonLabel3)
        Me.KryptonGroup1.Location = New System.Drawing.Point(6, 6)
        Me.KryptonGroup1.Name = "KryptonGroup1"
        Me.KryptonGroup1.Size = New System.Drawing.Size(564, 463)
        'diagnvanzahlradio
        Me.diagnvanzahlradio.Location = New System.Drawing.Point(6, 6)
        Me.diagnvanzahlradio.Name = "diagnvanzahlradio"
        Me.diagnvanzahlradio.AutoSize = False
        Me.diagnvanzahlradio.Size = New System.Drawing.Size(70, 22)
        Me.diagnvanzahlradio.Text = "Anzahl"
        'diagnvsummeradio
        Me.diagnvsummeradio.Location = New System.Drawing.Point(82, 6)
        Me.diagnvsummeradio.Name = "diagnvsummeradio"
        Me.diagnvsummeradio.AutoSize = False
        Me.diagnvsummeradio.Size = New System.Drawing.Size(63, 22)
        Me.diagnvsummeradio.Text = "Summe"
        'diagnvwertecb
        Me.diagnvwertecb.Location = New System.Drawing.Point(151, 6)
        Me.diagnvwertecb.Name = "diagnvwertecb"
        Me.diagnvwertecb.Text = "Werte"
        'SecondaryAverageCheckBox
        Me.SecondaryAverageCheckBox.Location = New System.Drawing.Point(220, 6)
        Me.SecondaryAverageCheckBox.Name = "SecondaryAverageCheckBox"
        Me.SecondaryAverageCheckBox.Text = "Durchschnitt"
        'SecondaryCaptionLabel
        Me.SecondaryCaptionLabel.Location = New System.Drawing.Point(338, 6)
        Me.SecondaryCaptionLabel.Name = "SecondaryCaptionLabel"
        Me.SecondaryCaptionLabel.Size = New System.Drawing.Size(90, 20)
        Me.SecondaryCaptionLabel.Text = "Schrift"
        'KryptonLabel4
        Me.KryptonLabel4.Location = New System.Drawing.Point(434, 6)
        Me.KryptonLabel4.Name = "KryptonLabel4"
        Me.KryptonLabel4.Visible = False
        'diagnvhintergrundlab
        Me.diagnvhintergrundlab.Location = New System.Drawing.Point(450, 6)
        Me.diagnvhintergrundlab.Name = "diagnvhintergrundlab"
        Me.diagnvhintergrundlab.Size = New System.Drawing.Size(90, 20)
        Me.diagnvhintergrundlab.Text = "Hintergrund"
        'KryptonLabel25
        Me.KryptonLabel25.Location = New System.Drawing.Point(6, 34)
        Me.KryptonLabel25.Name = "KryptonLabel25"
        Me.KryptonLabel25.Visible = False
        'diagnvbalken1lab
        Me.diagnvbalken1lab.Location = New System.Drawing.Point(22, 34)
        Me.diagnvbalken1lab.Name = "diagnvbalken1lab"
        Me.diagnvbalken1lab.Size = New System.Drawing.Size(90, 20)
        Me.diagnvbalken1lab.Text = "Balken 1"
        'KryptonLabel26
        Me.KryptonLabel26.Location = New System.Drawing.Point(118, 34)
        Me.KryptonLabel26.Name = "KryptonLabel26"
        Me.KryptonLabel26.AutoSize = False
        Me.KryptonLabel26.Size = New System.Drawing.Size(220, 20)
        'SecondaryDiagramBox
        Me.SecondaryDiagramBox.Location = New System.Drawing.Point(6, 60)
        Me.SecondaryDiagramBox.Name = "SecondaryDiagramBox"
        Me.SecondaryDiagramBox.Size = New System.Drawing.Size(548, 300)
        'diagnvdruckenbutton
        Me.diagnvdruckenbutton.Location = New System.Drawing.Point(6, 366)
        Me.diagnvdruckenbutton.Name = "diagnvdruckenbutton"
        Me.diagnvdruckenbutton.Size = New System.Drawing.Size(80, 26)
        Me.diagnvdruckenbutton.Text = "Drucken"
        'diagnvjahrradio
        Me.diagnvjahrradio.Location = New System.Drawing.Point(92, 366)
        Me.diagnvjahrradio.Name = "diagnvjahrradio"
        Me.diagnvjahrradio.AutoSize = False
        Me.diagnvjahrradio.Size = New System.Drawing.Size(56, 22)
        Me.diagnvjahrradio.Text = "Jahr"
        'diagnvmonatradio
        Me.diagnvmonatradio.Location = New System.Drawing.Point(154, 366)
        Me.diagnvmonatradio.Name = "diagnvmonatradio"
        Me.diagnvmonatradio.AutoSize = False
        Me.diagnvmonatradio.Size = New System.Drawing.Size(63, 22)
        Me.diagnvmonatradio.Text = "Monat"
        'KryptonLabel162
        Me.KryptonLabel162.Location = New System.Drawing.Point(223, 369)
        Me.KryptonLabel162.Name = "KryptonLabel162"
        Me.KryptonLabel162.Text = "bis"
        'diagnvbispicker
        Me.diagnvbispicker.Location = New System.Drawing.Point(310, 366)
        Me.diagnvbispicker.Name = "diagnvbispicker"
        Me.diagnvbispicker.Size = New System.Drawing.Size(140, 20)
        'KryptonLabel163
        Me.KryptonLabel163.Location = New System.Drawing.Point(6, 401)
        Me.KryptonLabel163.Name = "KryptonLabel163"
        Me.KryptonLabel163.Text = "von"
        'diagnvvonpicker
        Me.diagnvvonpicker.Location = New System.Drawing.Point(93, 398)
        Me.diagnvvonpicker.Name = "diagnvvonpicker"
        Me.diagnvvonpicker.Size = New System.Drawing.Size(140, 20)
        'KryptonLabel164
        Me.KryptonLabel164.Location = New System.Drawing.Point(239, 401)
        Me.KryptonLabel164.Name = "KryptonLabel164"
        Me.KryptonLabel164.Text = "Artikel-Nr."
        'diagnvartikelnummercombo
        Me.diagnvartikelnummercombo.Location = New System.Drawing.Point(326, 398)
        Me.diagnvartikelnummercombo.Name = "diagnvartikelnummercombo"
        Me.diagnvartikelnummercombo.Size = New System.Drawing.Size(170, 21)
        Me.diagnvartikelnummercombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        'diagnvartikelfiltercb
        Me.diagnvartikelfiltercb.Location = New System.Drawing.Point(6, 425)
        Me.diagnvartikelfiltercb.Name = "diagnvartikelfiltercb"
        Me.diagnvartikelfiltercb.Text = "Artikelfilter"
        'diagnvbalken2lab
        Me.diagnvbalken2lab.Location = New System.Drawing.Point(131, 425)
        Me.diagnvbalken2lab.Name = "diagnvbalken2lab"
        Me.diagnvbalken2lab.Size = New System.Drawing.Size(90, 20)
        Me.diagnvbalken2lab.Text = "Balken 2"
        'KryptonLabel3
        Me.KryptonLabel3.Location = New System.Drawing.Point(227, 425)
        Me.KryptonLabel3.Name = "KryptonLabel3"
        Me.KryptonLabel3.AutoSize = False
        Me.KryptonLabel3.Size = New System.Drawing.Size(220, 20)
        Me.KryptonGroup1.ResumeLayout(False)
        Me.KryptonGroup1.PerformLayout()
        Me.CustomerTabPage.ResumeLayout(False)
        Me.CustomerTabPage.PerformLayout()
    End Sub

    Private Sub InitializeArticleTabPage()
        Me.ArticleTabPage.SuspendLayout()
        'ArticleTabPage
        Me.ArticleTabPage.Controls.Add(Me.diagavdiagbox)
        Me.ArticleTabPage.Controls.Add(Me.diagavdruckenbutton)
        Me.ArticleTabPage.Controls.Add(Me.diagavjahrradio)
        Me.ArticleTabPage.Controls.Add(Me.diagavmonatradio)
        Me.ArticleTabPage.Controls.Add(Me.KryptonLabel174)
        Me.ArticleTabPage.Controls.Add(Me.diagavbispicker)
        Me.ArticleTabPage.Controls.Add(Me.KryptonLabel175)
        Me.ArticleTabPage.Controls.Add(Me.diagavvonpicker)
        Me.ArticleTabPage.Controls.Add(Me.diagavartikelnummer1label)
        Me.ArticleTabPage.Controls.Add(Me.diagavartikelnummer4combo)
        Me.ArticleTabPage.Controls.Add(Me.diagavartikelnummer1cb)
        Me.ArticleTabPage.Controls.Add(Me.diagavartikelnummer2label)
        Me.ArticleTabPage.Controls.Add(Me.diagavartikelnummer2combo)
        Me.ArticleTabPage.Controls.Add(Me.diagavartikelnummer2cb)
        Me.ArticleTabPage.Controls.Add(Me.diagavartikelnummer3label)
        Me.ArticleTabPage.Controls.Add(Me.diagavartikelnummer3combo)
        Me.ArticleTabPage.Controls.Add(Me.diagavartikelnummer3cb)
        Me.ArticleTabPage.Controls.Add(Me.diagavartikelnummer4label)
        Me.ArticleTabPage.Controls.Add(Me.diagavartikelnummer1combo)
        Me.ArticleTabPage.Controls.Add(Me.diagavartikelnummer4cb)
        Me.ArticleTabPage.Controls.Add(Me.diagavschriftlab)
        Me.ArticleTabPage.Controls.Add(Me.KryptonLabel165)
        Me.ArticleTabPage.Controls.Add(Me.diagavhintergrundlab)
        Me.ArticleTabPage.Name = "ArticleTabPage"
        Me.ArticleTabPage.Text = "Artikelvergleich Summe"
        'diagavdiagbox
        Me.diagavdiagbox.Location = New System.Drawing.Point(6, 6)
        Me.diagavdiagbox.Name = "diagavdiagbox"
        Me.diagavdiagbox.Size = New System.Drawing.Size(640, 300)
        'diagavdruckenbutton
        Me.diagavdruckenbutton.Location = New System.Drawing.Point(652, 6)
        Me.diagavdruckenbutton.Name = "diagavdruckenbutton"
        Me.diagavdruckenbutton.Size = New System.Drawing.Size(80, 26)
        Me.diagavdruckenbutton.Text = "Drucken"
        'diagavjahrradio
        Me.diagavjahrradio.Location = New System.Drawing.Point(738, 6)
        Me.diagavjahrradio.Name = "diagavjahrradio"
        Me.diagavjahrradio.AutoSize = False
        Me.diagavjahrradio.Size = New System.Drawing.Size(56, 22)
        Me.diagavjahrradio.Text = "Jahr"
        'diagavmonatradio
        Me.diagavmonatradio.Location = New System.Drawing.Point(800, 6)
        Me.diagavmonatradio.Name = "diagavmonatradio"
        Me.diagavmonatradio.AutoSize = False
        Me.diagavmonatradio.Size = New System.Drawing.Size(63, 22)
        Me.diagavmonatradio.Text = "Monat"
        'KryptonLabel174
        Me.KryptonLabel174.Location = New System.Drawing.Point(6, 315)
        Me.KryptonLabel174.Name = "KryptonLabel174"
        Me.KryptonLabel174.Text = "bis"
        'diagavbispicker
        Me.diagavbispicker.Location = New System.Drawing.Point(130, 312)
        Me.diagavbispicker.Name = "diagavbispicker"
        Me.diagavbispicker.Size = New System.Drawing.Size(140, 20)
        'KryptonLabel175
        Me.KryptonLabel175.Location = New System.Drawing.Point(276, 315)
        Me.KryptonLabel175.Name = "KryptonLabel175"
        Me.KryptonLabel175.Text = "von"
        'diagavvonpicker
        Me.diagavvonpicker.Location = New System.Drawing.Point(400, 312)
        Me.diagavvonpicker.Name = "diagavvonpicker"
        Me.diagavvonpicker.Size = New System.Drawing.Size(140, 20)
        'diagavartikelnummer1label
        Me.diagavartikelnummer1label.Location = New System.Drawing.Point(546, 315)
        Me.diagavartikelnummer1label.Name = "diagavartikelnummer1label"
        Me.diagavartikelnummer1label.Size = New System.Drawing.Size(120, 20)
        Me.diagavartikelnummer1label.Text = "Artikel 1"
        'diagavartikelnummer4combo
        Me.diagavartikelnummer4combo.Location = New System.Drawing.Point(130, 367)
        Me.diagavartikelnummer4combo.Name = "diagavartikelnummer4combo"
        Me.diagavartikelnummer4combo.Size = New System.Drawing.Size(170, 21)
        Me.diagavartikelnummer4combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        'diagavartikelnummer1cb
        Me.diagavartikelnummer1cb.Location = New System.Drawing.Point(6, 339)
        Me.diagavartikelnummer1cb.Name = "diagavartikelnummer1cb"
        Me.diagavartikelnummer1cb.Text = "Artikel 1"
        'diagavartikelnummer2label
        Me.diagavartikelnummer2label.Location = New System.Drawing.Point(103, 342)
        Me.diagavartikelnummer2label.Name = "diagavartikelnummer2label"
        Me.diagavartikelnummer2label.Size = New System.Drawing.Size(120, 20)
        Me.diagavartikelnummer2label.Text = "Artikel 2"
        'diagavartikelnummer2combo
        Me.diagavartikelnummer2combo.Location = New System.Drawing.Point(227, 339)
        Me.diagavartikelnummer2combo.Name = "diagavartikelnummer2combo"
        Me.diagavartikelnummer2combo.Size = New System.Drawing.Size(170, 21)
        Me.diagavartikelnummer2combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        'diagavartikelnummer2cb
        Me.diagavartikelnummer2cb.Location = New System.Drawing.Point(403, 339)
        Me.diagavartikelnummer2cb.Name = "diagavartikelnummer2cb"
        Me.diagavartikelnummer2cb.Text = "Artikel 2"
        'diagavartikelnummer3label
        Me.diagavartikelnummer3label.Location = New System.Drawing.Point(500, 342)
        Me.diagavartikelnummer3label.Name = "diagavartikelnummer3label"
        Me.diagavartikelnummer3label.Size = New System.Drawing.Size(120, 20)
        Me.diagavartikelnummer3label.Text = "Artikel 3"
        'diagavartikelnummer3combo
        Me.diagavartikelnummer3combo.Location = New System.Drawing.Point(624, 339)
        Me.diagavartikelnummer3combo.Name = "diagavartikelnummer3combo"
        Me.diagavartikelnummer3combo.Size = New System.Drawing.Size(170, 21)
        Me.diagavartikelnummer3combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        'diagavartikelnummer3cb
        Me.diagavartikelnummer3cb.Location = New System.Drawing.Point(800, 339)
        Me.diagavartikelnummer3cb.Name = "diagavartikelnummer3cb"
        Me.diagavartikelnummer3cb.Text = "Artikel 3"
        'diagavartikelnummer4label
        Me.diagavartikelnummer4label.Location = New System.Drawing.Point(6, 370)
        Me.diagavartikelnummer4label.Name = "diagavartikelnummer4label"
        Me.diagavartikelnummer4label.Size = New System.Drawing.Size(120, 20)
        Me.diagavartikelnummer4label.Text = "Artikel 4"
        'diagavartikelnummer1combo
        Me.diagavartikelnummer1combo.Location = New System.Drawing.Point(670, 312)
        Me.diagavartikelnummer1combo.Name = "diagavartikelnummer1combo"
        Me.diagavartikelnummer1combo.Size = New System.Drawing.Size(170, 21)
        Me.diagavartikelnummer1combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        'diagavartikelnummer4cb
        Me.diagavartikelnummer4cb.Location = New System.Drawing.Point(306, 367)
        Me.diagavartikelnummer4cb.Name = "diagavartikelnummer4cb"
        Me.diagavartikelnummer4cb.Text = "Artikel 4"
        'diagavschriftlab
        Me.diagavschriftlab.Location = New System.Drawing.Point(403, 367)
        Me.diagavschriftlab.Name = "diagavschriftlab"
        Me.diagavschriftlab.Size = New System.Drawing.Size(90, 20)
        Me.diagavschriftlab.Text = "Schrift"
        'KryptonLabel165
        Me.KryptonLabel165.Location = New System.Drawing.Point(499, 367)
        Me.KryptonLabel165.Name = "KryptonLabel165"
        Me.KryptonLabel165.Visible = False
        'diagavhintergrundlab
        Me.diagavhintergrundlab.Location = New System.Drawing.Point(515, 367)
        Me.diagavhintergrundlab.Name = "diagavhintergrundlab"
        Me.diagavhintergrundlab.Size = New System.Drawing.Size(90, 20)
        Me.diagavhintergrundlab.Text = "Hintergrund"
        Me.ArticleTabPage.ResumeLayout(False)
        Me.ArticleTabPage.PerformLayout()
    End Sub

    Private Sub InitializeDiagnosisTabPage()
        Me.DiagnosisTabPage.SuspendLayout()
        'DiagnosisTabPage
        Me.DiagnosisTabPage.Controls.Add(Me.diagavaartikelnummer1label)
        Me.DiagnosisTabPage.Controls.Add(Me.diagavaartikelnummer4combo)
        Me.DiagnosisTabPage.Controls.Add(Me.diagavaartikelnummer1cb)
        Me.DiagnosisTabPage.Controls.Add(Me.diagavaartikelnummer2label)
        Me.DiagnosisTabPage.Controls.Add(Me.diagavaartikelnummer2combo)
        Me.DiagnosisTabPage.Controls.Add(Me.diagavaartikelnummer2cb)
        Me.DiagnosisTabPage.Controls.Add(Me.diagavaartikelnummer3label)
        Me.DiagnosisTabPage.Controls.Add(Me.diagavaartikelnummer3combo)
        Me.DiagnosisTabPage.Controls.Add(Me.diagavaartikelnummer3cb)
        Me.DiagnosisTabPage.Controls.Add(Me.diagavaartikelnummer4label)
        Me.DiagnosisTabPage.Controls.Add(Me.diagavaartikelnummer1combo)
        Me.DiagnosisTabPage.Controls.Add(Me.diagavaartikelnummer4cb)
        Me.DiagnosisTabPage.Controls.Add(Me.diagavaschriftlab)
        Me.DiagnosisTabPage.Controls.Add(Me.KryptonLabel272)
        Me.DiagnosisTabPage.Controls.Add(Me.diagavahintergrundlab)
        Me.DiagnosisTabPage.Controls.Add(Me.KryptonLabel285)
        Me.DiagnosisTabPage.Controls.Add(Me.diagavadiagbox)
        Me.DiagnosisTabPage.Controls.Add(Me.diagavadruckenbutton)
        Me.DiagnosisTabPage.Controls.Add(Me.diagavajahrradio)
        Me.DiagnosisTabPage.Controls.Add(Me.diagavamonatradio)
        Me.DiagnosisTabPage.Controls.Add(Me.KryptonLabel301)
        Me.DiagnosisTabPage.Controls.Add(Me.diagavabispicker)
        Me.DiagnosisTabPage.Controls.Add(Me.KryptonLabel310)
        Me.DiagnosisTabPage.Controls.Add(Me.diagavavonpicker)
        Me.DiagnosisTabPage.Name = "DiagnosisTabPage"
        Me.DiagnosisTabPage.Text = "Artikelvergleich Anzahl"
        'diagavaartikelnummer1label
        Me.diagavaartikelnummer1label.Location = New System.Drawing.Point(6, 9)
        Me.diagavaartikelnummer1label.Name = "diagavaartikelnummer1label"
        Me.diagavaartikelnummer1label.Size = New System.Drawing.Size(120, 20)
        Me.diagavaartikelnummer1label.Text = "Artikel 1"
        'diagavaartikelnummer4combo
        Me.diagavaartikelnummer4combo.Location = New System.Drawing.Point(527, 34)
        Me.diagavaartikelnummer4combo.Name = "diagavaartikelnummer4combo"
        Me.diagavaartikelnummer4combo.Size = New System.Drawing.Size(170, 21)
        Me.diagavaartikelnummer4combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        'diagavaartikelnummer1cb
        Me.diagavaartikelnummer1cb.Location = New System.Drawing.Point(306, 6)
        Me.diagavaartikelnummer1cb.Name = "diagavaartikelnummer1cb"
        Me.diagavaartikelnummer1cb.Text = "Artikel 1"
        'diagavaartikelnummer2label
        Me.diagavaartikelnummer2label.Location = New System.Drawing.Point(403, 9)
        Me.diagavaartikelnummer2label.Name = "diagavaartikelnummer2label"
        Me.diagavaartikelnummer2label.Size = New System.Drawing.Size(120, 20)
        Me.diagavaartikelnummer2label.Text = "Artikel 2"
        'diagavaartikelnummer2combo
        Me.diagavaartikelnummer2combo.Location = New System.Drawing.Point(527, 6)
        Me.diagavaartikelnummer2combo.Name = "diagavaartikelnummer2combo"
        Me.diagavaartikelnummer2combo.Size = New System.Drawing.Size(170, 21)
        Me.diagavaartikelnummer2combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        'diagavaartikelnummer2cb
        Me.diagavaartikelnummer2cb.Location = New System.Drawing.Point(703, 6)
        Me.diagavaartikelnummer2cb.Name = "diagavaartikelnummer2cb"
        Me.diagavaartikelnummer2cb.Text = "Artikel 2"
        'diagavaartikelnummer3label
        Me.diagavaartikelnummer3label.Location = New System.Drawing.Point(6, 37)
        Me.diagavaartikelnummer3label.Name = "diagavaartikelnummer3label"
        Me.diagavaartikelnummer3label.Size = New System.Drawing.Size(120, 20)
        Me.diagavaartikelnummer3label.Text = "Artikel 3"
        'diagavaartikelnummer3combo
        Me.diagavaartikelnummer3combo.Location = New System.Drawing.Point(130, 34)
        Me.diagavaartikelnummer3combo.Name = "diagavaartikelnummer3combo"
        Me.diagavaartikelnummer3combo.Size = New System.Drawing.Size(170, 21)
        Me.diagavaartikelnummer3combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        'diagavaartikelnummer3cb
        Me.diagavaartikelnummer3cb.Location = New System.Drawing.Point(306, 34)
        Me.diagavaartikelnummer3cb.Name = "diagavaartikelnummer3cb"
        Me.diagavaartikelnummer3cb.Text = "Artikel 3"
        'diagavaartikelnummer4label
        Me.diagavaartikelnummer4label.Location = New System.Drawing.Point(403, 37)
        Me.diagavaartikelnummer4label.Name = "diagavaartikelnummer4label"
        Me.diagavaartikelnummer4label.Size = New System.Drawing.Size(120, 20)
        Me.diagavaartikelnummer4label.Text = "Artikel 4"
        'diagavaartikelnummer1combo
        Me.diagavaartikelnummer1combo.Location = New System.Drawing.Point(130, 6)
        Me.diagavaartikelnummer1combo.Name = "diagavaartikelnummer1combo"
        Me.diagavaartikelnummer1combo.Size = New System.Drawing.Size(170, 21)
        Me.diagavaartikelnummer1combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        'diagavaartikelnummer4cb
        Me.diagavaartikelnummer4cb.Location = New System.Drawing.Point(703, 34)
        Me.diagavaartikelnummer4cb.Name = "diagavaartikelnummer4cb"
        Me.diagavaartikelnummer4cb.Text = "Artikel 4"
        'diagavaschriftlab
        Me.diagavaschriftlab.Location = New System.Drawing.Point(800, 34)
        Me.diagavaschriftlab.Name = "diagavaschriftlab"
        Me.diagavaschriftlab.Size = New System.Drawing.Size(90, 20)
        Me.diagavaschriftlab.Text = "Schrift"
        'KryptonLabel272
        Me.KryptonLabel272.Name = "KryptonLabel272"
        Me.KryptonLabel272.Visible = False
        'diagavahintergrundlab
        Me.diagavahintergrundlab.Location = New System.Drawing.Point(6, 62)
        Me.diagavahintergrundlab.Name = "diagavahintergrundlab"
        Me.diagavahintergrundlab.Size = New System.Drawing.Size(90, 20)
        Me.diagavahintergrundlab.Text = "Hintergrund"
        'KryptonLabel285
        Me.KryptonLabel285.Name = "KryptonLabel285"
        Me.KryptonLabel285.Visible = False
        'diagavadiagbox
        Me.diagavadiagbox.Location = New System.Drawing.Point(102, 62)
        Me.diagavadiagbox.Name = "diagavadiagbox"
        Me.diagavadiagbox.Size = New System.Drawing.Size(640, 300)
        'diagavadruckenbutton
        Me.diagavadruckenbutton.Location = New System.Drawing.Point(748, 62)
        Me.diagavadruckenbutton.Name = "diagavadruckenbutton"
        Me.diagavadruckenbutton.Size = New System.Drawing.Size(80, 26)
        Me.diagavadruckenbutton.Text = "Drucken"
        'diagavajahrradio
        Me.diagavajahrradio.Location = New System.Drawing.Point(834, 62)
        Me.diagavajahrradio.Name = "diagavajahrradio"
        Me.diagavajahrradio.AutoSize = False
        Me.diagavajahrradio.Size = New System.Drawing.Size(56, 22)
        Me.diagavajahrradio.Text = "Jahr"
        'diagavamonatradio
        Me.diagavamonatradio.Location = New System.Drawing.Point(6, 368)
        Me.diagavamonatradio.Name = "diagavamonatradio"
        Me.diagavamonatradio.AutoSize = False
        Me.diagavamonatradio.Size = New System.Drawing.Size(63, 22)
        Me.diagavamonatradio.Text = "Monat"
        'KryptonLabel301
        Me.KryptonLabel301.Location = New System.Drawing.Point(75, 371)
        Me.KryptonLabel301.Name = "KryptonLabel301"
        Me.KryptonLabel301.Text = "bis"
        'diagavabispicker
        Me.diagavabispicker.Location = New System.Drawing.Point(199, 368)
        Me.diagavabispicker.Name = "diagavabispicker"
        Me.diagavabispicker.Size = New System.Drawing.Size(140, 20)
        'KryptonLabel310
        Me.KryptonLabel310.Location = New System.Drawing.Point(345, 371)
        Me.KryptonLabel310.Name = "KryptonLabel310"
        Me.KryptonLabel310.Text = "von"
        'diagavavonpicker
        Me.diagavavonpicker.Location = New System.Drawing.Point(469, 368)
        Me.diagavavonpicker.Name = "diagavavonpicker"
        Me.diagavavonpicker.Size = New System.Drawing.Size(140, 20)
        Me.DiagnosisTabPage.ResumeLayout(False)
        Me.DiagnosisTabPage.PerformLayout()
    End Sub
End Class
