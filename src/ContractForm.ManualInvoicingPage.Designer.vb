Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents autofakposlab9 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents autofakposlab11 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents autofakposlab16 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents autofakpostb7 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents autofakposlab15 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents autofakposdelbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton72 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents autofakposlab1 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents autofakposartikelcombo As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents autofakposlab3 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents autofakpostb9 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents autofakposlab2 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents autofakpostb8 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonButton74 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton75 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton76 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents autofakpospb As System.Windows.Forms.PictureBox
    Friend WithEvents manfaknavigator As ComponentFactory.Krypton.Navigator.KryptonNavigator
    Friend WithEvents KryptonPage36 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonPage37 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents fakrgmangrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents KryptonGroupBox42 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents manfakskontolab1 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents manfakskontolab3 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents manfakskontoprozenttb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents manfakskontoradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents manfaknoskontoradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents manfakskontolab2 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents manfakskontotagetb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonGroupBox43 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents manfakbankdatenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents RuleCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents manfaklsradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents manfakrgradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents manfakinhaberlab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents manfakinhabertb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents manfakbanklab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents manfakbanktb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents manfakblzlab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents BankCodeTextBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents manfakktonrlab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents manfakktotb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonGroupBox44 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents KryptonLabel229 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents manfakrgpicker5 As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents KryptonLabel230 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents manfakrgpicker4 As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents KryptonLabel231 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents manfakrgpicker3 As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents KryptonLabel232 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents manfakrgpicker2 As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents KryptonLabel233 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents manfakrgpicker1 As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents KryptonGroupBox45 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents CustomerNumberLabel2 As ComponentFactory.Krypton.Toolkit.KryptonLabel

    Private Sub CreateFakturierpanel()
        Me.fakturierpanel = New ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup()
        Me.KryptonNavigator8 = New ComponentFactory.Krypton.Navigator.KryptonNavigator()
        Me.fakvertragswesenpage = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonButton64 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton65 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton66 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton67 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.fakrgautogrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.autofaknavigator = New ComponentFactory.Krypton.Navigator.KryptonNavigator()
        Me.KryptonPage33 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonButton68 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonGroupBox37 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.KryptonButton69 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.autofakortlab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.autofakanschriftlab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.autofakvornamlab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.autofaknamlab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.AutoInvoicingCustomerNumberLabel = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonGroupBox38 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.KryptonButton70 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonLabel186 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel191 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.autofakrgpicker1 = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.KryptonLabel190 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.autofakrgpicker2 = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.KryptonLabel189 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.autofakrgpicker3 = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.KryptonLabel188 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.autofakrgpicker4 = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.autofakrgpicker5 = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.KryptonGroupBox39 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.autofakinhaberlab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.autofakinhabertb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.autofakbanklab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.autofakbanktb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.autofakblzlab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.BankCodeBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.autofakktonrlab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.AccountNumberBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.DirectDebitCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.autofaklsradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.autofakrgradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.autofakbankdatenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonGroupBox41 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.autofakskontolab1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.autofakskontoprozenttb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.autofakskontoradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.autofaknoskontoradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.autofakskontolab2 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.autofakskontotagetb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.autofakskontolab3 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonPage34 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.fakrgautoposgrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.KryptonButton71 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.autofakpostb1 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.autofakposlab1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.autofakposlab2 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.autofakpostb2 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.autofakposlab3 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.autofakpostb3 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.autofakposlab4 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.autofakpostb4 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.autofakposlab5 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.autofakpostb5 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.autofakposlab6 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.autofakposlab7 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.autofakpostb6 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.autofakposlab8 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.autofakposlab9 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.autofakposlab10 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.autofakposlab11 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.autofakposlab12 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.autofakpostb7 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.autofakposlab13 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.autofakposdelbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton72 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.autofakposlab14 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel137 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.autofakposartikelcombo = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.autofakposlab15 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.autofakpostb8 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.autofakposlab16 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel184 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.autofakpostb9 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.autofakpospb = New System.Windows.Forms.PictureBox()
        Me.KryptonLabel185 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.autofakposgruppecombo = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.KryptonPage35 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.autofakbembox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel205 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.autofakfussbox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel203 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.autofakspeichernbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.fakmanuellpage = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.manfaknavigator = New ComponentFactory.Krypton.Navigator.KryptonNavigator()
        Me.KryptonPage36 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonGroupBox42 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.manfakskontolab1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.manfakskontolab2 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.manfakskontoprozenttb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.manfakskontoradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.manfaknoskontoradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.manfakskontolab3 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.manfakskontotagetb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonGroupBox43 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.manfakbankdatenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.RuleCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.manfaklsradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.manfakrgradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.manfakinhaberlab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.manfakinhabertb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.manfakbanklab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.manfakbanktb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.manfakblzlab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.BankCodeTextBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.manfakktonrlab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.manfakktotb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonGroupBox44 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.KryptonLabel229 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.manfakrgpicker1 = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.KryptonLabel230 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.manfakrgpicker2 = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.KryptonLabel231 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.manfakrgpicker3 = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.KryptonLabel232 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.manfakrgpicker4 = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.KryptonLabel233 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.manfakrgpicker5 = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.KryptonGroupBox45 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.CustomerNumberLabel2 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonButton78 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.manfakortlab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.manfakanschriftlab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.manfakvornamlab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.manfaknamlab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonPage37 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.manfakpospb = New System.Windows.Forms.PictureBox()
        Me.manfakposlab1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.manfakpostb1 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.manfakposlab2 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel187 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.manfakpostb2 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.manfakposdelbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.manfakposneubutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.manfakposlab3 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel192 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.manfakposartikelcombo = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.manfakposlab4 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.manfakposlab5 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.manfakposlab6 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.manfakposlab7 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.manfakpostb3 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.manfakposlab8 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.manfakposlab9 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.manfakpostb4 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.manfakposlab10 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.manfakpostb5 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.manfakposlab11 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.manfakposlab12 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.manfakpostb6 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.manfakposlab13 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.manfakpostb7 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.manfakposlab14 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.manfakpostb8 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.manfakposlab15 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.manfakpostb9 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.manfakposlab16 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.fakrgmanposgrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.KryptonButton83 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton84 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.manfakposgruppecombo = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.KryptonPage38 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonLabel255 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.manfakfussbox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel256 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.manfakbembox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.fakrgmangrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.KryptonButton81 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton82 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.manfakspeichernbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.ButtonSpecHeaderGroup15 = New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup()
        Me.DataGridViewTextBoxColumn55 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn56 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn57 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn58 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn59 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KryptonDataGridViewCheckBoxColumn1 = New ComponentFactory.Krypton.Toolkit.KryptonDataGridViewCheckBoxColumn()
        Me.KryptonDataGridViewCheckBoxColumn2 = New ComponentFactory.Krypton.Toolkit.KryptonDataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn60 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    End Sub

    Private Sub InitializeFakmanuellpage()
        Me.fakmanuellpage.SuspendLayout()
        'fakmanuellpage
        Me.fakmanuellpage.Controls.Add(Me.manfaknavigator)
        Me.fakmanuellpage.Controls.Add(Me.fakrgmangrid)
        Me.fakmanuellpage.Controls.Add(Me.KryptonButton81)
        Me.fakmanuellpage.Controls.Add(Me.KryptonButton82)
        Me.fakmanuellpage.Controls.Add(Me.manfakspeichernbutton)
        Me.fakmanuellpage.Name = "fakmanuellpage"
        Me.fakmanuellpage.Text = "Manuelle Rechnungen"
        'manfaknavigator
        Me.manfaknavigator.Pages.AddRange(New ComponentFactory.Krypton.Navigator.KryptonPage() {Me.KryptonPage36, Me.KryptonPage37, Me.KryptonPage38})
        Me.manfaknavigator.Location = New System.Drawing.Point(6, 234)
        Me.manfaknavigator.Name = "manfaknavigator"
        Me.manfaknavigator.Size = New System.Drawing.Size(1194, 406)
        'fakrgmangrid
        Me.fakrgmangrid.Location = New System.Drawing.Point(6, 38)
        Me.fakrgmangrid.Name = "fakrgmangrid"
        Me.fakrgmangrid.Size = New System.Drawing.Size(1194, 190)
        Me.fakrgmangrid.AllowUserToAddRows = False
        Me.fakrgmangrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn55, Me.DataGridViewTextBoxColumn56, Me.DataGridViewTextBoxColumn57, Me.DataGridViewTextBoxColumn58, Me.DataGridViewTextBoxColumn59, Me.KryptonDataGridViewCheckBoxColumn1, Me.KryptonDataGridViewCheckBoxColumn2, Me.DataGridViewTextBoxColumn60})
        Me.fakrgmangrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'DataGridViewTextBoxColumn55
        Me.DataGridViewTextBoxColumn55.HeaderText = " "
        Me.DataGridViewTextBoxColumn55.Name = "DataGridViewTextBoxColumn55"
        'DataGridViewTextBoxColumn56
        Me.DataGridViewTextBoxColumn56.HeaderText = "Vorname"
        Me.DataGridViewTextBoxColumn56.Name = "DataGridViewTextBoxColumn56"
        'DataGridViewTextBoxColumn57
        Me.DataGridViewTextBoxColumn57.HeaderText = "Adresse"
        Me.DataGridViewTextBoxColumn57.Name = "DataGridViewTextBoxColumn57"
        'DataGridViewTextBoxColumn58
        Me.DataGridViewTextBoxColumn58.HeaderText = " "
        Me.DataGridViewTextBoxColumn58.Name = "DataGridViewTextBoxColumn58"
        'DataGridViewTextBoxColumn59
        Me.DataGridViewTextBoxColumn59.HeaderText = " "
        Me.DataGridViewTextBoxColumn59.Name = "DataGridViewTextBoxColumn59"
        'KryptonDataGridViewCheckBoxColumn1
        Me.KryptonDataGridViewCheckBoxColumn1.HeaderText = " "
        Me.KryptonDataGridViewCheckBoxColumn1.Name = "KryptonDataGridViewCheckBoxColumn1"
        'KryptonDataGridViewCheckBoxColumn2
        Me.KryptonDataGridViewCheckBoxColumn2.HeaderText = " "
        Me.KryptonDataGridViewCheckBoxColumn2.Name = "KryptonDataGridViewCheckBoxColumn2"
        'DataGridViewTextBoxColumn60
        Me.DataGridViewTextBoxColumn60.HeaderText = " "
        Me.DataGridViewTextBoxColumn60.Name = "DataGridViewTextBoxColumn60"
        'KryptonButton81
        Me.KryptonButton81.Location = New System.Drawing.Point(6, 6)
        Me.KryptonButton81.Name = "KryptonButton81"
        Me.KryptonButton81.Size = New System.Drawing.Size(173, 26)
        Me.KryptonButton81.Text = "Markierte abschließen"
        'KryptonButton82
        Me.KryptonButton82.Location = New System.Drawing.Point(185, 6)
        Me.KryptonButton82.Name = "KryptonButton82"
        Me.KryptonButton82.Size = New System.Drawing.Size(138, 26)
        Me.KryptonButton82.Text = "Alle abschließen"
        'manfakspeichernbutton
        Me.manfakspeichernbutton.Location = New System.Drawing.Point(329, 6)
        Me.manfakspeichernbutton.Name = "manfakspeichernbutton"
        Me.manfakspeichernbutton.Size = New System.Drawing.Size(89, 26)
        Me.manfakspeichernbutton.Text = "Speichern"
        Me.fakmanuellpage.ResumeLayout(False)
        Me.fakmanuellpage.PerformLayout()
    End Sub

    Private Sub InitializeKryptonPage36()
        Me.KryptonPage36.SuspendLayout()
        Me.KryptonGroupBox42.SuspendLayout()
        Me.KryptonGroupBox43.SuspendLayout()
        Me.KryptonGroupBox44.SuspendLayout()
        Me.KryptonGroupBox45.SuspendLayout()
        'KryptonPage36
        Me.KryptonPage36.Controls.Add(Me.KryptonGroupBox42)
        Me.KryptonPage36.Controls.Add(Me.KryptonGroupBox43)
        Me.KryptonPage36.Controls.Add(Me.KryptonGroupBox44)
        Me.KryptonPage36.Controls.Add(Me.KryptonGroupBox45)
        Me.KryptonPage36.Name = "KryptonPage36"
        Me.KryptonPage36.Text = "Rechnung"
        'KryptonGroupBox42
        Me.KryptonGroupBox42.Panel.Controls.Add(Me.manfakskontolab1)
        Me.KryptonGroupBox42.Panel.Controls.Add(Me.manfakskontolab2)
        Me.KryptonGroupBox42.Panel.Controls.Add(Me.manfakskontoprozenttb)
        Me.KryptonGroupBox42.Panel.Controls.Add(Me.manfakskontoradio)
        Me.KryptonGroupBox42.Panel.Controls.Add(Me.manfaknoskontoradio)
        Me.KryptonGroupBox42.Panel.Controls.Add(Me.manfakskontolab3)
        Me.KryptonGroupBox42.Panel.Controls.Add(Me.manfakskontotagetb)
        Me.KryptonGroupBox42.Location = New System.Drawing.Point(6, 6)
        Me.KryptonGroupBox42.Name = "KryptonGroupBox42"
        Me.KryptonGroupBox42.Size = New System.Drawing.Size(440, 92)
        Me.KryptonGroupBox42.Values.Heading = "Skonto"
        'manfakskontolab1
        Me.manfakskontolab1.Location = New System.Drawing.Point(6, 9)
        Me.manfakskontolab1.Name = "manfakskontolab1"
        Me.manfakskontolab1.Text = "Skonto"
        'manfakskontolab2
        Me.manfakskontolab2.Location = New System.Drawing.Point(224, 6)
        Me.manfakskontolab2.Name = "manfakskontolab2"
        Me.manfakskontolab2.Text = "%"
        'manfakskontoprozenttb
        Me.manfakskontoprozenttb.Location = New System.Drawing.Point(58, 6)
        Me.manfakskontoprozenttb.Name = "manfakskontoprozenttb"
        Me.manfakskontoprozenttb.Size = New System.Drawing.Size(160, 20)
        'manfakskontoradio
        Me.manfakskontoradio.Location = New System.Drawing.Point(243, 6)
        Me.manfakskontoradio.Name = "manfakskontoradio"
        Me.manfakskontoradio.AutoSize = False
        Me.manfakskontoradio.Size = New System.Drawing.Size(70, 22)
        Me.manfakskontoradio.Text = "Skonto"
        'manfaknoskontoradio
        Me.manfaknoskontoradio.Location = New System.Drawing.Point(319, 6)
        Me.manfaknoskontoradio.Name = "manfaknoskontoradio"
        Me.manfaknoskontoradio.AutoSize = False
        Me.manfaknoskontoradio.Size = New System.Drawing.Size(105, 22)
        Me.manfaknoskontoradio.Text = "kein Skonto"
        'manfakskontolab3
        Me.manfakskontolab3.Location = New System.Drawing.Point(6, 37)
        Me.manfakskontolab3.Name = "manfakskontolab3"
        Me.manfakskontolab3.Text = "Tage"
        'manfakskontotagetb
        Me.manfakskontotagetb.Location = New System.Drawing.Point(58, 34)
        Me.manfakskontotagetb.Name = "manfakskontotagetb"
        Me.manfakskontotagetb.Size = New System.Drawing.Size(160, 20)
        'KryptonGroupBox43
        Me.KryptonGroupBox43.Panel.Controls.Add(Me.manfakbankdatenbutton)
        Me.KryptonGroupBox43.Panel.Controls.Add(Me.RuleCheckBox)
        Me.KryptonGroupBox43.Panel.Controls.Add(Me.manfaklsradio)
        Me.KryptonGroupBox43.Panel.Controls.Add(Me.manfakrgradio)
        Me.KryptonGroupBox43.Panel.Controls.Add(Me.manfakinhaberlab)
        Me.KryptonGroupBox43.Panel.Controls.Add(Me.manfakinhabertb)
        Me.KryptonGroupBox43.Panel.Controls.Add(Me.manfakbanklab)
        Me.KryptonGroupBox43.Panel.Controls.Add(Me.manfakbanktb)
        Me.KryptonGroupBox43.Panel.Controls.Add(Me.manfakblzlab)
        Me.KryptonGroupBox43.Panel.Controls.Add(Me.BankCodeTextBox)
        Me.KryptonGroupBox43.Panel.Controls.Add(Me.manfakktonrlab)
        Me.KryptonGroupBox43.Panel.Controls.Add(Me.manfakktotb)
        Me.KryptonGroupBox43.Location = New System.Drawing.Point(452, 6)
        Me.KryptonGroupBox43.Name = "KryptonGroupBox43"
        Me.KryptonGroupBox43.Size = New System.Drawing.Size(423, 174)
        Me.KryptonGroupBox43.Values.Heading = "Zahlungsart"
        'manfakbankdatenbutton
        Me.manfakbankdatenbutton.Location = New System.Drawing.Point(6, 6)
        Me.manfakbankdatenbutton.Name = "manfakbankdatenbutton"
        Me.manfakbankdatenbutton.Size = New System.Drawing.Size(89, 26)
        Me.manfakbankdatenbutton.Text = "Bankdaten"
        'RuleCheckBox
        Me.RuleCheckBox.Location = New System.Drawing.Point(101, 6)
        Me.RuleCheckBox.Name = "RuleCheckBox"
        Me.RuleCheckBox.Text = "Lastschrift"
        'manfaklsradio
        Me.manfaklsradio.Location = New System.Drawing.Point(212, 6)
        Me.manfaklsradio.Name = "manfaklsradio"
        Me.manfaklsradio.AutoSize = False
        Me.manfaklsradio.Size = New System.Drawing.Size(105, 22)
        Me.manfaklsradio.Text = "Lastschrift"
        'manfakrgradio
        Me.manfakrgradio.Location = New System.Drawing.Point(323, 6)
        Me.manfakrgradio.Name = "manfakrgradio"
        Me.manfakrgradio.AutoSize = False
        Me.manfakrgradio.Size = New System.Drawing.Size(84, 22)
        Me.manfakrgradio.Text = "Rechnung"
        'manfakinhaberlab
        Me.manfakinhaberlab.Location = New System.Drawing.Point(6, 41)
        Me.manfakinhaberlab.Name = "manfakinhaberlab"
        Me.manfakinhaberlab.Text = "Inhaber"
        'manfakinhabertb
        Me.manfakinhabertb.Location = New System.Drawing.Point(79, 38)
        Me.manfakinhabertb.Name = "manfakinhabertb"
        Me.manfakinhabertb.Size = New System.Drawing.Size(260, 20)
        'manfakbanklab
        Me.manfakbanklab.Location = New System.Drawing.Point(6, 67)
        Me.manfakbanklab.Name = "manfakbanklab"
        Me.manfakbanklab.Text = "Bank"
        'manfakbanktb
        Me.manfakbanktb.Location = New System.Drawing.Point(79, 64)
        Me.manfakbanktb.Name = "manfakbanktb"
        Me.manfakbanktb.Size = New System.Drawing.Size(160, 20)
        'manfakblzlab
        Me.manfakblzlab.Location = New System.Drawing.Point(6, 93)
        Me.manfakblzlab.Name = "manfakblzlab"
        Me.manfakblzlab.Text = "BLZ"
        'BankCodeTextBox
        Me.BankCodeTextBox.Location = New System.Drawing.Point(79, 90)
        Me.BankCodeTextBox.Name = "BankCodeTextBox"
        Me.BankCodeTextBox.Size = New System.Drawing.Size(260, 20)
        'manfakktonrlab
        Me.manfakktonrlab.Location = New System.Drawing.Point(6, 119)
        Me.manfakktonrlab.Name = "manfakktonrlab"
        Me.manfakktonrlab.Text = "Konto-Nr."
        'manfakktotb
        Me.manfakktotb.Location = New System.Drawing.Point(79, 116)
        Me.manfakktotb.Name = "manfakktotb"
        Me.manfakktotb.Size = New System.Drawing.Size(160, 20)
        'KryptonGroupBox44
        Me.KryptonGroupBox44.Panel.Controls.Add(Me.KryptonLabel229)
        Me.KryptonGroupBox44.Panel.Controls.Add(Me.manfakrgpicker1)
        Me.KryptonGroupBox44.Panel.Controls.Add(Me.KryptonLabel230)
        Me.KryptonGroupBox44.Panel.Controls.Add(Me.manfakrgpicker2)
        Me.KryptonGroupBox44.Panel.Controls.Add(Me.KryptonLabel231)
        Me.KryptonGroupBox44.Panel.Controls.Add(Me.manfakrgpicker3)
        Me.KryptonGroupBox44.Panel.Controls.Add(Me.KryptonLabel232)
        Me.KryptonGroupBox44.Panel.Controls.Add(Me.manfakrgpicker4)
        Me.KryptonGroupBox44.Panel.Controls.Add(Me.KryptonLabel233)
        Me.KryptonGroupBox44.Panel.Controls.Add(Me.manfakrgpicker5)
        Me.KryptonGroupBox44.Location = New System.Drawing.Point(6, 186)
        Me.KryptonGroupBox44.Name = "KryptonGroupBox44"
        Me.KryptonGroupBox44.Size = New System.Drawing.Size(440, 116)
        Me.KryptonGroupBox44.Values.Heading = "Termine"
        'KryptonLabel229
        Me.KryptonLabel229.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel229.Name = "KryptonLabel229"
        Me.KryptonLabel229.Text = "Termin 5"
        'manfakrgpicker1
        Me.manfakrgpicker1.Location = New System.Drawing.Point(72, 58)
        Me.manfakrgpicker1.Name = "manfakrgpicker1"
        Me.manfakrgpicker1.Size = New System.Drawing.Size(140, 20)
        'KryptonLabel230
        Me.KryptonLabel230.Location = New System.Drawing.Point(218, 9)
        Me.KryptonLabel230.Name = "KryptonLabel230"
        Me.KryptonLabel230.Text = "Termin 4"
        'manfakrgpicker2
        Me.manfakrgpicker2.Location = New System.Drawing.Point(284, 32)
        Me.manfakrgpicker2.Name = "manfakrgpicker2"
        Me.manfakrgpicker2.Size = New System.Drawing.Size(140, 20)
        'KryptonLabel231
        Me.KryptonLabel231.Location = New System.Drawing.Point(6, 35)
        Me.KryptonLabel231.Name = "KryptonLabel231"
        Me.KryptonLabel231.Text = "Termin 3"
        'manfakrgpicker3
        Me.manfakrgpicker3.Location = New System.Drawing.Point(72, 32)
        Me.manfakrgpicker3.Name = "manfakrgpicker3"
        Me.manfakrgpicker3.Size = New System.Drawing.Size(140, 20)
        'KryptonLabel232
        Me.KryptonLabel232.Location = New System.Drawing.Point(218, 35)
        Me.KryptonLabel232.Name = "KryptonLabel232"
        Me.KryptonLabel232.Text = "Termin 2"
        'manfakrgpicker4
        Me.manfakrgpicker4.Location = New System.Drawing.Point(284, 6)
        Me.manfakrgpicker4.Name = "manfakrgpicker4"
        Me.manfakrgpicker4.Size = New System.Drawing.Size(140, 20)
        'KryptonLabel233
        Me.KryptonLabel233.Location = New System.Drawing.Point(6, 61)
        Me.KryptonLabel233.Name = "KryptonLabel233"
        Me.KryptonLabel233.Text = "Termin 1"
        'manfakrgpicker5
        Me.manfakrgpicker5.Location = New System.Drawing.Point(72, 6)
        Me.manfakrgpicker5.Name = "manfakrgpicker5"
        Me.manfakrgpicker5.Size = New System.Drawing.Size(140, 20)
        'KryptonGroupBox45
        Me.KryptonGroupBox45.Panel.Controls.Add(Me.CustomerNumberLabel2)
        Me.KryptonGroupBox45.Panel.Controls.Add(Me.KryptonButton78)
        Me.KryptonGroupBox45.Panel.Controls.Add(Me.manfakortlab)
        Me.KryptonGroupBox45.Panel.Controls.Add(Me.manfakanschriftlab)
        Me.KryptonGroupBox45.Panel.Controls.Add(Me.manfakvornamlab)
        Me.KryptonGroupBox45.Panel.Controls.Add(Me.manfaknamlab)
        Me.KryptonGroupBox45.Location = New System.Drawing.Point(452, 186)
        Me.KryptonGroupBox45.Name = "KryptonGroupBox45"
        Me.KryptonGroupBox45.Size = New System.Drawing.Size(468, 122)
        Me.KryptonGroupBox45.Values.Heading = "Kunde"
        'CustomerNumberLabel2
        Me.CustomerNumberLabel2.Location = New System.Drawing.Point(6, 6)
        Me.CustomerNumberLabel2.Name = "CustomerNumberLabel2"
        Me.CustomerNumberLabel2.AutoSize = False
        Me.CustomerNumberLabel2.Size = New System.Drawing.Size(220, 20)
        'KryptonButton78
        Me.KryptonButton78.Location = New System.Drawing.Point(232, 6)
        Me.KryptonButton78.Name = "KryptonButton78"
        Me.KryptonButton78.Size = New System.Drawing.Size(110, 26)
        Me.KryptonButton78.Text = "Kunde suchen"
        'manfakortlab
        Me.manfakortlab.Location = New System.Drawing.Point(6, 38)
        Me.manfakortlab.Name = "manfakortlab"
        Me.manfakortlab.AutoSize = False
        Me.manfakortlab.Size = New System.Drawing.Size(220, 20)
        'manfakanschriftlab
        Me.manfakanschriftlab.Location = New System.Drawing.Point(232, 38)
        Me.manfakanschriftlab.Name = "manfakanschriftlab"
        Me.manfakanschriftlab.AutoSize = False
        Me.manfakanschriftlab.Size = New System.Drawing.Size(220, 20)
        'manfakvornamlab
        Me.manfakvornamlab.Location = New System.Drawing.Point(6, 64)
        Me.manfakvornamlab.Name = "manfakvornamlab"
        Me.manfakvornamlab.AutoSize = False
        Me.manfakvornamlab.Size = New System.Drawing.Size(150, 20)
        'manfaknamlab
        Me.manfaknamlab.Location = New System.Drawing.Point(162, 64)
        Me.manfaknamlab.Name = "manfaknamlab"
        Me.manfaknamlab.AutoSize = False
        Me.manfaknamlab.Size = New System.Drawing.Size(150, 20)
        Me.KryptonGroupBox45.ResumeLayout(False)
        Me.KryptonGroupBox45.PerformLayout()
        Me.KryptonGroupBox44.ResumeLayout(False)
        Me.KryptonGroupBox44.PerformLayout()
        Me.KryptonGroupBox43.ResumeLayout(False)
        Me.KryptonGroupBox43.PerformLayout()
        Me.KryptonGroupBox42.ResumeLayout(False)
        Me.KryptonGroupBox42.PerformLayout()
        Me.KryptonPage36.ResumeLayout(False)
        Me.KryptonPage36.PerformLayout()
    End Sub
End Class
