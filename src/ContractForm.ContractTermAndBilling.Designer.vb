Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents OptionCheckBox12 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents OptionCheckBox11 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents OptionCheckBox102 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents OptionCheckBox09 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents OptionCheckBox08 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents OptionCheckBox072 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents OptionCheckBox062 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents OptionCheckBox052 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonLabel140 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel138 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents vertragrechnungslegungscombo As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents NetValueLabel10 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents NetValueLabel09 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents NetValueLabel08 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents NetValueLabel07 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents NetValueLabel12 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents NetValueLabel11 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents NetValueLabel03 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents NetValueLabel02 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents NetValueLabel06 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents NetValueLabel05 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents NetValueLabel04 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents NetValueLabel01 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel146 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents NetValueLabel13 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents rlbruttobox13 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents rlbruttobox10 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents rlbruttobox09 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents rlbruttobox08 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents rlbruttobox07 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents rlbruttobox12 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents rlbruttobox11 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents rlbruttobox03 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents rlbruttobox02 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents rlbruttobox06 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents rlbruttobox05 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents rlbruttobox04 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents rlbruttobox01 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel144 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents vertraglaufzeitgruppecombo As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents vertraglaufzeitdauercombo As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents KryptonLabel145 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel152 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents vertragbeginnjahrcombo As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents vertragbeginnmonatcombo As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents KryptonLabel151 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents vertragpauselabel As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents vertragautoverlaengerunglabel As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents vertragartikelmrabattbox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents artikelaltartikelgruppenmrabattcb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents vertragrgbeilscb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents vertraglsradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents vertragrgradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents vertragaktivbox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonGroupBox29 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents vertraggekuendigtcb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonGroupBox30 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents artikelaltartikelgruppenarabattcb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column13 As ComponentFactory.Krypton.Toolkit.KryptonDataGridViewCheckBoxColumn
    Friend WithEvents Column14 As ComponentFactory.Krypton.Toolkit.KryptonDataGridViewCheckBoxColumn
    Friend WithEvents KryptonPage25 As ComponentFactory.Krypton.Navigator.KryptonPage

    Private Sub InitializeKryptonPage24()
        Me.KryptonPage24.SuspendLayout()
        'KryptonPage24
        Me.KryptonPage24.Controls.Add(Me.KryptonLabel144)
        Me.KryptonPage24.Controls.Add(Me.vertraglaufzeitgruppecombo)
        Me.KryptonPage24.Controls.Add(Me.vertraglaufzeitdauercombo)
        Me.KryptonPage24.Controls.Add(Me.KryptonLabel145)
        Me.KryptonPage24.Controls.Add(Me.KryptonLabel152)
        Me.KryptonPage24.Controls.Add(Me.vertragbeginnjahrcombo)
        Me.KryptonPage24.Controls.Add(Me.vertragbeginnmonatcombo)
        Me.KryptonPage24.Controls.Add(Me.KryptonLabel151)
        Me.KryptonPage24.Controls.Add(Me.vertragpauselabel)
        Me.KryptonPage24.Controls.Add(Me.vertragautoverlaengerunglabel)
        Me.KryptonPage24.Controls.Add(Me.vertraggekuendigtcb)
        Me.KryptonPage24.Name = "KryptonPage24"
        Me.KryptonPage24.Text = "Laufzeit"
        'KryptonLabel144
        Me.KryptonLabel144.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel144.Name = "KryptonLabel144"
        Me.KryptonLabel144.Text = "Laufzeitgruppe"
        'vertraglaufzeitgruppecombo
        Me.vertraglaufzeitgruppecombo.Location = New System.Drawing.Point(114, 6)
        Me.vertraglaufzeitgruppecombo.Name = "vertraglaufzeitgruppecombo"
        Me.vertraglaufzeitgruppecombo.Size = New System.Drawing.Size(170, 21)
        Me.vertraglaufzeitgruppecombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        'vertraglaufzeitdauercombo
        Me.vertraglaufzeitdauercombo.Location = New System.Drawing.Point(398, 6)
        Me.vertraglaufzeitdauercombo.Name = "vertraglaufzeitdauercombo"
        Me.vertraglaufzeitdauercombo.Size = New System.Drawing.Size(170, 21)
        Me.vertraglaufzeitdauercombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.vertraglaufzeitdauercombo.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50", "51", "52", "53", "54", "55", "56", "57", "58", "59", "60"})
        'KryptonLabel145
        Me.KryptonLabel145.Location = New System.Drawing.Point(290, 9)
        Me.KryptonLabel145.Name = "KryptonLabel145"
        Me.KryptonLabel145.Text = "Dauer (Monate)"
        'KryptonLabel152
        Me.KryptonLabel152.Location = New System.Drawing.Point(574, 9)
        Me.KryptonLabel152.Name = "KryptonLabel152"
        Me.KryptonLabel152.Text = "Beginn Jahr"
        'vertragbeginnjahrcombo
        Me.vertragbeginnjahrcombo.Location = New System.Drawing.Point(682, 6)
        Me.vertragbeginnjahrcombo.Name = "vertragbeginnjahrcombo"
        Me.vertragbeginnjahrcombo.Size = New System.Drawing.Size(170, 21)
        Me.vertragbeginnjahrcombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        'vertragbeginnmonatcombo
        Me.vertragbeginnmonatcombo.Location = New System.Drawing.Point(966, 6)
        Me.vertragbeginnmonatcombo.Name = "vertragbeginnmonatcombo"
        Me.vertragbeginnmonatcombo.Size = New System.Drawing.Size(170, 21)
        Me.vertragbeginnmonatcombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.vertragbeginnmonatcombo.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12"})
        'KryptonLabel151
        Me.KryptonLabel151.Location = New System.Drawing.Point(858, 9)
        Me.KryptonLabel151.Name = "KryptonLabel151"
        Me.KryptonLabel151.Text = "Beginn Monat"
        'vertragpauselabel
        Me.vertragpauselabel.Location = New System.Drawing.Point(6, 33)
        Me.vertragpauselabel.Name = "vertragpauselabel"
        Me.vertragpauselabel.AutoSize = False
        Me.vertragpauselabel.Size = New System.Drawing.Size(150, 20)
        'vertragautoverlaengerunglabel
        Me.vertragautoverlaengerunglabel.Location = New System.Drawing.Point(162, 33)
        Me.vertragautoverlaengerunglabel.Name = "vertragautoverlaengerunglabel"
        Me.vertragautoverlaengerunglabel.AutoSize = False
        Me.vertragautoverlaengerunglabel.Size = New System.Drawing.Size(150, 20)
        'vertraggekuendigtcb
        Me.vertraggekuendigtcb.Location = New System.Drawing.Point(318, 33)
        Me.vertraggekuendigtcb.Name = "vertraggekuendigtcb"
        Me.vertraggekuendigtcb.Text = "gekündigt"
        Me.KryptonPage24.ResumeLayout(False)
        Me.KryptonPage24.PerformLayout()
    End Sub

    Private Sub InitializeKryptonPage26()
        Me.KryptonPage26.SuspendLayout()
        Me.KryptonGroupBox29.SuspendLayout()
        Me.KryptonGroupBox30.SuspendLayout()
        'KryptonPage26
        Me.KryptonPage26.Controls.Add(Me.PrintHeaderCheckBox)
        Me.KryptonPage26.Controls.Add(Me.PrintItemsCheckBox)
        Me.KryptonPage26.Controls.Add(Me.PrintTermsCheckBox)
        Me.KryptonPage26.Controls.Add(Me.PrintSignatureCheckBox)
        Me.KryptonPage26.Controls.Add(Me.OptionCheckBox052)
        Me.KryptonPage26.Controls.Add(Me.OptionCheckBox062)
        Me.KryptonPage26.Controls.Add(Me.OptionCheckBox072)
        Me.KryptonPage26.Controls.Add(Me.OptionCheckBox08)
        Me.KryptonPage26.Controls.Add(Me.OptionCheckBox09)
        Me.KryptonPage26.Controls.Add(Me.OptionCheckBox102)
        Me.KryptonPage26.Controls.Add(Me.OptionCheckBox11)
        Me.KryptonPage26.Controls.Add(Me.OptionCheckBox12)
        Me.KryptonPage26.Controls.Add(Me.NetValueLabel01)
        Me.KryptonPage26.Controls.Add(Me.NetValueLabel02)
        Me.KryptonPage26.Controls.Add(Me.NetValueLabel03)
        Me.KryptonPage26.Controls.Add(Me.NetValueLabel04)
        Me.KryptonPage26.Controls.Add(Me.NetValueLabel05)
        Me.KryptonPage26.Controls.Add(Me.NetValueLabel06)
        Me.KryptonPage26.Controls.Add(Me.NetValueLabel07)
        Me.KryptonPage26.Controls.Add(Me.NetValueLabel08)
        Me.KryptonPage26.Controls.Add(Me.NetValueLabel09)
        Me.KryptonPage26.Controls.Add(Me.NetValueLabel10)
        Me.KryptonPage26.Controls.Add(Me.NetValueLabel11)
        Me.KryptonPage26.Controls.Add(Me.NetValueLabel12)
        Me.KryptonPage26.Controls.Add(Me.NetValueLabel13)
        Me.KryptonPage26.Controls.Add(Me.rlbruttobox01)
        Me.KryptonPage26.Controls.Add(Me.rlbruttobox02)
        Me.KryptonPage26.Controls.Add(Me.rlbruttobox03)
        Me.KryptonPage26.Controls.Add(Me.rlbruttobox04)
        Me.KryptonPage26.Controls.Add(Me.rlbruttobox05)
        Me.KryptonPage26.Controls.Add(Me.rlbruttobox06)
        Me.KryptonPage26.Controls.Add(Me.rlbruttobox07)
        Me.KryptonPage26.Controls.Add(Me.rlbruttobox08)
        Me.KryptonPage26.Controls.Add(Me.rlbruttobox09)
        Me.KryptonPage26.Controls.Add(Me.rlbruttobox10)
        Me.KryptonPage26.Controls.Add(Me.rlbruttobox11)
        Me.KryptonPage26.Controls.Add(Me.rlbruttobox12)
        Me.KryptonPage26.Controls.Add(Me.rlbruttobox13)
        Me.KryptonPage26.Controls.Add(Me.KryptonLabel140)
        Me.KryptonPage26.Controls.Add(Me.KryptonLabel138)
        Me.KryptonPage26.Controls.Add(Me.vertragrechnungslegungscombo)
        Me.KryptonPage26.Controls.Add(Me.KryptonLabel146)
        Me.KryptonPage26.Controls.Add(Me.KryptonGroupBox29)
        Me.KryptonPage26.Controls.Add(Me.KryptonGroupBox30)
        Me.KryptonPage26.Name = "KryptonPage26"
        Me.KryptonPage26.Text = "Rechnungslegung"
        'PrintHeaderCheckBox
        Me.PrintHeaderCheckBox.Location = New System.Drawing.Point(6, 6)
        Me.PrintHeaderCheckBox.Name = "PrintHeaderCheckBox"
        Me.PrintHeaderCheckBox.Text = "Jan"
        'PrintItemsCheckBox
        Me.PrintItemsCheckBox.Location = New System.Drawing.Point(61, 6)
        Me.PrintItemsCheckBox.Name = "PrintItemsCheckBox"
        Me.PrintItemsCheckBox.Text = "Feb"
        'PrintTermsCheckBox
        Me.PrintTermsCheckBox.Location = New System.Drawing.Point(116, 6)
        Me.PrintTermsCheckBox.Name = "PrintTermsCheckBox"
        Me.PrintTermsCheckBox.Text = "Mär"
        'PrintSignatureCheckBox
        Me.PrintSignatureCheckBox.Location = New System.Drawing.Point(171, 6)
        Me.PrintSignatureCheckBox.Name = "PrintSignatureCheckBox"
        Me.PrintSignatureCheckBox.Text = "Apr"
        'OptionCheckBox052
        Me.OptionCheckBox052.Location = New System.Drawing.Point(226, 6)
        Me.OptionCheckBox052.Name = "OptionCheckBox052"
        Me.OptionCheckBox052.Text = "Mai"
        'OptionCheckBox062
        Me.OptionCheckBox062.Location = New System.Drawing.Point(281, 6)
        Me.OptionCheckBox062.Name = "OptionCheckBox062"
        Me.OptionCheckBox062.Text = "Jun"
        'OptionCheckBox072
        Me.OptionCheckBox072.Location = New System.Drawing.Point(336, 6)
        Me.OptionCheckBox072.Name = "OptionCheckBox072"
        Me.OptionCheckBox072.Text = "Jul"
        'OptionCheckBox08
        Me.OptionCheckBox08.Location = New System.Drawing.Point(391, 6)
        Me.OptionCheckBox08.Name = "OptionCheckBox08"
        Me.OptionCheckBox08.Text = "Aug"
        'OptionCheckBox09
        Me.OptionCheckBox09.Location = New System.Drawing.Point(446, 6)
        Me.OptionCheckBox09.Name = "OptionCheckBox09"
        Me.OptionCheckBox09.Text = "Sep"
        'OptionCheckBox102
        Me.OptionCheckBox102.Location = New System.Drawing.Point(501, 6)
        Me.OptionCheckBox102.Name = "OptionCheckBox102"
        Me.OptionCheckBox102.Text = "Okt"
        'OptionCheckBox11
        Me.OptionCheckBox11.Location = New System.Drawing.Point(556, 6)
        Me.OptionCheckBox11.Name = "OptionCheckBox11"
        Me.OptionCheckBox11.Text = "Nov"
        'OptionCheckBox12
        Me.OptionCheckBox12.Location = New System.Drawing.Point(611, 6)
        Me.OptionCheckBox12.Name = "OptionCheckBox12"
        Me.OptionCheckBox12.Text = "Dez"
        'NetValueLabel01
        Me.NetValueLabel01.Location = New System.Drawing.Point(666, 6)
        Me.NetValueLabel01.Name = "NetValueLabel01"
        Me.NetValueLabel01.AutoSize = False
        Me.NetValueLabel01.Size = New System.Drawing.Size(220, 20)
        'NetValueLabel02
        Me.NetValueLabel02.Location = New System.Drawing.Point(892, 6)
        Me.NetValueLabel02.Name = "NetValueLabel02"
        Me.NetValueLabel02.AutoSize = False
        Me.NetValueLabel02.Size = New System.Drawing.Size(220, 20)
        'NetValueLabel03
        Me.NetValueLabel03.Location = New System.Drawing.Point(6, 34)
        Me.NetValueLabel03.Name = "NetValueLabel03"
        Me.NetValueLabel03.AutoSize = False
        Me.NetValueLabel03.Size = New System.Drawing.Size(220, 20)
        'NetValueLabel04
        Me.NetValueLabel04.Location = New System.Drawing.Point(232, 34)
        Me.NetValueLabel04.Name = "NetValueLabel04"
        Me.NetValueLabel04.AutoSize = False
        Me.NetValueLabel04.Size = New System.Drawing.Size(220, 20)
        'NetValueLabel05
        Me.NetValueLabel05.Location = New System.Drawing.Point(458, 34)
        Me.NetValueLabel05.Name = "NetValueLabel05"
        Me.NetValueLabel05.AutoSize = False
        Me.NetValueLabel05.Size = New System.Drawing.Size(220, 20)
        'NetValueLabel06
        Me.NetValueLabel06.Location = New System.Drawing.Point(684, 34)
        Me.NetValueLabel06.Name = "NetValueLabel06"
        Me.NetValueLabel06.AutoSize = False
        Me.NetValueLabel06.Size = New System.Drawing.Size(220, 20)
        'NetValueLabel07
        Me.NetValueLabel07.Location = New System.Drawing.Point(910, 34)
        Me.NetValueLabel07.Name = "NetValueLabel07"
        Me.NetValueLabel07.AutoSize = False
        Me.NetValueLabel07.Size = New System.Drawing.Size(220, 20)
        'NetValueLabel08
        Me.NetValueLabel08.Location = New System.Drawing.Point(6, 60)
        Me.NetValueLabel08.Name = "NetValueLabel08"
        Me.NetValueLabel08.AutoSize = False
        Me.NetValueLabel08.Size = New System.Drawing.Size(220, 20)
        'NetValueLabel09
        Me.NetValueLabel09.Location = New System.Drawing.Point(232, 60)
        Me.NetValueLabel09.Name = "NetValueLabel09"
        Me.NetValueLabel09.AutoSize = False
        Me.NetValueLabel09.Size = New System.Drawing.Size(220, 20)
        'NetValueLabel10
        Me.NetValueLabel10.Location = New System.Drawing.Point(458, 60)
        Me.NetValueLabel10.Name = "NetValueLabel10"
        Me.NetValueLabel10.AutoSize = False
        Me.NetValueLabel10.Size = New System.Drawing.Size(220, 20)
        'NetValueLabel11
        Me.NetValueLabel11.Location = New System.Drawing.Point(684, 60)
        Me.NetValueLabel11.Name = "NetValueLabel11"
        Me.NetValueLabel11.AutoSize = False
        Me.NetValueLabel11.Size = New System.Drawing.Size(220, 20)
        'NetValueLabel12
        Me.NetValueLabel12.Location = New System.Drawing.Point(910, 60)
        Me.NetValueLabel12.Name = "NetValueLabel12"
        Me.NetValueLabel12.AutoSize = False
        Me.NetValueLabel12.Size = New System.Drawing.Size(220, 20)
        'NetValueLabel13
        Me.NetValueLabel13.Location = New System.Drawing.Point(6, 86)
        Me.NetValueLabel13.Name = "NetValueLabel13"
        Me.NetValueLabel13.AutoSize = False
        Me.NetValueLabel13.Size = New System.Drawing.Size(220, 20)
        'rlbruttobox01
        Me.rlbruttobox01.Location = New System.Drawing.Point(232, 86)
        Me.rlbruttobox01.Name = "rlbruttobox01"
        Me.rlbruttobox01.AutoSize = False
        Me.rlbruttobox01.Size = New System.Drawing.Size(150, 20)
        'rlbruttobox02
        Me.rlbruttobox02.Location = New System.Drawing.Point(388, 86)
        Me.rlbruttobox02.Name = "rlbruttobox02"
        Me.rlbruttobox02.AutoSize = False
        Me.rlbruttobox02.Size = New System.Drawing.Size(150, 20)
        'rlbruttobox03
        Me.rlbruttobox03.Location = New System.Drawing.Point(544, 86)
        Me.rlbruttobox03.Name = "rlbruttobox03"
        Me.rlbruttobox03.AutoSize = False
        Me.rlbruttobox03.Size = New System.Drawing.Size(150, 20)
        'rlbruttobox04
        Me.rlbruttobox04.Location = New System.Drawing.Point(700, 86)
        Me.rlbruttobox04.Name = "rlbruttobox04"
        Me.rlbruttobox04.AutoSize = False
        Me.rlbruttobox04.Size = New System.Drawing.Size(150, 20)
        'rlbruttobox05
        Me.rlbruttobox05.Location = New System.Drawing.Point(856, 86)
        Me.rlbruttobox05.Name = "rlbruttobox05"
        Me.rlbruttobox05.AutoSize = False
        Me.rlbruttobox05.Size = New System.Drawing.Size(150, 20)
        'rlbruttobox06
        Me.rlbruttobox06.Location = New System.Drawing.Point(1012, 86)
        Me.rlbruttobox06.Name = "rlbruttobox06"
        Me.rlbruttobox06.AutoSize = False
        Me.rlbruttobox06.Size = New System.Drawing.Size(150, 20)
        'rlbruttobox07
        Me.rlbruttobox07.Location = New System.Drawing.Point(6, 112)
        Me.rlbruttobox07.Name = "rlbruttobox07"
        Me.rlbruttobox07.AutoSize = False
        Me.rlbruttobox07.Size = New System.Drawing.Size(150, 20)
        'rlbruttobox08
        Me.rlbruttobox08.Location = New System.Drawing.Point(162, 112)
        Me.rlbruttobox08.Name = "rlbruttobox08"
        Me.rlbruttobox08.AutoSize = False
        Me.rlbruttobox08.Size = New System.Drawing.Size(150, 20)
        'rlbruttobox09
        Me.rlbruttobox09.Location = New System.Drawing.Point(318, 112)
        Me.rlbruttobox09.Name = "rlbruttobox09"
        Me.rlbruttobox09.AutoSize = False
        Me.rlbruttobox09.Size = New System.Drawing.Size(150, 20)
        'rlbruttobox10
        Me.rlbruttobox10.Location = New System.Drawing.Point(474, 112)
        Me.rlbruttobox10.Name = "rlbruttobox10"
        Me.rlbruttobox10.AutoSize = False
        Me.rlbruttobox10.Size = New System.Drawing.Size(150, 20)
        'rlbruttobox11
        Me.rlbruttobox11.Location = New System.Drawing.Point(630, 112)
        Me.rlbruttobox11.Name = "rlbruttobox11"
        Me.rlbruttobox11.AutoSize = False
        Me.rlbruttobox11.Size = New System.Drawing.Size(150, 20)
        'rlbruttobox12
        Me.rlbruttobox12.Location = New System.Drawing.Point(786, 112)
        Me.rlbruttobox12.Name = "rlbruttobox12"
        Me.rlbruttobox12.AutoSize = False
        Me.rlbruttobox12.Size = New System.Drawing.Size(150, 20)
        'rlbruttobox13
        Me.rlbruttobox13.Location = New System.Drawing.Point(942, 112)
        Me.rlbruttobox13.Name = "rlbruttobox13"
        Me.rlbruttobox13.AutoSize = False
        Me.rlbruttobox13.Size = New System.Drawing.Size(150, 20)
        'KryptonLabel140
        Me.KryptonLabel140.Location = New System.Drawing.Point(6, 141)
        Me.KryptonLabel140.Name = "KryptonLabel140"
        Me.KryptonLabel140.Text = "Rechnungslegung"
        'KryptonLabel138
        Me.KryptonLabel138.Name = "KryptonLabel138"
        Me.KryptonLabel138.Visible = False
        'vertragrechnungslegungscombo
        Me.vertragrechnungslegungscombo.Location = New System.Drawing.Point(121, 138)
        Me.vertragrechnungslegungscombo.Name = "vertragrechnungslegungscombo"
        Me.vertragrechnungslegungscombo.Size = New System.Drawing.Size(170, 21)
        Me.vertragrechnungslegungscombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.vertragrechnungslegungscombo.Items.AddRange(New Object() {"monatlich", "vierteljährlich", "halbjährlich", "jährlich"})
        'KryptonLabel146
        Me.KryptonLabel146.Name = "KryptonLabel146"
        Me.KryptonLabel146.Visible = False
        'KryptonGroupBox29
        Me.KryptonGroupBox29.Panel.Controls.Add(Me.vertragrgbeilscb)
        Me.KryptonGroupBox29.Panel.Controls.Add(Me.vertraglsradio)
        Me.KryptonGroupBox29.Panel.Controls.Add(Me.vertragrgradio)
        Me.KryptonGroupBox29.Panel.Controls.Add(Me.vertraglieferscheincb)
        Me.KryptonGroupBox29.Location = New System.Drawing.Point(6, 165)
        Me.KryptonGroupBox29.Name = "KryptonGroupBox29"
        Me.KryptonGroupBox29.Size = New System.Drawing.Size(495, 66)
        Me.KryptonGroupBox29.Values.Heading = "Versandart"
        'vertragrgbeilscb
        Me.vertragrgbeilscb.Location = New System.Drawing.Point(6, 6)
        Me.vertragrgbeilscb.Name = "vertragrgbeilscb"
        Me.vertragrgbeilscb.Text = "Rechnung beilegen"
        'vertraglsradio
        Me.vertraglsradio.Location = New System.Drawing.Point(159, 6)
        Me.vertraglsradio.Name = "vertraglsradio"
        Me.vertraglsradio.AutoSize = False
        Me.vertraglsradio.Size = New System.Drawing.Size(112, 22)
        Me.vertraglsradio.Text = "Lieferschein"
        'vertragrgradio
        Me.vertragrgradio.Location = New System.Drawing.Point(277, 6)
        Me.vertragrgradio.Name = "vertragrgradio"
        Me.vertragrgradio.AutoSize = False
        Me.vertragrgradio.Size = New System.Drawing.Size(84, 22)
        Me.vertragrgradio.Text = "Rechnung"
        'vertraglieferscheincb
        Me.vertraglieferscheincb.Location = New System.Drawing.Point(367, 6)
        Me.vertraglieferscheincb.Name = "vertraglieferscheincb"
        Me.vertraglieferscheincb.Text = "Lieferschein"
        'KryptonGroupBox30
        Me.KryptonGroupBox30.Panel.Controls.Add(Me.vertragskontolab)
        Me.KryptonGroupBox30.Panel.Controls.Add(Me.vertragskontotb)
        Me.KryptonGroupBox30.Panel.Controls.Add(Me.vertragskontocb)
        Me.KryptonGroupBox30.Location = New System.Drawing.Point(507, 165)
        Me.KryptonGroupBox30.Name = "KryptonGroupBox30"
        Me.KryptonGroupBox30.Size = New System.Drawing.Size(296, 66)
        Me.KryptonGroupBox30.Values.Heading = "Konto"
        'vertragskontolab
        Me.vertragskontolab.Location = New System.Drawing.Point(6, 9)
        Me.vertragskontolab.Name = "vertragskontolab"
        Me.vertragskontolab.Text = "Konto"
        'vertragskontotb
        Me.vertragskontotb.Location = New System.Drawing.Point(51, 6)
        Me.vertragskontotb.Name = "vertragskontotb"
        Me.vertragskontotb.Size = New System.Drawing.Size(160, 20)
        'vertragskontocb
        Me.vertragskontocb.Location = New System.Drawing.Point(217, 6)
        Me.vertragskontocb.Name = "vertragskontocb"
        Me.vertragskontocb.Text = "Konto"
        Me.KryptonGroupBox30.ResumeLayout(False)
        Me.KryptonGroupBox30.PerformLayout()
        Me.KryptonGroupBox29.ResumeLayout(False)
        Me.KryptonGroupBox29.PerformLayout()
        Me.KryptonPage26.ResumeLayout(False)
        Me.KryptonPage26.PerformLayout()
    End Sub
End Class
