Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents verlagspanel As ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
    Friend WithEvents KryptonRibbon1 As ComponentFactory.Krypton.Ribbon.KryptonRibbon
    Friend WithEvents KryptonRibbonTab2 As ComponentFactory.Krypton.Ribbon.KryptonRibbonTab
    Friend WithEvents KryptonRibbonGroup3 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup
    Friend WithEvents KryptonRibbonGroupTriple2 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents ribkunden As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KryptonRibbonTab6 As ComponentFactory.Krypton.Ribbon.KryptonRibbonTab
    Friend WithEvents KryptonRibbonGroup6 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup
    Friend WithEvents KryptonRibbonGroupTriple5 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents riblog As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents ButtonSpecHeaderGroup1 As ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup
    Friend WithEvents ButtonSpecHeaderGroup2 As ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup
    Friend WithEvents kundenpanel As ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
    Friend WithEvents ButtonSpecHeaderGroup3 As ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup
    Friend WithEvents logpanel As ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
    Friend WithEvents ButtonSpecHeaderGroup4 As ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup
    Friend WithEvents errorgrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents KryptonButton2 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton1 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents errorrtb As ComponentFactory.Krypton.Toolkit.KryptonRichTextBox
    Friend WithEvents KryptonPalette1 As ComponentFactory.Krypton.Toolkit.KryptonPalette
    Friend WithEvents KryptonManager1 As ComponentFactory.Krypton.Toolkit.KryptonManager
    Friend WithEvents KryptonNavigator1 As ComponentFactory.Krypton.Navigator.KryptonNavigator
    Friend WithEvents kdstammdatenpage As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents kdvertraegepage As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents kdrechnungenpage As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents kdnotizenpage As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonRibbonGroupTriple1 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents ribartikel As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KryptonRibbonGroupTriple6 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents ribfakturierung As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KryptonRibbonGroupTriple8 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents ribstammdaten As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KryptonRibbonGroupTriple9 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents ribimport As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents ribpasswort As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents importpanel As ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
    Friend WithEvents ButtonSpecHeaderGroup5 As ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup
    Friend WithEvents KryptonNavigator2 As ComponentFactory.Krypton.Navigator.KryptonNavigator
    Friend WithEvents KryptonPage5 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonPage6 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonPage7 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonPage8 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents blzbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents importrtb As ComponentFactory.Krypton.Toolkit.KryptonRichTextBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents KryptonRibbonGroupTriple10 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents ribauswertungen As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents einstellungspanel As ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
    Friend WithEvents ButtonSpecHeaderGroup6 As ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup
    Friend WithEvents KryptonGroupBox1 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents KryptonLabel42 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel41 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonTextBox42 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonTextBox41 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents optionenspeichernbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents auswertungspanel As ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
    Friend WithEvents ButtonSpecHeaderGroup7 As ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup
    Friend WithEvents KryptonNavigator3 As ComponentFactory.Krypton.Navigator.KryptonNavigator
    Friend WithEvents diagpage As ComponentFactory.Krypton.Navigator.KryptonPage

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.verlagspanel = New ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup()
        Me.KryptonRibbon1 = New ComponentFactory.Krypton.Ribbon.KryptonRibbon()
        Me.KryptonRibbonTab2 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonTab()
        Me.KryptonRibbonGroup3 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup()
        Me.KryptonRibbonGroupTriple2 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.ribkunden = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonTab6 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonTab()
        Me.KryptonRibbonGroup6 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup()
        Me.KryptonRibbonGroupTriple5 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.riblog = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.ButtonSpecHeaderGroup1 = New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup()
        Me.ButtonSpecHeaderGroup2 = New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup()
        Me.KryptonPalette1 = New ComponentFactory.Krypton.Toolkit.KryptonPalette(Me.components)
        Me.KryptonManager1 = New ComponentFactory.Krypton.Toolkit.KryptonManager()
        Me.KryptonRibbonGroupTriple1 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.ribartikel = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonGroupTriple6 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.ribfakturierung = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonGroupTriple8 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.ribstammdaten = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonGroupTriple9 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.ribimport = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.ribpasswort = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonGroupTriple10 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.ribauswertungen = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.ribsicherung = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.ribruecksicherung = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.KryptonRibbonGroupTriple11 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.KryptonRibbonGroupTriple12 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.ribvertragspruefung = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonGroupTriple13 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.ribauftragswesen = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonGroupTriple14 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.ribzuchtimport = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonGroupTriple15 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.ribdruckstapel = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonGroupTriple17 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.ribrw = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.verlagpalette = New ComponentFactory.Krypton.Toolkit.KryptonPalette(Me.components)
        Me.userchecktimer = New System.Windows.Forms.Timer(Me.components)
        Me.navigatorpalette = New ComponentFactory.Krypton.Toolkit.KryptonPalette(Me.components)
        Me.KryptonCommand1 = New ComponentFactory.Krypton.Toolkit.KryptonCommand()
        Me.KryptonRibbonGroupTriple19 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.ribdbkonfig = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonGroupTriple16 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.ribeinstellungen = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonGroupTriple4 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.ribnutzerwechseln = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.ribnutzerverwaltung = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonGroupTriple3 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.ribbastelhilfe = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonGroupTriple7 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.ribinfo = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.ribversand = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.CreateKundenpanel()
        Me.CreateLogpanel()
        Me.CreateImportpanel()
        Me.CreateEinstellungspanel()
        Me.CreateAuswertungspanel()
        Me.CreateStammdatenpanel()
        Me.CreateAuftragswesenpanel()
        Me.CreateVertragspruefungspanel()
        Me.CreateDruckstapelpanel()
        Me.CreateVersandpanel()
        Me.CreateInfopanel()
        Me.CreateZuchtpanel()
        Me.CreateFakturierpanel()
        Me.CreateRwpanel()
        Me.CreateSicherungspanel()
        Me.CreateDbkonfigpanel()
        Me.CreateArtikelneupanel()
        Me.CreateNutzerpanel()
        Me.verlagspanel.SuspendLayout()
        Me.SuspendLayout()
        Me.InitializeRibbon()
        Me.InitializeKundenpanel()
        Me.InitializeKdstammdatenpage()
        Me.InitializeKdvertraegepage()
        Me.InitializeKryptonPage23()
        Me.InitializeKryptonPage24()
        Me.InitializeKryptonPage26()
        Me.InitializeKryptonPage27()
        Me.InitializeKryptonPage25()
        Me.InitializeKryptonPage28()
        Me.InitializeKdrechnungenpage()
        Me.InitializeKdnotizenpage()
        Me.InitializeLogpanel()
        Me.InitializeKryptonPage40()
        Me.InitializeKryptonPage41()
        Me.InitializeImportpanel()
        Me.InitializeKryptonPage5()
        Me.InitializeKryptonPage6()
        Me.InitializeKryptonPage7()
        Me.InitializeKryptonPage8()
        Me.InitializeKryptonPage16()
        Me.InitializeEinstellungspanel()
        Me.InitializeKryptonPage67()
        Me.InitializeKryptonPage68()
        Me.InitializeDvpage1()
        Me.InitializeDvpage2()
        Me.InitializeDvpage3()
        Me.InitializeDvpage4()
        Me.InitializeDvpage5()
        Me.InitializeDvpage6()
        Me.InitializeDvpage7()
        Me.InitializeAuswertungspanel()
        Me.InitializeDiagpage()
        Me.InitializeSummaryPage()
        Me.InitializeDetailPage()
        Me.InitializeDetailPage03()
        Me.InitializeCountTabPage()
        Me.InitializeCustomerTabPage()
        Me.InitializeArticleTabPage()
        Me.InitializeDiagnosisTabPage()
        Me.InitializeListenpage()
        Me.InitializeArticleTabPage2()
        Me.InitializeArticleTabPageTwo()
        Me.InitializeStammdatenpanel()
        Me.InitializeKryptonPage12()
        Me.InitializeKryptonPage14()
        Me.InitializeKryptonPage15()
        Me.InitializeKryptonPage13()
        Me.InitializeKryptonPage20()
        Me.InitializeKryptonPage49()
        Me.InitializeKryptonPage50()
        Me.InitializeKryptonPage51()
        Me.InitializeKryptonPage52()
        Me.InitializeKryptonPage48()
        Me.InitializeKryptonPage19()
        Me.InitializeAuftragswesenpanel()
        Me.InitializeAgvpage()
        Me.InitializeKryptonPage64()
        Me.InitializeKryptonPage65()
        Me.InitializeKryptonPage66()
        Me.InitializeAgkpage()
        Me.InitializeKryptonPage60()
        Me.InitializeKryptonPage61()
        Me.InitializeAbpage()
        Me.InitializeKryptonPage56()
        Me.InitializeKryptonPage57()
        Me.InitializeLspage()
        Me.InitializeKryptonPage54()
        Me.InitializeKryptonPage55()
        Me.InitializeVertragspruefungspanel()
        Me.InitializeDruckstapelpanel()
        Me.InitializeKryptonPage29()
        Me.InitializeKryptonPage30()
        Me.InitializeEtikettenpage()
        Me.InitializeKryptonPage47()
        Me.InitializeMahnungspage()
        Me.InitializeKryptonPage17()
        Me.InitializeKryptonPage59()
        Me.InitializeKryptonPage62()
        Me.InitializeKryptonPage58()
        Me.InitializeVersandpanel()
        Me.InitializeInfopanel()
        Me.InitializeZuchtpanel()
        Me.InitializeFakturierpanel()
        Me.InitializeFakvertragswesenpage()
        Me.InitializeKryptonPage33()
        Me.InitializeKryptonPage34()
        Me.InitializeKryptonPage35()
        Me.InitializeFakmanuellpage()
        Me.InitializeKryptonPage36()
        Me.InitializeKryptonPage37()
        Me.InitializeKryptonPage38()
        Me.InitializeRwpanel()
        Me.InitializeRgrechnungenpage()
        Me.InitializeRglastschriftpage()
        Me.InitializeSicherungspanel()
        Me.InitializeDbkonfigpanel()
        Me.InitializeArtikelneupanel()
        Me.InitializeKryptonPage42()
        Me.InitializeKryptonPage45()
        Me.InitializeKryptonPage46()
        Me.InitializeFgruppenpage()
        Me.InitializeAgruppenpage()
        Me.InitializeNutzerpanel()
        'verlagspanel
        Me.verlagspanel.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup() {Me.ButtonSpecHeaderGroup1, Me.ButtonSpecHeaderGroup2})
        Me.verlagspanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.verlagspanel.Location = New System.Drawing.Point(0, 0)
        Me.verlagspanel.Name = "verlagspanel"
        Me.verlagspanel.Panel.Controls.Add(Me.kundenpanel)
        Me.verlagspanel.Panel.Controls.Add(Me.logpanel)
        Me.verlagspanel.Panel.Controls.Add(Me.importpanel)
        Me.verlagspanel.Panel.Controls.Add(Me.einstellungspanel)
        Me.verlagspanel.Panel.Controls.Add(Me.auswertungspanel)
        Me.verlagspanel.Panel.Controls.Add(Me.stammdatenpanel)
        Me.verlagspanel.Panel.Controls.Add(Me.auftragswesenpanel)
        Me.verlagspanel.Panel.Controls.Add(Me.vertragspruefungspanel)
        Me.verlagspanel.Panel.Controls.Add(Me.druckstapelpanel)
        Me.verlagspanel.Panel.Controls.Add(Me.versandpanel)
        Me.verlagspanel.Panel.Controls.Add(Me.infopanel)
        Me.verlagspanel.Panel.Controls.Add(Me.zuchtpanel)
        Me.verlagspanel.Panel.Controls.Add(Me.fakturierpanel)
        Me.verlagspanel.Panel.Controls.Add(Me.rwpanel)
        Me.verlagspanel.Panel.Controls.Add(Me.sicherungspanel)
        Me.verlagspanel.Panel.Controls.Add(Me.dbkonfigpanel)
        Me.verlagspanel.Panel.Controls.Add(Me.artikelneupanel)
        Me.verlagspanel.Panel.Controls.Add(Me.nutzerpanel)
        Me.verlagspanel.Panel.Controls.Add(Me.PictureBox1)
        Me.verlagspanel.Panel.Controls.Add(Me.TextBox1)
        Me.verlagspanel.Panel.Controls.Add(Me.KryptonRibbon1)
        Me.verlagspanel.Size = New System.Drawing.Size(1250, 900)
        'ButtonSpecHeaderGroup1
        Me.ButtonSpecHeaderGroup1.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.Close
        Me.ButtonSpecHeaderGroup1.UniqueName = "ButtonSpecHeaderGroup1"
        'ButtonSpecHeaderGroup2
        Me.ButtonSpecHeaderGroup2.UniqueName = "ButtonSpecHeaderGroup2"
        'PictureBox1
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Name = "PictureBox1"
        'TextBox1
        Me.TextBox1.Location = New System.Drawing.Point(0, 0)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(1, 1)
        'userchecktimer
        Me.userchecktimer.Enabled = True
        Me.userchecktimer.Interval = 600000
        'ContractForm
        Me.ClientSize = New System.Drawing.Size(1250, 900)
        Me.Controls.Add(Me.verlagspanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "ContractForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Fakturierung"
        AddHandler Me.ribversand.Click, AddressOf Me.ShowShippingPanel
        AddHandler Me.OptionCheckBox00.CheckedChanged, AddressOf Me.SyncChildrenOfOption00
        AddHandler Me.OptionCheckBox01.CheckedChanged, AddressOf Me.UpdateOption00FromOption01
        AddHandler Me.OptionCheckBox02.CheckedChanged, AddressOf Me.UpdateOption00FromOption02
        AddHandler Me.OptionCheckBox03.CheckedChanged, AddressOf Me.SyncChildrenOfOption03
        AddHandler Me.OptionCheckBox04.CheckedChanged, AddressOf Me.UpdateOption03FromOption04
        AddHandler Me.OptionCheckBox05.CheckedChanged, AddressOf Me.SyncChildrenOfOption05
        AddHandler Me.OptionCheckBox06.CheckedChanged, AddressOf Me.UpdateOption05FromOption06
        AddHandler Me.OptionCheckBox07.CheckedChanged, AddressOf Me.UpdateOption05FromOption07
        AddHandler Me.OptionCheckBox30.CheckedChanged, AddressOf Me.UpdateOption15FromOption30
        AddHandler Me.GroupGrid.DoubleClick, AddressOf Me.ToggleGroupSelection
        AddHandler Me.bdklagrid.DoubleClick, AddressOf Me.ToggleArticleSelection
        AddHandler Me.ButtonSpecHeaderGroup18.Click, AddressOf Me.RefreshSettings
        AddHandler Me.laanredeBox.SelectedIndexChanged, AddressOf Me.UpdatePageHeadingOnFocus
        AddHandler Me.kdstammdatenspeichernbutton.VisibleChanged, AddressOf Me.UpdatePageHeadingOnActivate
        AddHandler Me.raanredebox.Leave, AddressOf Me.RefreshDisplayStep14
        AddHandler Me.KryptonTextBox83.Leave, AddressOf Me.NormalizeFieldsOnLeave10
        AddHandler Me.KryptonTextBox84.Leave, AddressOf Me.NormalizeFieldsOnLeave10
        AddHandler Me.KryptonTextBox85.Leave, AddressOf Me.NormalizeFieldsOnLeave10
        AddHandler Me.KryptonTextBox86.Leave, AddressOf Me.NormalizeFieldsOnLeave11
        AddHandler Me.KryptonTextBox87.Leave, AddressOf Me.NormalizeFieldsOnLeave11
        AddHandler Me.KryptonTextBox89.Leave, AddressOf Me.NormalizeFieldsOnLeave12
        AddHandler Me.KryptonTextBox91.Leave, AddressOf Me.NormalizeFieldsOnLeave12
        AddHandler Me.KryptonTextBox88.Leave, AddressOf Me.NormalizeFieldsOnLeave42
        AddHandler Me.KryptonTextBox1.TextChanged, AddressOf Me.AppendHeadingSuffixOne
        AddHandler Me.KryptonTextBox2.TextChanged, AddressOf Me.AppendHeadingSuffixOne
        AddHandler Me.KryptonTextBox3.TextChanged, AddressOf Me.AppendHeadingSuffixOne
        AddHandler Me.KryptonTextBox4.TextChanged, AddressOf Me.AppendHeadingSuffixOne
        AddHandler Me.KryptonTextBox5.TextChanged, AddressOf Me.AppendHeadingSuffixOne
        AddHandler Me.KryptonTextBox6.TextChanged, AddressOf Me.AppendHeadingSuffixOne
        AddHandler Me.KryptonTextBox13.TextChanged, AddressOf Me.AppendHeadingSuffixOne
        AddHandler Me.KryptonTextBox14.TextChanged, AddressOf Me.AppendHeadingSuffixOne
        AddHandler Me.KryptonTextBox15.TextChanged, AddressOf Me.AppendHeadingSuffixOne
        AddHandler Me.KryptonTextBox69.TextChanged, AddressOf Me.AppendHeadingSuffixOne
        AddHandler Me.KryptonTextBox57.TextChanged, AddressOf Me.AppendHeadingSuffixOne
        AddHandler Me.KryptonTextBox83.TextChanged, AddressOf Me.AppendHeadingSuffixOne
        AddHandler Me.KryptonTextBox84.TextChanged, AddressOf Me.AppendHeadingSuffixOne
        AddHandler Me.KryptonTextBox85.TextChanged, AddressOf Me.AppendHeadingSuffixOne
        AddHandler Me.KryptonTextBox86.TextChanged, AddressOf Me.AppendHeadingSuffixOne
        AddHandler Me.KryptonTextBox87.TextChanged, AddressOf Me.AppendHeadingSuffixOne
        AddHandler Me.KryptonTextBox88.TextChanged, AddressOf Me.AppendHeadingSuffixOne
        AddHandler Me.KryptonTextBox89.TextChanged, AddressOf Me.AppendHeadingSuffixOne
        AddHandler Me.KryptonTextBox91.TextChanged, AddressOf Me.AppendHeadingSuffixOne
        AddHandler Me.KryptonTextBox25.TextChanged, AddressOf Me.AppendHeadingSuffixTwo
        AddHandler Me.KryptonTextBox26.TextChanged, AddressOf Me.AppendHeadingSuffixTwo
        AddHandler Me.KryptonTextBox27.TextChanged, AddressOf Me.AppendHeadingSuffixTwo
        AddHandler Me.KryptonTextBox28.TextChanged, AddressOf Me.AppendHeadingSuffixTwo
        AddHandler Me.KryptonTextBox29.TextChanged, AddressOf Me.AppendHeadingSuffixTwo
        AddHandler Me.KryptonTextBox39.TextChanged, AddressOf Me.AppendHeadingSuffixTwo
        AddHandler Me.mahntextbox1.TextChanged, AddressOf Me.AppendHeadingSuffixTwo
        AddHandler Me.mahntextbox2.TextChanged, AddressOf Me.AppendHeadingSuffixTwo
        AddHandler Me.stammdatenruecklasttb.TextChanged, AddressOf Me.AppendHeadingSuffixTwo
        AddHandler Me.stammdatenruecklastzztb.TextChanged, AddressOf Me.AppendHeadingSuffixTwo
        AddHandler Me.KryptonTextBox44.TextChanged, AddressOf Me.AppendHeadingSuffixThree
        AddHandler Me.KryptonTextBox45.TextChanged, AddressOf Me.AppendHeadingSuffixThree
        AddHandler Me.KryptonTextBox46.TextChanged, AddressOf Me.AppendHeadingSuffixThree
        AddHandler Me.KryptonTextBox60.TextChanged, AddressOf Me.AppendHeadingSuffixThree
        AddHandler Me.KryptonTextBox67.TextChanged, AddressOf Me.AppendHeadingSuffixThree
        AddHandler Me.KryptonTextBox68.TextChanged, AddressOf Me.AppendHeadingSuffixThree
        AddHandler Me.stammskontoprozenttb.TextChanged, AddressOf Me.AppendHeadingSuffixThree
        AddHandler Me.stammskontotagetb.TextChanged, AddressOf Me.AppendHeadingSuffixThree
        Me.verlagspanel.ResumeLayout(False)
        Me.verlagspanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Private Sub InitializeRibbon()
        Me.KryptonRibbon1.Name = "KryptonRibbon1"
        Me.KryptonRibbon1.RibbonTabs.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonTab() {Me.KryptonRibbonTab2, Me.KryptonRibbonTab6})
        Me.KryptonRibbon1.Size = New System.Drawing.Size(1248, 128)
        'KryptonRibbonTab2
        Me.KryptonRibbonTab2.Groups.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup() {Me.KryptonRibbonGroup3})
        Me.KryptonRibbonTab2.Text = "Start"
        'KryptonRibbonGroup3
        Me.KryptonRibbonGroup3.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple() {Me.KryptonRibbonGroupTriple2, Me.KryptonRibbonGroupTriple1, Me.KryptonRibbonGroupTriple8, Me.KryptonRibbonGroupTriple13, Me.KryptonRibbonGroupTriple6, Me.KryptonRibbonGroupTriple17, Me.KryptonRibbonGroupTriple12, Me.KryptonRibbonGroupTriple15, Me.KryptonRibbonGroupTriple10, Me.KryptonRibbonGroupTriple14})
        Me.KryptonRibbonGroup3.TextLine1 = "Verwaltung"
        'KryptonRibbonGroupTriple2
        Me.KryptonRibbonGroupTriple2.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton() {Me.ribkunden})
        'ribkunden
        Me.ribkunden.TextLine1 = "Kunden"
        'KryptonRibbonGroupTriple1
        Me.KryptonRibbonGroupTriple1.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton() {Me.ribartikel})
        'ribartikel
        Me.ribartikel.TextLine1 = "Artikel"
        'KryptonRibbonGroupTriple8
        Me.KryptonRibbonGroupTriple8.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton() {Me.ribstammdaten})
        'ribstammdaten
        Me.ribstammdaten.TextLine1 = "Stammdaten"
        'KryptonRibbonGroupTriple13
        Me.KryptonRibbonGroupTriple13.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton() {Me.ribauftragswesen})
        'ribauftragswesen
        Me.ribauftragswesen.TextLine1 = "Auftragswesen"
        'KryptonRibbonGroupTriple6
        Me.KryptonRibbonGroupTriple6.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton() {Me.ribfakturierung})
        'ribfakturierung
        Me.ribfakturierung.TextLine1 = "Fakturierung"
        'KryptonRibbonGroupTriple17
        Me.KryptonRibbonGroupTriple17.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton() {Me.ribrw})
        'ribrw
        Me.ribrw.TextLine1 = "Rechnungswesen"
        'KryptonRibbonGroupTriple12
        Me.KryptonRibbonGroupTriple12.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton() {Me.ribvertragspruefung})
        'ribvertragspruefung
        Me.ribvertragspruefung.ImageLarge = Global.App.Resources.Resources2.column_tree
        Me.ribvertragspruefung.TextLine1 = "Vertragsprüfung"
        'KryptonRibbonGroupTriple15
        Me.KryptonRibbonGroupTriple15.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton() {Me.ribdruckstapel, Me.ribversand})
        'ribdruckstapel
        Me.ribdruckstapel.TextLine1 = "Druckstapel"
        'ribversand
        Me.ribversand.TextLine1 = "Versand"
        'KryptonRibbonGroupTriple10
        Me.KryptonRibbonGroupTriple10.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton() {Me.ribauswertungen})
        'ribauswertungen
        Me.ribauswertungen.TextLine1 = "Auswertungen"
        'KryptonRibbonGroupTriple14
        Me.KryptonRibbonGroupTriple14.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton() {Me.ribzuchtimport})
        'ribzuchtimport
        Me.ribzuchtimport.TextLine1 = "Zuchtimport"
        'KryptonRibbonTab6
        Me.KryptonRibbonTab6.Groups.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup() {Me.KryptonRibbonGroup6})
        Me.KryptonRibbonTab6.Text = "Extras"
        'KryptonRibbonGroup6
        Me.KryptonRibbonGroup6.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple() {Me.KryptonRibbonGroupTriple9, Me.KryptonRibbonGroupTriple5, Me.KryptonRibbonGroupTriple11, Me.KryptonRibbonGroupTriple19, Me.KryptonRibbonGroupTriple16, Me.KryptonRibbonGroupTriple4, Me.KryptonRibbonGroupTriple3, Me.KryptonRibbonGroupTriple7})
        Me.KryptonRibbonGroup6.TextLine1 = "System"
        'KryptonRibbonGroupTriple9
        Me.KryptonRibbonGroupTriple9.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton() {Me.ribimport, Me.ribpasswort})
        'ribimport
        Me.ribimport.TextLine1 = "Import"
        'ribpasswort
        Me.ribpasswort.TextLine1 = "Passwort"
        'KryptonRibbonGroupTriple5
        Me.KryptonRibbonGroupTriple5.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton() {Me.riblog})
        'riblog
        Me.riblog.TextLine1 = "Protokoll"
        'KryptonRibbonGroupTriple11
        Me.KryptonRibbonGroupTriple11.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton() {Me.ribsicherung, Me.ribruecksicherung})
        'ribsicherung
        Me.ribsicherung.TextLine1 = "Sicherung"
        'ribruecksicherung
        Me.ribruecksicherung.TextLine1 = "Rücksicherung"
        'KryptonRibbonGroupTriple19
        Me.KryptonRibbonGroupTriple19.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton() {Me.ribdbkonfig})
        'ribdbkonfig
        Me.ribdbkonfig.TextLine1 = "DB-Konfiguration"
        'KryptonRibbonGroupTriple16
        Me.KryptonRibbonGroupTriple16.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton() {Me.ribeinstellungen})
        'ribeinstellungen
        Me.ribeinstellungen.TextLine1 = "Einstellungen"
        'KryptonRibbonGroupTriple4
        Me.KryptonRibbonGroupTriple4.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton() {Me.ribnutzerwechseln, Me.ribnutzerverwaltung})
        'ribnutzerwechseln
        Me.ribnutzerwechseln.TextLine1 = "Nutzer wechseln"
        'ribnutzerverwaltung
        Me.ribnutzerverwaltung.TextLine1 = "Nutzerverwaltung"
        'KryptonRibbonGroupTriple3
        Me.KryptonRibbonGroupTriple3.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton() {Me.ribbastelhilfe})
        'ribbastelhilfe
        Me.ribbastelhilfe.TextLine1 = "Bastelhilfe"
        'KryptonRibbonGroupTriple7
        Me.KryptonRibbonGroupTriple7.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton() {Me.ribinfo})
        'ribinfo
        Me.ribinfo.TextLine1 = "Info"
    End Sub
End Class
