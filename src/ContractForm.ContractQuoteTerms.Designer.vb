Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents agvrgradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents KryptonGroupBox66 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents KryptonLabel109 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents CancellationCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents TermGroupComboBox As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents KryptonLabel419 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents TermDurationComboBox As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents KryptonLabel420 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents agvpauselab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents agvbeginnmonatcombo As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents agvautoverlaengerunglab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents StartYearComboBox As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents KryptonLabel423 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents GrossAmountLabel10 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents GrossAmountLabel09 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents GrossAmountLabel08 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents GrossAmountLabel07 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents GrossAmountLabel12 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents GrossAmountLabel11 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents GrossAmountLabel03 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents GrossAmountLabel02 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents GrossAmountLabel06 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents GrossAmountLabel05 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents GrossAmountLabel04 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents GrossAmountLabel01 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents NetAmountLabel10 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents NetAmountLabel09 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents NetAmountLabel08 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents NetAmountLabel07 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents NetAmountLabel12 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents NetAmountLabel11 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents NetAmountLabel03 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents NetAmountLabel02 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents NetAmountLabel06 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents NetAmountLabel05 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents NetAmountLabel04 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents NetAmountLabel01 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel448 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents NetAmountLabel13 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents GrossAmountLabel13 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel451 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel452 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents RowCheckBox12 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents RowCheckBox11 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents RowCheckBox10 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents RowCheckBox09 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents RowCheckBox08 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents RowCheckBox07 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents RowCheckBox06 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents RowCheckBox05 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents RowCheckBox04 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents RowCheckBox03 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents RowCheckBox02 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents RowCheckBox01 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents kdabbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents SecondaryButton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents kdagkbutton As ComponentFactory.Krypton.Toolkit.KryptonButton

    Private Sub InitializeKryptonPage65()
        Me.KryptonPage65.SuspendLayout()
        Me.KryptonGroupBox65.SuspendLayout()
        Me.KryptonGroupBox66.SuspendLayout()
        'KryptonPage65
        Me.KryptonPage65.Controls.Add(Me.KryptonGroupBox65)
        Me.KryptonPage65.Controls.Add(Me.KryptonGroupBox66)
        Me.KryptonPage65.Controls.Add(Me.GrossAmountLabel01)
        Me.KryptonPage65.Controls.Add(Me.GrossAmountLabel02)
        Me.KryptonPage65.Controls.Add(Me.GrossAmountLabel03)
        Me.KryptonPage65.Controls.Add(Me.GrossAmountLabel04)
        Me.KryptonPage65.Controls.Add(Me.GrossAmountLabel05)
        Me.KryptonPage65.Controls.Add(Me.GrossAmountLabel06)
        Me.KryptonPage65.Controls.Add(Me.GrossAmountLabel07)
        Me.KryptonPage65.Controls.Add(Me.GrossAmountLabel08)
        Me.KryptonPage65.Controls.Add(Me.GrossAmountLabel09)
        Me.KryptonPage65.Controls.Add(Me.GrossAmountLabel10)
        Me.KryptonPage65.Controls.Add(Me.GrossAmountLabel11)
        Me.KryptonPage65.Controls.Add(Me.GrossAmountLabel12)
        Me.KryptonPage65.Controls.Add(Me.NetAmountLabel01)
        Me.KryptonPage65.Controls.Add(Me.NetAmountLabel02)
        Me.KryptonPage65.Controls.Add(Me.NetAmountLabel03)
        Me.KryptonPage65.Controls.Add(Me.NetAmountLabel04)
        Me.KryptonPage65.Controls.Add(Me.NetAmountLabel05)
        Me.KryptonPage65.Controls.Add(Me.NetAmountLabel06)
        Me.KryptonPage65.Controls.Add(Me.NetAmountLabel07)
        Me.KryptonPage65.Controls.Add(Me.NetAmountLabel08)
        Me.KryptonPage65.Controls.Add(Me.NetAmountLabel09)
        Me.KryptonPage65.Controls.Add(Me.NetAmountLabel10)
        Me.KryptonPage65.Controls.Add(Me.NetAmountLabel11)
        Me.KryptonPage65.Controls.Add(Me.NetAmountLabel12)
        Me.KryptonPage65.Controls.Add(Me.KryptonLabel448)
        Me.KryptonPage65.Controls.Add(Me.NetAmountLabel13)
        Me.KryptonPage65.Controls.Add(Me.GrossAmountLabel13)
        Me.KryptonPage65.Controls.Add(Me.KryptonLabel451)
        Me.KryptonPage65.Controls.Add(Me.KryptonLabel452)
        Me.KryptonPage65.Controls.Add(Me.RowCheckBox01)
        Me.KryptonPage65.Controls.Add(Me.RowCheckBox02)
        Me.KryptonPage65.Controls.Add(Me.RowCheckBox03)
        Me.KryptonPage65.Controls.Add(Me.RowCheckBox04)
        Me.KryptonPage65.Controls.Add(Me.RowCheckBox05)
        Me.KryptonPage65.Controls.Add(Me.RowCheckBox06)
        Me.KryptonPage65.Controls.Add(Me.RowCheckBox07)
        Me.KryptonPage65.Controls.Add(Me.RowCheckBox08)
        Me.KryptonPage65.Controls.Add(Me.RowCheckBox09)
        Me.KryptonPage65.Controls.Add(Me.RowCheckBox10)
        Me.KryptonPage65.Controls.Add(Me.RowCheckBox11)
        Me.KryptonPage65.Controls.Add(Me.RowCheckBox12)
        Me.KryptonPage65.Name = "KryptonPage65"
        Me.KryptonPage65.Text = "Laufzeit"
        'KryptonGroupBox65
        Me.KryptonGroupBox65.Panel.Controls.Add(Me.agvskontolab)
        Me.KryptonGroupBox65.Panel.Controls.Add(Me.AccountTextBox2)
        Me.KryptonGroupBox65.Panel.Controls.Add(Me.AccountCheckBox)
        Me.KryptonGroupBox65.Panel.Controls.Add(Me.KryptonLabel364)
        Me.KryptonGroupBox65.Panel.Controls.Add(Me.agvrechnungslegungscombo)
        Me.KryptonGroupBox65.Panel.Controls.Add(Me.EnclosureCheckBox)
        Me.KryptonGroupBox65.Panel.Controls.Add(Me.DeliveryNoteRadioButton)
        Me.KryptonGroupBox65.Panel.Controls.Add(Me.agvrgradio)
        Me.KryptonGroupBox65.Location = New System.Drawing.Point(6, 164)
        Me.KryptonGroupBox65.Name = "KryptonGroupBox65"
        Me.KryptonGroupBox65.Size = New System.Drawing.Size(466, 122)
        Me.KryptonGroupBox65.Values.Heading = "Rechnungslegung"
        'agvskontolab
        Me.agvskontolab.Location = New System.Drawing.Point(6, 9)
        Me.agvskontolab.Name = "agvskontolab"
        Me.agvskontolab.Text = "Konto"
        'AccountTextBox2
        Me.AccountTextBox2.Location = New System.Drawing.Point(121, 6)
        Me.AccountTextBox2.Name = "AccountTextBox2"
        Me.AccountTextBox2.Size = New System.Drawing.Size(260, 20)
        'AccountCheckBox
        Me.AccountCheckBox.Location = New System.Drawing.Point(387, 6)
        Me.AccountCheckBox.Name = "AccountCheckBox"
        Me.AccountCheckBox.Text = "Konto"
        'KryptonLabel364
        Me.KryptonLabel364.Location = New System.Drawing.Point(6, 37)
        Me.KryptonLabel364.Name = "KryptonLabel364"
        Me.KryptonLabel364.Text = "Rechnungslegung"
        'agvrechnungslegungscombo
        Me.agvrechnungslegungscombo.Location = New System.Drawing.Point(121, 34)
        Me.agvrechnungslegungscombo.Name = "agvrechnungslegungscombo"
        Me.agvrechnungslegungscombo.Size = New System.Drawing.Size(170, 21)
        Me.agvrechnungslegungscombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.agvrechnungslegungscombo.Items.AddRange(New Object() {"monatlich", "vierteljährlich", "halbjährlich", "jährlich"})
        'EnclosureCheckBox
        Me.EnclosureCheckBox.Location = New System.Drawing.Point(297, 34)
        Me.EnclosureCheckBox.Name = "EnclosureCheckBox"
        Me.EnclosureCheckBox.Text = "Rechnung beilegen"
        'DeliveryNoteRadioButton
        Me.DeliveryNoteRadioButton.Location = New System.Drawing.Point(6, 62)
        Me.DeliveryNoteRadioButton.Name = "DeliveryNoteRadioButton"
        Me.DeliveryNoteRadioButton.AutoSize = False
        Me.DeliveryNoteRadioButton.Size = New System.Drawing.Size(112, 22)
        Me.DeliveryNoteRadioButton.Text = "Lieferschein"
        'agvrgradio
        Me.agvrgradio.Location = New System.Drawing.Point(124, 62)
        Me.agvrgradio.Name = "agvrgradio"
        Me.agvrgradio.AutoSize = False
        Me.agvrgradio.Size = New System.Drawing.Size(84, 22)
        Me.agvrgradio.Text = "Rechnung"
        'KryptonGroupBox66
        Me.KryptonGroupBox66.Panel.Controls.Add(Me.KryptonLabel109)
        Me.KryptonGroupBox66.Panel.Controls.Add(Me.CancellationCheckBox)
        Me.KryptonGroupBox66.Panel.Controls.Add(Me.TermGroupComboBox)
        Me.KryptonGroupBox66.Panel.Controls.Add(Me.KryptonLabel419)
        Me.KryptonGroupBox66.Panel.Controls.Add(Me.TermDurationComboBox)
        Me.KryptonGroupBox66.Panel.Controls.Add(Me.KryptonLabel420)
        Me.KryptonGroupBox66.Panel.Controls.Add(Me.agvpauselab)
        Me.KryptonGroupBox66.Panel.Controls.Add(Me.agvbeginnmonatcombo)
        Me.KryptonGroupBox66.Panel.Controls.Add(Me.agvautoverlaengerunglab)
        Me.KryptonGroupBox66.Panel.Controls.Add(Me.StartYearComboBox)
        Me.KryptonGroupBox66.Panel.Controls.Add(Me.KryptonLabel423)
        Me.KryptonGroupBox66.Location = New System.Drawing.Point(478, 164)
        Me.KryptonGroupBox66.Name = "KryptonGroupBox66"
        Me.KryptonGroupBox66.Size = New System.Drawing.Size(456, 147)
        Me.KryptonGroupBox66.Values.Heading = "Laufzeit"
        'KryptonLabel109
        Me.KryptonLabel109.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel109.Name = "KryptonLabel109"
        Me.KryptonLabel109.Text = "Laufzeitgruppe"
        'CancellationCheckBox
        Me.CancellationCheckBox.Location = New System.Drawing.Point(290, 6)
        Me.CancellationCheckBox.Name = "CancellationCheckBox"
        Me.CancellationCheckBox.Text = "gekündigt"
        'TermGroupComboBox
        Me.TermGroupComboBox.Location = New System.Drawing.Point(114, 6)
        Me.TermGroupComboBox.Name = "TermGroupComboBox"
        Me.TermGroupComboBox.Size = New System.Drawing.Size(170, 21)
        Me.TermGroupComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        'KryptonLabel419
        Me.KryptonLabel419.Location = New System.Drawing.Point(6, 37)
        Me.KryptonLabel419.Name = "KryptonLabel419"
        Me.KryptonLabel419.Text = "Laufzeit"
        'TermDurationComboBox
        Me.TermDurationComboBox.Location = New System.Drawing.Point(114, 34)
        Me.TermDurationComboBox.Name = "TermDurationComboBox"
        Me.TermDurationComboBox.Size = New System.Drawing.Size(170, 21)
        Me.TermDurationComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TermDurationComboBox.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50", "51", "52", "53", "54", "55", "56", "57", "58", "59", "60"})
        'KryptonLabel420
        Me.KryptonLabel420.Location = New System.Drawing.Point(6, 64)
        Me.KryptonLabel420.Name = "KryptonLabel420"
        Me.KryptonLabel420.Text = "Beginn Monat"
        'agvpauselab
        Me.agvpauselab.Location = New System.Drawing.Point(290, 61)
        Me.agvpauselab.Name = "agvpauselab"
        Me.agvpauselab.AutoSize = False
        Me.agvpauselab.Size = New System.Drawing.Size(150, 20)
        'agvbeginnmonatcombo
        Me.agvbeginnmonatcombo.Location = New System.Drawing.Point(114, 61)
        Me.agvbeginnmonatcombo.Name = "agvbeginnmonatcombo"
        Me.agvbeginnmonatcombo.Size = New System.Drawing.Size(170, 21)
        Me.agvbeginnmonatcombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.agvbeginnmonatcombo.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12"})
        'agvautoverlaengerunglab
        Me.agvautoverlaengerunglab.Location = New System.Drawing.Point(6, 88)
        Me.agvautoverlaengerunglab.Name = "agvautoverlaengerunglab"
        Me.agvautoverlaengerunglab.AutoSize = False
        Me.agvautoverlaengerunglab.Size = New System.Drawing.Size(150, 20)
        'StartYearComboBox
        Me.StartYearComboBox.Location = New System.Drawing.Point(270, 88)
        Me.StartYearComboBox.Name = "StartYearComboBox"
        Me.StartYearComboBox.Size = New System.Drawing.Size(170, 21)
        Me.StartYearComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StartYearComboBox.Items.AddRange(New Object() {"2000", "2001", "2002", "2003", "2004", "2005", "2006", "2007", "2008", "2009", "2010", "2011", "2012", "2013", "2014", "2015", "2016", "2017", "2018", "2019", "2020", "2021", "2022", "2023", "2024", "2025", "2026", "2027", "2028", "2029", "2030", "2031", "2032", "2033", "2034", "2035", "2036", "2037", "2038", "2039", "2040"})
        'KryptonLabel423
        Me.KryptonLabel423.Location = New System.Drawing.Point(162, 91)
        Me.KryptonLabel423.Name = "KryptonLabel423"
        Me.KryptonLabel423.Text = "Beginn Jahr"
        'GrossAmountLabel01
        Me.GrossAmountLabel01.Location = New System.Drawing.Point(6, 6)
        Me.GrossAmountLabel01.Name = "GrossAmountLabel01"
        Me.GrossAmountLabel01.AutoSize = False
        Me.GrossAmountLabel01.Size = New System.Drawing.Size(220, 20)
        'GrossAmountLabel02
        Me.GrossAmountLabel02.Location = New System.Drawing.Point(232, 6)
        Me.GrossAmountLabel02.Name = "GrossAmountLabel02"
        Me.GrossAmountLabel02.AutoSize = False
        Me.GrossAmountLabel02.Size = New System.Drawing.Size(220, 20)
        'GrossAmountLabel03
        Me.GrossAmountLabel03.Location = New System.Drawing.Point(458, 6)
        Me.GrossAmountLabel03.Name = "GrossAmountLabel03"
        Me.GrossAmountLabel03.AutoSize = False
        Me.GrossAmountLabel03.Size = New System.Drawing.Size(220, 20)
        'GrossAmountLabel04
        Me.GrossAmountLabel04.Location = New System.Drawing.Point(684, 6)
        Me.GrossAmountLabel04.Name = "GrossAmountLabel04"
        Me.GrossAmountLabel04.AutoSize = False
        Me.GrossAmountLabel04.Size = New System.Drawing.Size(220, 20)
        'GrossAmountLabel05
        Me.GrossAmountLabel05.Location = New System.Drawing.Point(910, 6)
        Me.GrossAmountLabel05.Name = "GrossAmountLabel05"
        Me.GrossAmountLabel05.AutoSize = False
        Me.GrossAmountLabel05.Size = New System.Drawing.Size(220, 20)
        'GrossAmountLabel06
        Me.GrossAmountLabel06.Location = New System.Drawing.Point(6, 32)
        Me.GrossAmountLabel06.Name = "GrossAmountLabel06"
        Me.GrossAmountLabel06.AutoSize = False
        Me.GrossAmountLabel06.Size = New System.Drawing.Size(220, 20)
        'GrossAmountLabel07
        Me.GrossAmountLabel07.Location = New System.Drawing.Point(232, 32)
        Me.GrossAmountLabel07.Name = "GrossAmountLabel07"
        Me.GrossAmountLabel07.AutoSize = False
        Me.GrossAmountLabel07.Size = New System.Drawing.Size(220, 20)
        'GrossAmountLabel08
        Me.GrossAmountLabel08.Location = New System.Drawing.Point(458, 32)
        Me.GrossAmountLabel08.Name = "GrossAmountLabel08"
        Me.GrossAmountLabel08.AutoSize = False
        Me.GrossAmountLabel08.Size = New System.Drawing.Size(220, 20)
        'GrossAmountLabel09
        Me.GrossAmountLabel09.Location = New System.Drawing.Point(684, 32)
        Me.GrossAmountLabel09.Name = "GrossAmountLabel09"
        Me.GrossAmountLabel09.AutoSize = False
        Me.GrossAmountLabel09.Size = New System.Drawing.Size(220, 20)
        'GrossAmountLabel10
        Me.GrossAmountLabel10.Location = New System.Drawing.Point(910, 32)
        Me.GrossAmountLabel10.Name = "GrossAmountLabel10"
        Me.GrossAmountLabel10.AutoSize = False
        Me.GrossAmountLabel10.Size = New System.Drawing.Size(220, 20)
        'GrossAmountLabel11
        Me.GrossAmountLabel11.Location = New System.Drawing.Point(6, 58)
        Me.GrossAmountLabel11.Name = "GrossAmountLabel11"
        Me.GrossAmountLabel11.AutoSize = False
        Me.GrossAmountLabel11.Size = New System.Drawing.Size(220, 20)
        'GrossAmountLabel12
        Me.GrossAmountLabel12.Location = New System.Drawing.Point(232, 58)
        Me.GrossAmountLabel12.Name = "GrossAmountLabel12"
        Me.GrossAmountLabel12.AutoSize = False
        Me.GrossAmountLabel12.Size = New System.Drawing.Size(220, 20)
        'NetAmountLabel01
        Me.NetAmountLabel01.Location = New System.Drawing.Point(458, 58)
        Me.NetAmountLabel01.Name = "NetAmountLabel01"
        Me.NetAmountLabel01.AutoSize = False
        Me.NetAmountLabel01.Size = New System.Drawing.Size(220, 20)
        'NetAmountLabel02
        Me.NetAmountLabel02.Location = New System.Drawing.Point(684, 58)
        Me.NetAmountLabel02.Name = "NetAmountLabel02"
        Me.NetAmountLabel02.AutoSize = False
        Me.NetAmountLabel02.Size = New System.Drawing.Size(220, 20)
        'NetAmountLabel03
        Me.NetAmountLabel03.Location = New System.Drawing.Point(910, 58)
        Me.NetAmountLabel03.Name = "NetAmountLabel03"
        Me.NetAmountLabel03.AutoSize = False
        Me.NetAmountLabel03.Size = New System.Drawing.Size(220, 20)
        'NetAmountLabel04
        Me.NetAmountLabel04.Location = New System.Drawing.Point(6, 84)
        Me.NetAmountLabel04.Name = "NetAmountLabel04"
        Me.NetAmountLabel04.AutoSize = False
        Me.NetAmountLabel04.Size = New System.Drawing.Size(220, 20)
        'NetAmountLabel05
        Me.NetAmountLabel05.Location = New System.Drawing.Point(232, 84)
        Me.NetAmountLabel05.Name = "NetAmountLabel05"
        Me.NetAmountLabel05.AutoSize = False
        Me.NetAmountLabel05.Size = New System.Drawing.Size(220, 20)
        'NetAmountLabel06
        Me.NetAmountLabel06.Location = New System.Drawing.Point(458, 84)
        Me.NetAmountLabel06.Name = "NetAmountLabel06"
        Me.NetAmountLabel06.AutoSize = False
        Me.NetAmountLabel06.Size = New System.Drawing.Size(220, 20)
        'NetAmountLabel07
        Me.NetAmountLabel07.Location = New System.Drawing.Point(684, 84)
        Me.NetAmountLabel07.Name = "NetAmountLabel07"
        Me.NetAmountLabel07.AutoSize = False
        Me.NetAmountLabel07.Size = New System.Drawing.Size(220, 20)
        'NetAmountLabel08
        Me.NetAmountLabel08.Location = New System.Drawing.Point(910, 84)
        Me.NetAmountLabel08.Name = "NetAmountLabel08"
        Me.NetAmountLabel08.AutoSize = False
        Me.NetAmountLabel08.Size = New System.Drawing.Size(220, 20)
        'NetAmountLabel09
        Me.NetAmountLabel09.Location = New System.Drawing.Point(6, 110)
        Me.NetAmountLabel09.Name = "NetAmountLabel09"
        Me.NetAmountLabel09.AutoSize = False
        Me.NetAmountLabel09.Size = New System.Drawing.Size(220, 20)
        'NetAmountLabel10
        Me.NetAmountLabel10.Location = New System.Drawing.Point(232, 110)
        Me.NetAmountLabel10.Name = "NetAmountLabel10"
        Me.NetAmountLabel10.AutoSize = False
        Me.NetAmountLabel10.Size = New System.Drawing.Size(220, 20)
        'NetAmountLabel11
        Me.NetAmountLabel11.Location = New System.Drawing.Point(458, 110)
        Me.NetAmountLabel11.Name = "NetAmountLabel11"
        Me.NetAmountLabel11.AutoSize = False
        Me.NetAmountLabel11.Size = New System.Drawing.Size(220, 20)
        'NetAmountLabel12
        Me.NetAmountLabel12.Location = New System.Drawing.Point(684, 110)
        Me.NetAmountLabel12.Name = "NetAmountLabel12"
        Me.NetAmountLabel12.AutoSize = False
        Me.NetAmountLabel12.Size = New System.Drawing.Size(220, 20)
        'KryptonLabel448
        Me.KryptonLabel448.Name = "KryptonLabel448"
        Me.KryptonLabel448.Visible = False
        'NetAmountLabel13
        Me.NetAmountLabel13.Location = New System.Drawing.Point(910, 110)
        Me.NetAmountLabel13.Name = "NetAmountLabel13"
        Me.NetAmountLabel13.AutoSize = False
        Me.NetAmountLabel13.Size = New System.Drawing.Size(220, 20)
        'GrossAmountLabel13
        Me.GrossAmountLabel13.Location = New System.Drawing.Point(6, 136)
        Me.GrossAmountLabel13.Name = "GrossAmountLabel13"
        Me.GrossAmountLabel13.AutoSize = False
        Me.GrossAmountLabel13.Size = New System.Drawing.Size(220, 20)
        'KryptonLabel451
        Me.KryptonLabel451.Name = "KryptonLabel451"
        Me.KryptonLabel451.Visible = False
        'KryptonLabel452
        Me.KryptonLabel452.Name = "KryptonLabel452"
        Me.KryptonLabel452.Visible = False
        'RowCheckBox01
        Me.RowCheckBox01.Location = New System.Drawing.Point(232, 136)
        Me.RowCheckBox01.Name = "RowCheckBox01"
        Me.RowCheckBox01.Text = "Jan"
        'RowCheckBox02
        Me.RowCheckBox02.Location = New System.Drawing.Point(287, 136)
        Me.RowCheckBox02.Name = "RowCheckBox02"
        Me.RowCheckBox02.Text = "Feb"
        'RowCheckBox03
        Me.RowCheckBox03.Location = New System.Drawing.Point(342, 136)
        Me.RowCheckBox03.Name = "RowCheckBox03"
        Me.RowCheckBox03.Text = "Mär"
        'RowCheckBox04
        Me.RowCheckBox04.Location = New System.Drawing.Point(397, 136)
        Me.RowCheckBox04.Name = "RowCheckBox04"
        Me.RowCheckBox04.Text = "Apr"
        'RowCheckBox05
        Me.RowCheckBox05.Location = New System.Drawing.Point(452, 136)
        Me.RowCheckBox05.Name = "RowCheckBox05"
        Me.RowCheckBox05.Text = "Mai"
        'RowCheckBox06
        Me.RowCheckBox06.Location = New System.Drawing.Point(507, 136)
        Me.RowCheckBox06.Name = "RowCheckBox06"
        Me.RowCheckBox06.Text = "Jun"
        'RowCheckBox07
        Me.RowCheckBox07.Location = New System.Drawing.Point(562, 136)
        Me.RowCheckBox07.Name = "RowCheckBox07"
        Me.RowCheckBox07.Text = "Jul"
        'RowCheckBox08
        Me.RowCheckBox08.Location = New System.Drawing.Point(617, 136)
        Me.RowCheckBox08.Name = "RowCheckBox08"
        Me.RowCheckBox08.Text = "Aug"
        'RowCheckBox09
        Me.RowCheckBox09.Location = New System.Drawing.Point(672, 136)
        Me.RowCheckBox09.Name = "RowCheckBox09"
        Me.RowCheckBox09.Text = "Sep"
        'RowCheckBox10
        Me.RowCheckBox10.Location = New System.Drawing.Point(727, 136)
        Me.RowCheckBox10.Name = "RowCheckBox10"
        Me.RowCheckBox10.Text = "Okt"
        'RowCheckBox11
        Me.RowCheckBox11.Location = New System.Drawing.Point(782, 136)
        Me.RowCheckBox11.Name = "RowCheckBox11"
        Me.RowCheckBox11.Text = "Nov"
        'RowCheckBox12
        Me.RowCheckBox12.Location = New System.Drawing.Point(837, 136)
        Me.RowCheckBox12.Name = "RowCheckBox12"
        Me.RowCheckBox12.Text = "Dez"
        Me.KryptonGroupBox66.ResumeLayout(False)
        Me.KryptonGroupBox66.PerformLayout()
        Me.KryptonGroupBox65.ResumeLayout(False)
        Me.KryptonGroupBox65.PerformLayout()
        Me.KryptonPage65.ResumeLayout(False)
        Me.KryptonPage65.PerformLayout()
    End Sub
End Class
