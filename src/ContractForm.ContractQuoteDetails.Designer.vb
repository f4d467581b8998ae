Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents agvbeschreibungtb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel390 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents NameTextBox2 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel391 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents SumLabelB As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel393 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents SumLabelN As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents agvnettolab4 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents Sum4Label As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel397 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel398 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents agvnettolab3 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents Sum3Label As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel401 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents SRebateTextBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel402 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents agvnettolab2 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents Sum2Label As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel405 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents agvarabatttb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel406 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel407 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents Sum5Label As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents agvnettolab1 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents Sum1Label As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel411 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel412 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents ShippingTextBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel413 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel414 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents agvpreistb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel415 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents QuantityTextBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel416 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel417 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents agvartikelcombo As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents agvparameterpb As System.Windows.Forms.PictureBox
    Friend WithEvents KryptonPage66 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonGroupBox64 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents KryptonLabel418 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents aggueltigkeittb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel453 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents ContentTextBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel454 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents agvbemerkungentb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel455 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents agvdatumpicker As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents KryptonGroupBox68 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents agvkundennummerlab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents agvkundeaendernbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents agvortlab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents agvanschriftlab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents FirstNameLabel As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents agvnamelab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonGroupBox65 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents agvskontolab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents AccountTextBox2 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents AccountCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents agvrechnungslegungscombo As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents EnclosureCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents DeliveryNoteRadioButton As ComponentFactory.Krypton.Toolkit.KryptonRadioButton

    Private Sub CreateAuftragswesenpanel()
        Me.auftragswesenpanel = New ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup()
        Me.KryptonNavigator9 = New ComponentFactory.Krypton.Navigator.KryptonNavigator()
        Me.agvpage = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.agvvertragerzeugenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.ContractCreatedCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonLabel343 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.agvbispicker = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.KryptonLabel366 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.agvvonpicker = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.agvloeschenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonLabel358 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.SearchBox2 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.agvdruckenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.ContractGrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.agvneubutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonNavigator19 = New ComponentFactory.Krypton.Navigator.KryptonNavigator()
        Me.KryptonPage64 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonLabel367 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.agvartikelgruppecombo = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.agvlieferscheincb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.agvparametertb1 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.agvparameterlab1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.agvparameterlab2 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.agvparametertb2 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.agvparameterlab3 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.DiscountTextBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel371 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.VatLabel = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.agvartikelpb = New System.Windows.Forms.PictureBox()
        Me.KryptonLabel373 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.agvbeschreibungtb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel390 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.NameTextBox2 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel391 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.SumLabelB = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel393 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.SumLabelN = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.agvnettolab1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.Sum4Label = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel397 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel398 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.agvnettolab2 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.Sum3Label = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel401 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.SRebateTextBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel402 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.agvnettolab3 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.Sum2Label = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel405 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.agvarabatttb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel406 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel407 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.Sum5Label = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.agvnettolab4 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.Sum1Label = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel411 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel412 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.ShippingTextBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel413 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel414 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.agvpreistb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel415 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.QuantityTextBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel416 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel417 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.agvartikelcombo = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.agvparameterpb = New System.Windows.Forms.PictureBox()
        Me.KryptonPage65 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonGroupBox65 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.agvskontolab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.AccountTextBox2 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.AccountCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonLabel364 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.agvrechnungslegungscombo = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.EnclosureCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.DeliveryNoteRadioButton = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.agvrgradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.KryptonGroupBox66 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.KryptonLabel109 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.CancellationCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.TermGroupComboBox = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.KryptonLabel419 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.TermDurationComboBox = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.KryptonLabel420 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.agvpauselab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.agvbeginnmonatcombo = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.agvautoverlaengerunglab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.StartYearComboBox = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.KryptonLabel423 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.GrossAmountLabel01 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.GrossAmountLabel02 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.GrossAmountLabel03 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.GrossAmountLabel04 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.GrossAmountLabel05 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.GrossAmountLabel06 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.GrossAmountLabel07 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.GrossAmountLabel08 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.GrossAmountLabel09 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.GrossAmountLabel10 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.GrossAmountLabel11 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.GrossAmountLabel12 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.NetAmountLabel01 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.NetAmountLabel02 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.NetAmountLabel03 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.NetAmountLabel04 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.NetAmountLabel05 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.NetAmountLabel06 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.NetAmountLabel07 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.NetAmountLabel08 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.NetAmountLabel09 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.NetAmountLabel10 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.NetAmountLabel11 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.NetAmountLabel12 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel448 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.NetAmountLabel13 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.GrossAmountLabel13 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel451 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel452 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.RowCheckBox01 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.RowCheckBox02 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.RowCheckBox03 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.RowCheckBox04 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.RowCheckBox05 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.RowCheckBox06 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.RowCheckBox07 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.RowCheckBox08 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.RowCheckBox09 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.RowCheckBox10 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.RowCheckBox11 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.RowCheckBox12 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonPage66 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonLabel453 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.ContentTextBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel454 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.agvbemerkungentb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel455 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.agvdatumpicker = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.KryptonGroupBox68 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.agvkundennummerlab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.agvkundeaendernbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.agvortlab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.agvanschriftlab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.FirstNameLabel = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.agvnamelab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.agvspeichernbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.agkpage = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.InvoiceCreatedCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.DeliveryNoteCreatedCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonLabel344 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.agkbispicker = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.KryptonLabel345 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.agkvonpicker = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.agkloeschenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.agkrgerzeugenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonLabel354 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.SearchBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.agkdruckenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.agkgrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.agkneubutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.agklserzeugenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonNavigator18 = New ComponentFactory.Krypton.Navigator.KryptonNavigator()
        Me.KryptonPage60 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonLabel346 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.AccountTextBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel347 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.agkbemerkungentb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel365 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.agkdatumpicker = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.KryptonGroupBox58 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.agkskontolab1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.agkskontolab2 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.agkskontoprozenttb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.agkskontoradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.agkkeinskontoradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.agkskontolab3 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.agkskontotagetb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonGroupBox63 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.agkkundennummerlab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.agkanschriftaendernbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.agkortlab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.agkanschriftlab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.agkvornamelab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.agknamelab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonPage61 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.agkposneubutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.PositionGrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.agkposuntengroup = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.agkposartikelgruppecombo = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.KryptonLabel374 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.PositionPictureBox = New System.Windows.Forms.PictureBox()
        Me.PositionQuantityTextBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel375 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel376 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.agkposbeschreibungtb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.PositionUnitPriceTextBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel377 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel378 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.NameTextBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel355 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.DiscountPercentTextBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel379 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.OrderDiscountPercentTextBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel380 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel381 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.agkposartikelnummercombo = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.KryptonLabel382 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel383 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.DeliveryDiscountPercentTextBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel384 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel385 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel386 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.VatPercentTextBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel387 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel388 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.GrossTotalTextBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel389 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.agkposloeschenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.agkspeichernbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.agkaberzeugenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.OrderCreatedCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.abpage = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.abkombiradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.abegalradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.abmanuellradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.abangebotradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.KryptonLabel105 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel106 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.abbispicker = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.abvonpicker = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.abloeschenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.abrgerzeugenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonLabel107 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.auftragsuchbox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.abdruckenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.auftragsgrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.abneubutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.ablserzeugenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.auftragspeichernbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonNavigator16 = New ComponentFactory.Krypton.Navigator.KryptonNavigator()
        Me.KryptonPage56 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonGroupBox16 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.abskontolab1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.abskontolab2 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.abskontoprozenttb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.abskontoradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.abkeinskontoradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.abskontolab3 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.abskontotagetb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonGroupBox62 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.abkundennummerlab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.abanschriftaendernbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.abortlab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.abanschriftlab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.abvornamelab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.abnamelab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel116 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.abdatumpicker = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.KryptonLabel117 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.abtexttb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel118 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.abbemerkungentb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonPage57 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.abposloeschenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.abposneubutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.abposgrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.abposuntengroup = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.KryptonLabel352 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.abposartikelgruppecombo = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.PosPictureBox = New System.Windows.Forms.PictureBox()
        Me.KryptonLabel348 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.abposbeschreibungtb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel349 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.abposnametb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel350 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.abposartikelnummercombo = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.KryptonLabel353 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.abpostb1 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel356 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel357 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.abpostb2 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.abpostb3 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel359 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel360 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.abpostb4 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel361 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.abpostb5 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel362 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.abpostb6 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel363 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.abpostb7 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.DocumentCreatedCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.DeliveryCreatedCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.lspage = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonNavigator10 = New ComponentFactory.Krypton.Navigator.KryptonNavigator()
        Me.KryptonPage54 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.lieferscheinspeichernbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonGroupBox25 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.lskundennummerlab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.lsanschriftaendernbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.lsortlab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.lsanschriftlab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.lsvornamelab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.lsnamelab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel104 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.lsdatumpicker = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.KryptonLabel77 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.lstexttb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel101 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.lsbemerkungentb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonPage55 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.lsposloeschenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.lsposneubutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.lsposgrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.lsposuntengroup = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.KryptonLabel114 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.lsposartikelgruppecombo = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.LsPosPictureBox = New System.Windows.Forms.PictureBox()
        Me.KryptonLabel102 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.lsposbeschreibungtb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel103 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.lsposnametb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel110 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.lsposartikelnummercombo = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.PositionQuantityBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel123 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.lsdruckenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.lieferscheingrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.lsneubutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.lszusammenfassenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonLabel112 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.lieferscheinsuchbox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.lssperrenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.lsloeschenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.lsaufloesenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonLabel111 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.PrintedCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonLabel113 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.lsbispicker = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.lsvonpicker = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.lsmanuellradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.lsauftragradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.lsrechnungradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.lsvertragradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.lsgesperrtcb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.lsegalradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.lskombiradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.lsangebotradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.ButtonSpecHeaderGroup9 = New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup()
        Me.DataGridViewTextBoxColumn237 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn238 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn239 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn240 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn241 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn242 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn243 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn244 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn245 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn246 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn247 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn248 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn249 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn212 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn213 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn214 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn215 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn216 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn217 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column68 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn218 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn219 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn220 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn221 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn222 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn223 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn200 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn201 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn202 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn203 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn208 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn209 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    End Sub

    Private Sub InitializeKryptonPage64()
        Me.KryptonPage64.SuspendLayout()
        'KryptonPage64
        Me.KryptonPage64.Controls.Add(Me.KryptonLabel367)
        Me.KryptonPage64.Controls.Add(Me.agvartikelgruppecombo)
        Me.KryptonPage64.Controls.Add(Me.agvlieferscheincb)
        Me.KryptonPage64.Controls.Add(Me.agvparametertb1)
        Me.KryptonPage64.Controls.Add(Me.agvparameterlab1)
        Me.KryptonPage64.Controls.Add(Me.agvparameterlab2)
        Me.KryptonPage64.Controls.Add(Me.agvparametertb2)
        Me.KryptonPage64.Controls.Add(Me.agvparameterlab3)
        Me.KryptonPage64.Controls.Add(Me.DiscountTextBox)
        Me.KryptonPage64.Controls.Add(Me.KryptonLabel371)
        Me.KryptonPage64.Controls.Add(Me.VatLabel)
        Me.KryptonPage64.Controls.Add(Me.agvartikelpb)
        Me.KryptonPage64.Controls.Add(Me.KryptonLabel373)
        Me.KryptonPage64.Controls.Add(Me.agvbeschreibungtb)
        Me.KryptonPage64.Controls.Add(Me.KryptonLabel390)
        Me.KryptonPage64.Controls.Add(Me.NameTextBox2)
        Me.KryptonPage64.Controls.Add(Me.KryptonLabel391)
        Me.KryptonPage64.Controls.Add(Me.SumLabelB)
        Me.KryptonPage64.Controls.Add(Me.KryptonLabel393)
        Me.KryptonPage64.Controls.Add(Me.SumLabelN)
        Me.KryptonPage64.Controls.Add(Me.agvnettolab1)
        Me.KryptonPage64.Controls.Add(Me.Sum4Label)
        Me.KryptonPage64.Controls.Add(Me.KryptonLabel397)
        Me.KryptonPage64.Controls.Add(Me.KryptonLabel398)
        Me.KryptonPage64.Controls.Add(Me.agvnettolab2)
        Me.KryptonPage64.Controls.Add(Me.Sum3Label)
        Me.KryptonPage64.Controls.Add(Me.KryptonLabel401)
        Me.KryptonPage64.Controls.Add(Me.SRebateTextBox)
        Me.KryptonPage64.Controls.Add(Me.KryptonLabel402)
        Me.KryptonPage64.Controls.Add(Me.agvnettolab3)
        Me.KryptonPage64.Controls.Add(Me.Sum2Label)
        Me.KryptonPage64.Controls.Add(Me.KryptonLabel405)
        Me.KryptonPage64.Controls.Add(Me.agvarabatttb)
        Me.KryptonPage64.Controls.Add(Me.KryptonLabel406)
        Me.KryptonPage64.Controls.Add(Me.KryptonLabel407)
        Me.KryptonPage64.Controls.Add(Me.Sum5Label)
        Me.KryptonPage64.Controls.Add(Me.agvnettolab4)
        Me.KryptonPage64.Controls.Add(Me.Sum1Label)
        Me.KryptonPage64.Controls.Add(Me.KryptonLabel411)
        Me.KryptonPage64.Controls.Add(Me.KryptonLabel412)
        Me.KryptonPage64.Controls.Add(Me.ShippingTextBox)
        Me.KryptonPage64.Controls.Add(Me.KryptonLabel413)
        Me.KryptonPage64.Controls.Add(Me.KryptonLabel414)
        Me.KryptonPage64.Controls.Add(Me.agvpreistb)
        Me.KryptonPage64.Controls.Add(Me.KryptonLabel415)
        Me.KryptonPage64.Controls.Add(Me.QuantityTextBox)
        Me.KryptonPage64.Controls.Add(Me.KryptonLabel416)
        Me.KryptonPage64.Controls.Add(Me.KryptonLabel417)
        Me.KryptonPage64.Controls.Add(Me.agvartikelcombo)
        Me.KryptonPage64.Controls.Add(Me.agvparameterpb)
        Me.KryptonPage64.Name = "KryptonPage64"
        Me.KryptonPage64.Text = "Artikel"
        'KryptonLabel367
        Me.KryptonLabel367.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel367.Name = "KryptonLabel367"
        Me.KryptonLabel367.Text = "Artikelgruppe"
        'agvartikelgruppecombo
        Me.agvartikelgruppecombo.Location = New System.Drawing.Point(107, 6)
        Me.agvartikelgruppecombo.Name = "agvartikelgruppecombo"
        Me.agvartikelgruppecombo.Size = New System.Drawing.Size(170, 21)
        Me.agvartikelgruppecombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        'agvlieferscheincb
        Me.agvlieferscheincb.Location = New System.Drawing.Point(283, 6)
        Me.agvlieferscheincb.Name = "agvlieferscheincb"
        Me.agvlieferscheincb.Text = "Lieferschein"
        'agvparametertb1
        Me.agvparametertb1.Location = New System.Drawing.Point(502, 6)
        Me.agvparametertb1.Name = "agvparametertb1"
        Me.agvparametertb1.Size = New System.Drawing.Size(160, 20)
        'agvparameterlab1
        Me.agvparameterlab1.Location = New System.Drawing.Point(401, 9)
        Me.agvparameterlab1.Name = "agvparameterlab1"
        Me.agvparameterlab1.Text = "Parameter 1"
        'agvparameterlab2
        Me.agvparameterlab2.Location = New System.Drawing.Point(668, 9)
        Me.agvparameterlab2.Name = "agvparameterlab2"
        Me.agvparameterlab2.Text = "Parameter 2"
        'agvparametertb2
        Me.agvparametertb2.Location = New System.Drawing.Point(769, 6)
        Me.agvparametertb2.Name = "agvparametertb2"
        Me.agvparametertb2.Size = New System.Drawing.Size(160, 20)
        'agvparameterlab3
        Me.agvparameterlab3.Location = New System.Drawing.Point(935, 6)
        Me.agvparameterlab3.Name = "agvparameterlab3"
        Me.agvparameterlab3.Text = "Parameter 3"
        'DiscountTextBox
        Me.DiscountTextBox.Location = New System.Drawing.Point(107, 34)
        Me.DiscountTextBox.Name = "DiscountTextBox"
        Me.DiscountTextBox.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel371
        Me.KryptonLabel371.Location = New System.Drawing.Point(6, 37)
        Me.KryptonLabel371.Name = "KryptonLabel371"
        Me.KryptonLabel371.Text = "Rabatt"
        'VatLabel
        Me.VatLabel.Location = New System.Drawing.Point(373, 34)
        Me.VatLabel.Name = "VatLabel"
        Me.VatLabel.AutoSize = False
        Me.VatLabel.Size = New System.Drawing.Size(150, 20)
        'agvartikelpb
        Me.agvartikelpb.Location = New System.Drawing.Point(529, 34)
        Me.agvartikelpb.Name = "agvartikelpb"
        Me.agvartikelpb.Size = New System.Drawing.Size(100, 100)
        Me.agvartikelpb.Image = Global.App.Resources.Resources2.keinbild
        'KryptonLabel373
        Me.KryptonLabel373.Location = New System.Drawing.Point(635, 37)
        Me.KryptonLabel373.Name = "KryptonLabel373"
        Me.KryptonLabel373.Text = "Beschreibung"
        'agvbeschreibungtb
        Me.agvbeschreibungtb.Location = New System.Drawing.Point(736, 34)
        Me.agvbeschreibungtb.Name = "agvbeschreibungtb"
        Me.agvbeschreibungtb.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel390
        Me.KryptonLabel390.Location = New System.Drawing.Point(6, 143)
        Me.KryptonLabel390.Name = "KryptonLabel390"
        Me.KryptonLabel390.Text = "Name"
        'NameTextBox2
        Me.NameTextBox2.Location = New System.Drawing.Point(107, 140)
        Me.NameTextBox2.Name = "NameTextBox2"
        Me.NameTextBox2.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel391
        Me.KryptonLabel391.Name = "KryptonLabel391"
        Me.KryptonLabel391.Visible = False
        'SumLabelB
        Me.SumLabelB.Location = New System.Drawing.Point(373, 140)
        Me.SumLabelB.Name = "SumLabelB"
        Me.SumLabelB.AutoSize = False
        Me.SumLabelB.Size = New System.Drawing.Size(150, 20)
        'KryptonLabel393
        Me.KryptonLabel393.Name = "KryptonLabel393"
        Me.KryptonLabel393.Visible = False
        'SumLabelN
        Me.SumLabelN.Location = New System.Drawing.Point(529, 140)
        Me.SumLabelN.Name = "SumLabelN"
        Me.SumLabelN.AutoSize = False
        Me.SumLabelN.Size = New System.Drawing.Size(150, 20)
        'agvnettolab1
        Me.agvnettolab1.Location = New System.Drawing.Point(685, 140)
        Me.agvnettolab1.Name = "agvnettolab1"
        Me.agvnettolab1.AutoSize = False
        Me.agvnettolab1.Size = New System.Drawing.Size(220, 20)
        'Sum4Label
        Me.Sum4Label.Location = New System.Drawing.Point(911, 140)
        Me.Sum4Label.Name = "Sum4Label"
        Me.Sum4Label.AutoSize = False
        Me.Sum4Label.Size = New System.Drawing.Size(150, 20)
        'KryptonLabel397
        Me.KryptonLabel397.Name = "KryptonLabel397"
        Me.KryptonLabel397.Visible = False
        'KryptonLabel398
        Me.KryptonLabel398.Name = "KryptonLabel398"
        Me.KryptonLabel398.Visible = False
        'agvnettolab2
        Me.agvnettolab2.Location = New System.Drawing.Point(6, 166)
        Me.agvnettolab2.Name = "agvnettolab2"
        Me.agvnettolab2.AutoSize = False
        Me.agvnettolab2.Size = New System.Drawing.Size(220, 20)
        'Sum3Label
        Me.Sum3Label.Location = New System.Drawing.Point(232, 166)
        Me.Sum3Label.Name = "Sum3Label"
        Me.Sum3Label.AutoSize = False
        Me.Sum3Label.Size = New System.Drawing.Size(150, 20)
        'KryptonLabel401
        Me.KryptonLabel401.Location = New System.Drawing.Point(388, 169)
        Me.KryptonLabel401.Name = "KryptonLabel401"
        Me.KryptonLabel401.Text = "Sonderrabatt"
        'SRebateTextBox
        Me.SRebateTextBox.Location = New System.Drawing.Point(489, 166)
        Me.SRebateTextBox.Name = "SRebateTextBox"
        Me.SRebateTextBox.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel402
        Me.KryptonLabel402.Name = "KryptonLabel402"
        Me.KryptonLabel402.Visible = False
        'agvnettolab3
        Me.agvnettolab3.Location = New System.Drawing.Point(755, 166)
        Me.agvnettolab3.Name = "agvnettolab3"
        Me.agvnettolab3.AutoSize = False
        Me.agvnettolab3.Size = New System.Drawing.Size(220, 20)
        'Sum2Label
        Me.Sum2Label.Location = New System.Drawing.Point(981, 166)
        Me.Sum2Label.Name = "Sum2Label"
        Me.Sum2Label.AutoSize = False
        Me.Sum2Label.Size = New System.Drawing.Size(150, 20)
        'KryptonLabel405
        Me.KryptonLabel405.Location = New System.Drawing.Point(6, 195)
        Me.KryptonLabel405.Name = "KryptonLabel405"
        Me.KryptonLabel405.Text = "Artikelrabatt"
        'agvarabatttb
        Me.agvarabatttb.Location = New System.Drawing.Point(107, 192)
        Me.agvarabatttb.Name = "agvarabatttb"
        Me.agvarabatttb.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel406
        Me.KryptonLabel406.Location = New System.Drawing.Point(273, 192)
        Me.KryptonLabel406.Name = "KryptonLabel406"
        Me.KryptonLabel406.AutoSize = False
        Me.KryptonLabel406.Size = New System.Drawing.Size(220, 20)
        'KryptonLabel407
        Me.KryptonLabel407.Name = "KryptonLabel407"
        Me.KryptonLabel407.Visible = False
        'Sum5Label
        Me.Sum5Label.Location = New System.Drawing.Point(499, 192)
        Me.Sum5Label.Name = "Sum5Label"
        Me.Sum5Label.AutoSize = False
        Me.Sum5Label.Size = New System.Drawing.Size(150, 20)
        'agvnettolab4
        Me.agvnettolab4.Location = New System.Drawing.Point(655, 192)
        Me.agvnettolab4.Name = "agvnettolab4"
        Me.agvnettolab4.AutoSize = False
        Me.agvnettolab4.Size = New System.Drawing.Size(220, 20)
        'Sum1Label
        Me.Sum1Label.Location = New System.Drawing.Point(881, 192)
        Me.Sum1Label.Name = "Sum1Label"
        Me.Sum1Label.AutoSize = False
        Me.Sum1Label.Size = New System.Drawing.Size(150, 20)
        'KryptonLabel411
        Me.KryptonLabel411.Location = New System.Drawing.Point(6, 221)
        Me.KryptonLabel411.Name = "KryptonLabel411"
        Me.KryptonLabel411.Text = "Versand"
        'KryptonLabel412
        Me.KryptonLabel412.Name = "KryptonLabel412"
        Me.KryptonLabel412.Visible = False
        'ShippingTextBox
        Me.ShippingTextBox.Location = New System.Drawing.Point(107, 218)
        Me.ShippingTextBox.Name = "ShippingTextBox"
        Me.ShippingTextBox.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel413
        Me.KryptonLabel413.Location = New System.Drawing.Point(373, 221)
        Me.KryptonLabel413.Name = "KryptonLabel413"
        Me.KryptonLabel413.Text = "Preis"
        'KryptonLabel414
        Me.KryptonLabel414.Location = New System.Drawing.Point(640, 221)
        Me.KryptonLabel414.Name = "KryptonLabel414"
        Me.KryptonLabel414.Text = "Menge"
        'agvpreistb
        Me.agvpreistb.Location = New System.Drawing.Point(474, 218)
        Me.agvpreistb.Name = "agvpreistb"
        Me.agvpreistb.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel415
        Me.KryptonLabel415.Name = "KryptonLabel415"
        Me.KryptonLabel415.Visible = False
        'QuantityTextBox
        Me.QuantityTextBox.Location = New System.Drawing.Point(741, 218)
        Me.QuantityTextBox.Name = "QuantityTextBox"
        Me.QuantityTextBox.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel416
        Me.KryptonLabel416.Location = New System.Drawing.Point(6, 247)
        Me.KryptonLabel416.Name = "KryptonLabel416"
        Me.KryptonLabel416.Text = "Artikel"
        'KryptonLabel417
        Me.KryptonLabel417.Name = "KryptonLabel417"
        Me.KryptonLabel417.Visible = False
        'agvartikelcombo
        Me.agvartikelcombo.Location = New System.Drawing.Point(107, 244)
        Me.agvartikelcombo.Name = "agvartikelcombo"
        Me.agvartikelcombo.Size = New System.Drawing.Size(170, 21)
        Me.agvartikelcombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        'agvparameterpb
        Me.agvparameterpb.Location = New System.Drawing.Point(283, 244)
        Me.agvparameterpb.Name = "agvparameterpb"
        Me.agvparameterpb.Size = New System.Drawing.Size(100, 100)
        Me.KryptonPage64.ResumeLayout(False)
        Me.KryptonPage64.PerformLayout()
    End Sub

    Private Sub InitializeKryptonPage66()
        Me.KryptonPage66.SuspendLayout()
        Me.KryptonGroupBox68.SuspendLayout()
        'KryptonPage66
        Me.KryptonPage66.Controls.Add(Me.KryptonLabel453)
        Me.KryptonPage66.Controls.Add(Me.ContentTextBox)
        Me.KryptonPage66.Controls.Add(Me.KryptonLabel454)
        Me.KryptonPage66.Controls.Add(Me.agvbemerkungentb)
        Me.KryptonPage66.Controls.Add(Me.KryptonLabel455)
        Me.KryptonPage66.Controls.Add(Me.agvdatumpicker)
        Me.KryptonPage66.Controls.Add(Me.KryptonGroupBox68)
        Me.KryptonPage66.Name = "KryptonPage66"
        Me.KryptonPage66.Text = "Angebot"
        'KryptonLabel453
        Me.KryptonLabel453.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel453.Name = "KryptonLabel453"
        Me.KryptonLabel453.Text = "Inhalt"
        'ContentTextBox
        Me.ContentTextBox.Location = New System.Drawing.Point(93, 6)
        Me.ContentTextBox.Name = "ContentTextBox"
        Me.ContentTextBox.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel454
        Me.KryptonLabel454.Location = New System.Drawing.Point(359, 9)
        Me.KryptonLabel454.Name = "KryptonLabel454"
        Me.KryptonLabel454.Text = "Bemerkungen"
        'agvbemerkungentb
        Me.agvbemerkungentb.Location = New System.Drawing.Point(446, 6)
        Me.agvbemerkungentb.Name = "agvbemerkungentb"
        Me.agvbemerkungentb.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel455
        Me.KryptonLabel455.Location = New System.Drawing.Point(712, 9)
        Me.KryptonLabel455.Name = "KryptonLabel455"
        Me.KryptonLabel455.Text = "Datum"
        'agvdatumpicker
        Me.agvdatumpicker.Location = New System.Drawing.Point(799, 6)
        Me.agvdatumpicker.Name = "agvdatumpicker"
        Me.agvdatumpicker.Size = New System.Drawing.Size(140, 20)
        'KryptonGroupBox68
        Me.KryptonGroupBox68.Panel.Controls.Add(Me.agvkundennummerlab)
        Me.KryptonGroupBox68.Panel.Controls.Add(Me.agvkundeaendernbutton)
        Me.KryptonGroupBox68.Panel.Controls.Add(Me.agvortlab)
        Me.KryptonGroupBox68.Panel.Controls.Add(Me.agvanschriftlab)
        Me.KryptonGroupBox68.Panel.Controls.Add(Me.FirstNameLabel)
        Me.KryptonGroupBox68.Panel.Controls.Add(Me.agvnamelab)
        Me.KryptonGroupBox68.Location = New System.Drawing.Point(6, 32)
        Me.KryptonGroupBox68.Name = "KryptonGroupBox68"
        Me.KryptonGroupBox68.Size = New System.Drawing.Size(514, 122)
        Me.KryptonGroupBox68.Values.Heading = "Kunde"
        'agvkundennummerlab
        Me.agvkundennummerlab.Location = New System.Drawing.Point(6, 6)
        Me.agvkundennummerlab.Name = "agvkundennummerlab"
        Me.agvkundennummerlab.AutoSize = False
        Me.agvkundennummerlab.Size = New System.Drawing.Size(150, 20)
        'agvkundeaendernbutton
        Me.agvkundeaendernbutton.Location = New System.Drawing.Point(162, 6)
        Me.agvkundeaendernbutton.Name = "agvkundeaendernbutton"
        Me.agvkundeaendernbutton.Size = New System.Drawing.Size(110, 26)
        Me.agvkundeaendernbutton.Text = "Kunde ändern"
        'agvortlab
        Me.agvortlab.Location = New System.Drawing.Point(278, 6)
        Me.agvortlab.Name = "agvortlab"
        Me.agvortlab.AutoSize = False
        Me.agvortlab.Size = New System.Drawing.Size(220, 20)
        'agvanschriftlab
        Me.agvanschriftlab.Location = New System.Drawing.Point(6, 38)
        Me.agvanschriftlab.Name = "agvanschriftlab"
        Me.agvanschriftlab.AutoSize = False
        Me.agvanschriftlab.Size = New System.Drawing.Size(220, 20)
        'FirstNameLabel
        Me.FirstNameLabel.Location = New System.Drawing.Point(232, 38)
        Me.FirstNameLabel.Name = "FirstNameLabel"
        Me.FirstNameLabel.AutoSize = False
        Me.FirstNameLabel.Size = New System.Drawing.Size(220, 20)
        'agvnamelab
        Me.agvnamelab.Location = New System.Drawing.Point(6, 64)
        Me.agvnamelab.Name = "agvnamelab"
        Me.agvnamelab.AutoSize = False
        Me.agvnamelab.Size = New System.Drawing.Size(220, 20)
        Me.KryptonGroupBox68.ResumeLayout(False)
        Me.KryptonGroupBox68.PerformLayout()
        Me.KryptonPage66.ResumeLayout(False)
        Me.KryptonPage66.PerformLayout()
    End Sub
End Class
