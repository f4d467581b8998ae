Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents rwngrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents rwnsuchbox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents rwnsinglegroup As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents rwnstornobutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents rwnmahnbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents DebitPayButton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents InvoicePrintButton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents rwnstornofiltercb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents rwnbispicker As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents ToCheckBox2 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents rwnvonpicker As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents FromCheckBox2 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents rwnlastschriftfiltercb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents rwnlistedruckenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents rwnmultigroup As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents rwnerledigtbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents rwnruecklastschriftbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents rwnbetragbox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents rwnmarkiertbox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents CountBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents rwnoffenbox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents rwnlastschriftbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents rwnbuchenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents rwngesperrtbox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents rwnerledigtcb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents rwnstornocb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents rwninkassoradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents rwnms2radio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents rwnms1radio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents rwnms0radio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents rwnanschriftlab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents rwnnamelab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents InvoiceNoLabel As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents rwnortlab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents rwnemaillab As ComponentFactory.Krypton.Toolkit.KryptonLinkLabel
    Friend WithEvents rwntellab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents rwnskontowirksamcb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents rwnskontolab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents rwninhaberbox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents rwnlastschriftcb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents rwnbanklab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents BankCodeLabel As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents rwnktolab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents rwninhaberlab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents BankCodeBox3 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents AccountNoBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents rwnruecklastschriftcb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents PaymentDueLabel As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel228 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel227 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel225 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel224 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel223 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel222 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents DunningFeeBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents rwnbankgeblab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents rwnbetraglab As ComponentFactory.Krypton.Toolkit.KryptonLabel

    Private Sub CreateRwpanel()
        Me.rwpanel = New ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup()
        Me.KryptonNavigator20 = New ComponentFactory.Krypton.Navigator.KryptonNavigator()
        Me.rgrechnungenpage = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.rwngrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.KryptonLabel213 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rwnsuchbox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.rwnsinglegroup = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.rwnbuchenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.rwngesperrtbox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.rwnerledigtcb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.rwnstornocb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.rwninkassoradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.rwnms0radio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.rwnms1radio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.rwnms2radio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.rwnanschriftlab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rwnnamelab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.InvoiceNoLabel = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rwnortlab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rwnemaillab = New ComponentFactory.Krypton.Toolkit.KryptonLinkLabel()
        Me.rwntellab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rwnskontowirksamcb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.rwnskontolab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rwninhaberbox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.rwnlastschriftcb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.rwnbanklab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.BankCodeLabel = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rwnktolab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rwninhaberlab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.BankCodeBox3 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.AccountNoBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.rwnruecklastschriftcb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.PaymentDueLabel = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel224 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.DunningFeeBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.rwnbankgeblab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rwnbetraglab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rwnoffenlab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rwnfabox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.PaidAmountBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.rwnfabutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonLabel226 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rwninkassopicker = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.rwnzepicker = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.rwnmahnpicker = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.KryptonLabel238 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel237 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonGroupBox19 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.RemarkBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel239 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel240 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rwnzebutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.PeriodBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.rwnbankbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.rwnskontopicbox = New System.Windows.Forms.PictureBox()
        Me.rwnvornamelab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel246 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rwnzedatumbox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.rwnstornofiltercb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.rwnlastschriftfiltercb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.rwnlistedruckenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.rwnmultigroup = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.rwnstornobutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.rwnmahnbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.DebitPayButton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.InvoicePrintButton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.rwnerledigtbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.rwnruecklastschriftbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonLabel212 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rwnbetragbox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel228 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rwnmarkiertbox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel227 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.CountBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel225 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rwnoffenbox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.rwnlastschriftbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.rwnlieferscheinbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.rwnreloadbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.rwaradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.rweradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.rwoaradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.rwoiradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.rwom1radio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.rwom2radio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.rwnradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.KryptonGroupBox12 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.KryptonLabel223 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rwnbispicker = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.ToCheckBox2 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonLabel222 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rwnvonpicker = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.FromCheckBox2 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonCheckButton1 = New ComponentFactory.Krypton.Toolkit.KryptonCheckButton()
        Me.KryptonButton113 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton112 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonCheckButton2 = New ComponentFactory.Krypton.Toolkit.KryptonCheckButton()
        Me.rwnerrorpanel = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.rwnerrorlabel = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        Me.rglastschriftpage = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.lastschriftgrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.KryptonButton79 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton85 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton80 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.lsinhaberbox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel85 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.lsbanklab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel87 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.PurposeBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel136 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.lsbetragbox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel127 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel126 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.BankCodeBox2 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.AccountNumberBox2 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel86 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.lspicker = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.lssumlab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonButton86 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.lastschriftspeichernbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.ButtonSpecHeaderGroup16 = New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup()
        Me.DataGridViewTextBoxColumn76 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column45 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column46 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column47 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column48 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column49 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn79 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn78 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column50 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn77 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn81 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column51 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column57 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column52 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn80 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column53 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column54 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column55 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column56 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn69 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn72 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn71 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn73 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn74 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn75 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column44 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    End Sub

    Private Sub InitializeRgrechnungenpage()
        Me.rgrechnungenpage.SuspendLayout()
        Me.rwnsinglegroup.SuspendLayout()
        Me.KryptonGroupBox19.SuspendLayout()
        Me.rwnmultigroup.SuspendLayout()
        Me.KryptonGroupBox12.SuspendLayout()
        Me.rwnerrorpanel.SuspendLayout()
        'rgrechnungenpage
        Me.rgrechnungenpage.Controls.Add(Me.rwngrid)
        Me.rgrechnungenpage.Controls.Add(Me.KryptonLabel213)
        Me.rgrechnungenpage.Controls.Add(Me.rwnsuchbox)
        Me.rgrechnungenpage.Controls.Add(Me.rwnsinglegroup)
        Me.rgrechnungenpage.Controls.Add(Me.rwnstornofiltercb)
        Me.rgrechnungenpage.Controls.Add(Me.rwnlastschriftfiltercb)
        Me.rgrechnungenpage.Controls.Add(Me.rwnlistedruckenbutton)
        Me.rgrechnungenpage.Controls.Add(Me.rwnmultigroup)
        Me.rgrechnungenpage.Controls.Add(Me.rwnreloadbutton)
        Me.rgrechnungenpage.Controls.Add(Me.rwaradio)
        Me.rgrechnungenpage.Controls.Add(Me.rweradio)
        Me.rgrechnungenpage.Controls.Add(Me.rwoaradio)
        Me.rgrechnungenpage.Controls.Add(Me.rwoiradio)
        Me.rgrechnungenpage.Controls.Add(Me.rwom1radio)
        Me.rgrechnungenpage.Controls.Add(Me.rwom2radio)
        Me.rgrechnungenpage.Controls.Add(Me.rwnradio)
        Me.rgrechnungenpage.Controls.Add(Me.KryptonGroupBox12)
        Me.rgrechnungenpage.Controls.Add(Me.rwnerrorpanel)
        Me.rgrechnungenpage.Name = "rgrechnungenpage"
        Me.rgrechnungenpage.AutoScroll = True
        Me.rgrechnungenpage.Text = "Rechnungen"
        'rwngrid
        Me.rwngrid.Location = New System.Drawing.Point(6, 704)
        Me.rwngrid.Name = "rwngrid"
        Me.rwngrid.Size = New System.Drawing.Size(1194, 190)
        Me.rwngrid.AllowUserToAddRows = False
        Me.rwngrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn76, Me.Column45, Me.Column46, Me.Column47, Me.Column48, Me.Column49, Me.DataGridViewTextBoxColumn79, Me.DataGridViewTextBoxColumn78, Me.Column50, Me.DataGridViewTextBoxColumn77, Me.DataGridViewTextBoxColumn81, Me.Column51, Me.Column57, Me.Column52, Me.DataGridViewTextBoxColumn80, Me.Column53, Me.Column54, Me.Column55, Me.Column56})
        Me.rwngrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'DataGridViewTextBoxColumn76
        Me.DataGridViewTextBoxColumn76.HeaderText = "Kundennummer"
        Me.DataGridViewTextBoxColumn76.Name = "DataGridViewTextBoxColumn76"
        'Column45
        Me.Column45.HeaderText = " "
        Me.Column45.Name = "Column45"
        'Column46
        Me.Column46.HeaderText = " "
        Me.Column46.Name = "Column46"
        'Column47
        Me.Column47.HeaderText = " "
        Me.Column47.Name = "Column47"
        'Column48
        Me.Column48.HeaderText = " "
        Me.Column48.Name = "Column48"
        'Column49
        Me.Column49.HeaderText = " "
        Me.Column49.Name = "Column49"
        'DataGridViewTextBoxColumn79
        Me.DataGridViewTextBoxColumn79.HeaderText = " "
        Me.DataGridViewTextBoxColumn79.Name = "DataGridViewTextBoxColumn79"
        'DataGridViewTextBoxColumn78
        Me.DataGridViewTextBoxColumn78.HeaderText = "Datum"
        Me.DataGridViewTextBoxColumn78.Name = "DataGridViewTextBoxColumn78"
        'Column50
        Me.Column50.HeaderText = "Nr."
        Me.Column50.Name = "Column50"
        'DataGridViewTextBoxColumn77
        Me.DataGridViewTextBoxColumn77.HeaderText = "Jahres"
        Me.DataGridViewTextBoxColumn77.Name = "DataGridViewTextBoxColumn77"
        'DataGridViewTextBoxColumn81
        Me.DataGridViewTextBoxColumn81.HeaderText = " "
        Me.DataGridViewTextBoxColumn81.Name = "DataGridViewTextBoxColumn81"
        'Column51
        Me.Column51.HeaderText = " "
        Me.Column51.Name = "Column51"
        'Column57
        Me.Column57.HeaderText = " "
        Me.Column57.Name = "Column57"
        'Column52
        Me.Column52.HeaderText = " "
        Me.Column52.Name = "Column52"
        'DataGridViewTextBoxColumn80
        Me.DataGridViewTextBoxColumn80.HeaderText = " "
        Me.DataGridViewTextBoxColumn80.Name = "DataGridViewTextBoxColumn80"
        'Column53
        Me.Column53.HeaderText = " "
        Me.Column53.Name = "Column53"
        'Column54
        Me.Column54.HeaderText = " "
        Me.Column54.Name = "Column54"
        'Column55
        Me.Column55.HeaderText = " "
        Me.Column55.Name = "Column55"
        'Column56
        Me.Column56.HeaderText = " "
        Me.Column56.Name = "Column56"
        'KryptonLabel213
        Me.KryptonLabel213.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel213.Name = "KryptonLabel213"
        Me.KryptonLabel213.Text = "Suche"
        'rwnsuchbox
        Me.rwnsuchbox.Location = New System.Drawing.Point(51, 6)
        Me.rwnsuchbox.Name = "rwnsuchbox"
        Me.rwnsuchbox.Size = New System.Drawing.Size(260, 20)
        'rwnsinglegroup
        Me.rwnsinglegroup.Panel.Controls.Add(Me.rwnbuchenbutton)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.rwngesperrtbox)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.rwnerledigtcb)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.rwnstornocb)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.rwninkassoradio)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.rwnms0radio)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.rwnms1radio)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.rwnms2radio)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.rwnanschriftlab)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.rwnnamelab)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.InvoiceNoLabel)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.rwnortlab)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.rwnemaillab)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.rwntellab)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.rwnskontowirksamcb)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.rwnskontolab)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.rwninhaberbox)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.rwnlastschriftcb)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.rwnbanklab)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.BankCodeLabel)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.rwnktolab)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.rwninhaberlab)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.BankCodeBox3)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.AccountNoBox)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.rwnruecklastschriftcb)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.PaymentDueLabel)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.KryptonLabel224)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.DunningFeeBox)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.rwnbankgeblab)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.rwnbetraglab)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.rwnoffenlab)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.rwnfabox)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.PaidAmountBox)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.rwnfabutton)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.KryptonLabel226)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.rwninkassopicker)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.rwnzepicker)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.rwnmahnpicker)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.KryptonLabel238)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.KryptonLabel237)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.KryptonGroupBox19)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.KryptonLabel240)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.rwnzebutton)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.PeriodBox)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.rwnbankbutton)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.rwnskontopicbox)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.rwnvornamelab)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.KryptonLabel246)
        Me.rwnsinglegroup.Panel.Controls.Add(Me.rwnzedatumbox)
        Me.rwnsinglegroup.Location = New System.Drawing.Point(6, 66)
        Me.rwnsinglegroup.Name = "rwnsinglegroup"
        Me.rwnsinglegroup.Size = New System.Drawing.Size(554, 524)
        Me.rwnsinglegroup.Values.Heading = "Rechnung"
        'rwnbuchenbutton
        Me.rwnbuchenbutton.Location = New System.Drawing.Point(6, 6)
        Me.rwnbuchenbutton.Name = "rwnbuchenbutton"
        Me.rwnbuchenbutton.Size = New System.Drawing.Size(80, 26)
        Me.rwnbuchenbutton.Text = "Buchen"
        'rwngesperrtbox
        Me.rwngesperrtbox.Location = New System.Drawing.Point(92, 6)
        Me.rwngesperrtbox.Name = "rwngesperrtbox"
        Me.rwngesperrtbox.Text = "gesperrt"
        'rwnerledigtcb
        Me.rwnerledigtcb.Location = New System.Drawing.Point(182, 6)
        Me.rwnerledigtcb.Name = "rwnerledigtcb"
        Me.rwnerledigtcb.Text = "erledigt"
        'rwnstornocb
        Me.rwnstornocb.Location = New System.Drawing.Point(272, 6)
        Me.rwnstornocb.Name = "rwnstornocb"
        Me.rwnstornocb.Text = "storniert"
        'rwninkassoradio
        Me.rwninkassoradio.Location = New System.Drawing.Point(369, 6)
        Me.rwninkassoradio.Name = "rwninkassoradio"
        Me.rwninkassoradio.AutoSize = False
        Me.rwninkassoradio.Size = New System.Drawing.Size(77, 22)
        Me.rwninkassoradio.Text = "Inkasso"
        'rwnms0radio
        Me.rwnms0radio.Location = New System.Drawing.Point(6, 38)
        Me.rwnms0radio.Name = "rwnms0radio"
        Me.rwnms0radio.AutoSize = False
        Me.rwnms0radio.Size = New System.Drawing.Size(105, 22)
        Me.rwnms0radio.Text = "Mahnstufe 0"
        'rwnms1radio
        Me.rwnms1radio.Location = New System.Drawing.Point(117, 38)
        Me.rwnms1radio.Name = "rwnms1radio"
        Me.rwnms1radio.AutoSize = False
        Me.rwnms1radio.Size = New System.Drawing.Size(105, 22)
        Me.rwnms1radio.Text = "Mahnstufe 1"
        'rwnms2radio
        Me.rwnms2radio.Location = New System.Drawing.Point(228, 38)
        Me.rwnms2radio.Name = "rwnms2radio"
        Me.rwnms2radio.AutoSize = False
        Me.rwnms2radio.Size = New System.Drawing.Size(105, 22)
        Me.rwnms2radio.Text = "Mahnstufe 2"
        'rwnanschriftlab
        Me.rwnanschriftlab.Location = New System.Drawing.Point(6, 66)
        Me.rwnanschriftlab.Name = "rwnanschriftlab"
        Me.rwnanschriftlab.AutoSize = False
        Me.rwnanschriftlab.Size = New System.Drawing.Size(220, 20)
        'rwnnamelab
        Me.rwnnamelab.Location = New System.Drawing.Point(232, 66)
        Me.rwnnamelab.Name = "rwnnamelab"
        Me.rwnnamelab.AutoSize = False
        Me.rwnnamelab.Size = New System.Drawing.Size(220, 20)
        'InvoiceNoLabel
        Me.InvoiceNoLabel.Location = New System.Drawing.Point(6, 92)
        Me.InvoiceNoLabel.Name = "InvoiceNoLabel"
        Me.InvoiceNoLabel.AutoSize = False
        Me.InvoiceNoLabel.Size = New System.Drawing.Size(150, 20)
        'rwnortlab
        Me.rwnortlab.Location = New System.Drawing.Point(162, 92)
        Me.rwnortlab.Name = "rwnortlab"
        Me.rwnortlab.AutoSize = False
        Me.rwnortlab.Size = New System.Drawing.Size(220, 20)
        'rwnemaillab
        Me.rwnemaillab.Location = New System.Drawing.Point(388, 92)
        Me.rwnemaillab.Name = "rwnemaillab"
        Me.rwnemaillab.AutoSize = False
        Me.rwnemaillab.Size = New System.Drawing.Size(150, 20)
        'rwntellab
        Me.rwntellab.Location = New System.Drawing.Point(6, 118)
        Me.rwntellab.Name = "rwntellab"
        Me.rwntellab.AutoSize = False
        Me.rwntellab.Size = New System.Drawing.Size(150, 20)
        'rwnskontowirksamcb
        Me.rwnskontowirksamcb.Location = New System.Drawing.Point(162, 118)
        Me.rwnskontowirksamcb.Name = "rwnskontowirksamcb"
        Me.rwnskontowirksamcb.Text = "Skonto wirksam"
        'rwnskontolab
        Me.rwnskontolab.Location = New System.Drawing.Point(294, 118)
        Me.rwnskontolab.Name = "rwnskontolab"
        Me.rwnskontolab.AutoSize = False
        Me.rwnskontolab.Size = New System.Drawing.Size(150, 20)
        'rwninhaberbox
        Me.rwninhaberbox.Location = New System.Drawing.Point(107, 200)
        Me.rwninhaberbox.Name = "rwninhaberbox"
        Me.rwninhaberbox.Size = New System.Drawing.Size(260, 20)
        'rwnlastschriftcb
        Me.rwnlastschriftcb.Location = New System.Drawing.Point(6, 146)
        Me.rwnlastschriftcb.Name = "rwnlastschriftcb"
        Me.rwnlastschriftcb.Text = "Lastschrift"
        'rwnbanklab
        Me.rwnbanklab.Location = New System.Drawing.Point(117, 146)
        Me.rwnbanklab.Name = "rwnbanklab"
        Me.rwnbanklab.AutoSize = False
        Me.rwnbanklab.Size = New System.Drawing.Size(150, 20)
        'BankCodeLabel
        Me.BankCodeLabel.Location = New System.Drawing.Point(273, 149)
        Me.BankCodeLabel.Name = "BankCodeLabel"
        Me.BankCodeLabel.Text = "BLZ"
        'rwnktolab
        Me.rwnktolab.Location = New System.Drawing.Point(6, 177)
        Me.rwnktolab.Name = "rwnktolab"
        Me.rwnktolab.Text = "Konto"
        'rwninhaberlab
        Me.rwninhaberlab.Location = New System.Drawing.Point(6, 203)
        Me.rwninhaberlab.Name = "rwninhaberlab"
        Me.rwninhaberlab.Text = "Inhaber"
        'BankCodeBox3
        Me.BankCodeBox3.Location = New System.Drawing.Point(374, 146)
        Me.BankCodeBox3.Name = "BankCodeBox3"
        Me.BankCodeBox3.Size = New System.Drawing.Size(160, 20)
        'AccountNoBox
        Me.AccountNoBox.Location = New System.Drawing.Point(107, 174)
        Me.AccountNoBox.Name = "AccountNoBox"
        Me.AccountNoBox.Size = New System.Drawing.Size(160, 20)
        'rwnruecklastschriftcb
        Me.rwnruecklastschriftcb.Location = New System.Drawing.Point(373, 200)
        Me.rwnruecklastschriftcb.Name = "rwnruecklastschriftcb"
        Me.rwnruecklastschriftcb.Text = "Rücklastschrift"
        'PaymentDueLabel
        Me.PaymentDueLabel.Location = New System.Drawing.Point(6, 228)
        Me.PaymentDueLabel.Name = "PaymentDueLabel"
        Me.PaymentDueLabel.AutoSize = False
        Me.PaymentDueLabel.Size = New System.Drawing.Size(150, 20)
        'KryptonLabel224
        Me.KryptonLabel224.Location = New System.Drawing.Point(162, 231)
        Me.KryptonLabel224.Name = "KryptonLabel224"
        Me.KryptonLabel224.Text = "Mahngebühr"
        'DunningFeeBox
        Me.DunningFeeBox.Location = New System.Drawing.Point(263, 228)
        Me.DunningFeeBox.Name = "DunningFeeBox"
        Me.DunningFeeBox.Size = New System.Drawing.Size(160, 20)
        'rwnbankgeblab
        Me.rwnbankgeblab.Location = New System.Drawing.Point(6, 254)
        Me.rwnbankgeblab.Name = "rwnbankgeblab"
        Me.rwnbankgeblab.AutoSize = False
        Me.rwnbankgeblab.Size = New System.Drawing.Size(150, 20)
        'rwnbetraglab
        Me.rwnbetraglab.Location = New System.Drawing.Point(162, 254)
        Me.rwnbetraglab.Name = "rwnbetraglab"
        Me.rwnbetraglab.AutoSize = False
        Me.rwnbetraglab.Size = New System.Drawing.Size(150, 20)
        'rwnoffenlab
        Me.rwnoffenlab.Location = New System.Drawing.Point(318, 254)
        Me.rwnoffenlab.Name = "rwnoffenlab"
        Me.rwnoffenlab.AutoSize = False
        Me.rwnoffenlab.Size = New System.Drawing.Size(150, 20)
        'rwnfabox
        Me.rwnfabox.Location = New System.Drawing.Point(107, 280)
        Me.rwnfabox.Name = "rwnfabox"
        Me.rwnfabox.Size = New System.Drawing.Size(160, 20)
        'PaidAmountBox
        Me.PaidAmountBox.Location = New System.Drawing.Point(374, 280)
        Me.PaidAmountBox.Name = "PaidAmountBox"
        Me.PaidAmountBox.Size = New System.Drawing.Size(160, 20)
        'rwnfabutton
        Me.rwnfabutton.Location = New System.Drawing.Point(6, 306)
        Me.rwnfabutton.Name = "rwnfabutton"
        Me.rwnfabutton.Size = New System.Drawing.Size(80, 26)
        Me.rwnfabutton.Text = "Gebühr"
        'KryptonLabel226
        Me.KryptonLabel226.Location = New System.Drawing.Point(92, 309)
        Me.KryptonLabel226.Name = "KryptonLabel226"
        Me.KryptonLabel226.Text = "Inkasso"
        'rwninkassopicker
        Me.rwninkassopicker.Location = New System.Drawing.Point(193, 306)
        Me.rwninkassopicker.Name = "rwninkassopicker"
        Me.rwninkassopicker.Size = New System.Drawing.Size(140, 20)
        'rwnzepicker
        Me.rwnzepicker.Location = New System.Drawing.Point(354, 338)
        Me.rwnzepicker.Name = "rwnzepicker"
        Me.rwnzepicker.Size = New System.Drawing.Size(140, 20)
        'rwnmahnpicker
        Me.rwnmahnpicker.Location = New System.Drawing.Point(107, 338)
        Me.rwnmahnpicker.Name = "rwnmahnpicker"
        Me.rwnmahnpicker.Size = New System.Drawing.Size(140, 20)
        'KryptonLabel238
        Me.KryptonLabel238.Location = New System.Drawing.Point(6, 341)
        Me.KryptonLabel238.Name = "KryptonLabel238"
        Me.KryptonLabel238.Text = "Mahndatum"
        'KryptonLabel237
        Me.KryptonLabel237.Location = New System.Drawing.Point(253, 341)
        Me.KryptonLabel237.Name = "KryptonLabel237"
        Me.KryptonLabel237.Text = "Zahlung"
        'KryptonGroupBox19
        Me.KryptonGroupBox19.Panel.Controls.Add(Me.RemarkBox)
        Me.KryptonGroupBox19.Panel.Controls.Add(Me.KryptonLabel239)
        Me.KryptonGroupBox19.Location = New System.Drawing.Point(6, 422)
        Me.KryptonGroupBox19.Name = "KryptonGroupBox19"
        Me.KryptonGroupBox19.Size = New System.Drawing.Size(355, 64)
        Me.KryptonGroupBox19.Values.Heading = "Bemerkung"
        'RemarkBox
        Me.RemarkBox.Location = New System.Drawing.Point(79, 6)
        Me.RemarkBox.Name = "RemarkBox"
        Me.RemarkBox.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel239
        Me.KryptonLabel239.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel239.Name = "KryptonLabel239"
        Me.KryptonLabel239.Text = "Bemerkung"
        'KryptonLabel240
        Me.KryptonLabel240.Location = New System.Drawing.Point(6, 367)
        Me.KryptonLabel240.Name = "KryptonLabel240"
        Me.KryptonLabel240.Text = "Zeitraum"
        'rwnzebutton
        Me.rwnzebutton.Location = New System.Drawing.Point(273, 364)
        Me.rwnzebutton.Name = "rwnzebutton"
        Me.rwnzebutton.Size = New System.Drawing.Size(80, 26)
        Me.rwnzebutton.Text = "Zahlung"
        'PeriodBox
        Me.PeriodBox.Location = New System.Drawing.Point(107, 364)
        Me.PeriodBox.Name = "PeriodBox"
        Me.PeriodBox.Size = New System.Drawing.Size(160, 20)
        'rwnbankbutton
        Me.rwnbankbutton.Location = New System.Drawing.Point(359, 364)
        Me.rwnbankbutton.Name = "rwnbankbutton"
        Me.rwnbankbutton.Size = New System.Drawing.Size(89, 26)
        Me.rwnbankbutton.Text = "Bankdaten"
        'rwnskontopicbox
        Me.rwnskontopicbox.Location = New System.Drawing.Point(454, 364)
        Me.rwnskontopicbox.Name = "rwnskontopicbox"
        Me.rwnskontopicbox.Size = New System.Drawing.Size(20, 20)
        'rwnvornamelab
        Me.rwnvornamelab.Location = New System.Drawing.Point(6, 396)
        Me.rwnvornamelab.Name = "rwnvornamelab"
        Me.rwnvornamelab.AutoSize = False
        Me.rwnvornamelab.Size = New System.Drawing.Size(220, 20)
        'KryptonLabel246
        Me.KryptonLabel246.Location = New System.Drawing.Point(232, 399)
        Me.KryptonLabel246.Name = "KryptonLabel246"
        Me.KryptonLabel246.Text = "Zahlungsdatum"
        'rwnzedatumbox
        Me.rwnzedatumbox.Location = New System.Drawing.Point(333, 396)
        Me.rwnzedatumbox.Name = "rwnzedatumbox"
        Me.rwnzedatumbox.Size = New System.Drawing.Size(160, 20)
        'rwnstornofiltercb
        Me.rwnstornofiltercb.Location = New System.Drawing.Point(317, 6)
        Me.rwnstornofiltercb.Name = "rwnstornofiltercb"
        Me.rwnstornofiltercb.Text = "Stornos"
        'rwnlastschriftfiltercb
        Me.rwnlastschriftfiltercb.Location = New System.Drawing.Point(400, 6)
        Me.rwnlastschriftfiltercb.Name = "rwnlastschriftfiltercb"
        Me.rwnlastschriftfiltercb.Text = "Lastschriften"
        'rwnlistedruckenbutton
        Me.rwnlistedruckenbutton.Location = New System.Drawing.Point(525, 6)
        Me.rwnlistedruckenbutton.Name = "rwnlistedruckenbutton"
        Me.rwnlistedruckenbutton.Size = New System.Drawing.Size(117, 26)
        Me.rwnlistedruckenbutton.Text = "Liste drucken"
        'rwnmultigroup
        Me.rwnmultigroup.Panel.Controls.Add(Me.rwnstornobutton)
        Me.rwnmultigroup.Panel.Controls.Add(Me.rwnmahnbutton)
        Me.rwnmultigroup.Panel.Controls.Add(Me.DebitPayButton)
        Me.rwnmultigroup.Panel.Controls.Add(Me.InvoicePrintButton)
        Me.rwnmultigroup.Panel.Controls.Add(Me.rwnerledigtbutton)
        Me.rwnmultigroup.Panel.Controls.Add(Me.rwnruecklastschriftbutton)
        Me.rwnmultigroup.Panel.Controls.Add(Me.KryptonLabel212)
        Me.rwnmultigroup.Panel.Controls.Add(Me.rwnbetragbox)
        Me.rwnmultigroup.Panel.Controls.Add(Me.KryptonLabel228)
        Me.rwnmultigroup.Panel.Controls.Add(Me.rwnmarkiertbox)
        Me.rwnmultigroup.Panel.Controls.Add(Me.KryptonLabel227)
        Me.rwnmultigroup.Panel.Controls.Add(Me.CountBox)
        Me.rwnmultigroup.Panel.Controls.Add(Me.KryptonLabel225)
        Me.rwnmultigroup.Panel.Controls.Add(Me.rwnoffenbox)
        Me.rwnmultigroup.Panel.Controls.Add(Me.rwnlastschriftbutton)
        Me.rwnmultigroup.Panel.Controls.Add(Me.rwnlieferscheinbutton)
        Me.rwnmultigroup.Location = New System.Drawing.Point(566, 66)
        Me.rwnmultigroup.Name = "rwnmultigroup"
        Me.rwnmultigroup.Size = New System.Drawing.Size(480, 160)
        Me.rwnmultigroup.Values.Heading = "Markierte Rechnungen"
        'rwnstornobutton
        Me.rwnstornobutton.Location = New System.Drawing.Point(6, 6)
        Me.rwnstornobutton.Name = "rwnstornobutton"
        Me.rwnstornobutton.Size = New System.Drawing.Size(96, 26)
        Me.rwnstornobutton.Text = "Stornieren"
        'rwnmahnbutton
        Me.rwnmahnbutton.Location = New System.Drawing.Point(108, 6)
        Me.rwnmahnbutton.Name = "rwnmahnbutton"
        Me.rwnmahnbutton.Size = New System.Drawing.Size(80, 26)
        Me.rwnmahnbutton.Text = "Mahnen"
        'DebitPayButton
        Me.DebitPayButton.Location = New System.Drawing.Point(194, 6)
        Me.DebitPayButton.Name = "DebitPayButton"
        Me.DebitPayButton.Size = New System.Drawing.Size(89, 26)
        Me.DebitPayButton.Text = "Ausführen"
        'InvoicePrintButton
        Me.InvoicePrintButton.Location = New System.Drawing.Point(289, 6)
        Me.InvoicePrintButton.Name = "InvoicePrintButton"
        Me.InvoicePrintButton.Size = New System.Drawing.Size(80, 26)
        Me.InvoicePrintButton.Text = "Buchen"
        'rwnerledigtbutton
        Me.rwnerledigtbutton.Location = New System.Drawing.Point(375, 6)
        Me.rwnerledigtbutton.Name = "rwnerledigtbutton"
        Me.rwnerledigtbutton.Size = New System.Drawing.Size(82, 26)
        Me.rwnerledigtbutton.Values.Image = Global.App.Resources.Resources2.tick
        Me.rwnerledigtbutton.Text = "Erledigt"
        'rwnruecklastschriftbutton
        Me.rwnruecklastschriftbutton.Location = New System.Drawing.Point(6, 38)
        Me.rwnruecklastschriftbutton.Name = "rwnruecklastschriftbutton"
        Me.rwnruecklastschriftbutton.Size = New System.Drawing.Size(131, 26)
        Me.rwnruecklastschriftbutton.Text = "Rücklastschrift"
        'KryptonLabel212
        Me.KryptonLabel212.Location = New System.Drawing.Point(143, 41)
        Me.KryptonLabel212.Name = "KryptonLabel212"
        Me.KryptonLabel212.Text = "Betrag"
        'rwnbetragbox
        Me.rwnbetragbox.Location = New System.Drawing.Point(209, 38)
        Me.rwnbetragbox.Name = "rwnbetragbox"
        Me.rwnbetragbox.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel228
        Me.KryptonLabel228.Location = New System.Drawing.Point(6, 73)
        Me.KryptonLabel228.Name = "KryptonLabel228"
        Me.KryptonLabel228.Text = "Markiert"
        'rwnmarkiertbox
        Me.rwnmarkiertbox.Location = New System.Drawing.Point(72, 70)
        Me.rwnmarkiertbox.Name = "rwnmarkiertbox"
        Me.rwnmarkiertbox.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel227
        Me.KryptonLabel227.Location = New System.Drawing.Point(238, 73)
        Me.KryptonLabel227.Name = "KryptonLabel227"
        Me.KryptonLabel227.Text = "Anzahl"
        'CountBox
        Me.CountBox.Location = New System.Drawing.Point(304, 70)
        Me.CountBox.Name = "CountBox"
        Me.CountBox.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel225
        Me.KryptonLabel225.Location = New System.Drawing.Point(6, 99)
        Me.KryptonLabel225.Name = "KryptonLabel225"
        Me.KryptonLabel225.Text = "Offen"
        'rwnoffenbox
        Me.rwnoffenbox.Location = New System.Drawing.Point(72, 96)
        Me.rwnoffenbox.Name = "rwnoffenbox"
        Me.rwnoffenbox.Size = New System.Drawing.Size(160, 20)
        'rwnlastschriftbutton
        Me.rwnlastschriftbutton.Location = New System.Drawing.Point(238, 96)
        Me.rwnlastschriftbutton.Name = "rwnlastschriftbutton"
        Me.rwnlastschriftbutton.Size = New System.Drawing.Size(103, 26)
        Me.rwnlastschriftbutton.Text = "Lastschrift"
        'rwnlieferscheinbutton
        Me.rwnlieferscheinbutton.Location = New System.Drawing.Point(347, 96)
        Me.rwnlieferscheinbutton.Name = "rwnlieferscheinbutton"
        Me.rwnlieferscheinbutton.Size = New System.Drawing.Size(110, 26)
        Me.rwnlieferscheinbutton.Text = "Lieferschein"
        'rwnreloadbutton
        Me.rwnreloadbutton.Location = New System.Drawing.Point(648, 6)
        Me.rwnreloadbutton.Name = "rwnreloadbutton"
        Me.rwnreloadbutton.Size = New System.Drawing.Size(89, 26)
        Me.rwnreloadbutton.Text = "Neu laden"
        'rwaradio
        Me.rwaradio.Location = New System.Drawing.Point(743, 6)
        Me.rwaradio.Name = "rwaradio"
        Me.rwaradio.AutoSize = False
        Me.rwaradio.Size = New System.Drawing.Size(56, 22)
        Me.rwaradio.Text = "alle"
        'rweradio
        Me.rweradio.Location = New System.Drawing.Point(805, 6)
        Me.rweradio.Name = "rweradio"
        Me.rweradio.AutoSize = False
        Me.rweradio.Size = New System.Drawing.Size(84, 22)
        Me.rweradio.Text = "erledigt"
        'rwoaradio
        Me.rwoaradio.Location = New System.Drawing.Point(895, 6)
        Me.rwoaradio.Name = "rwoaradio"
        Me.rwoaradio.AutoSize = False
        Me.rwoaradio.Size = New System.Drawing.Size(98, 22)
        Me.rwoaradio.Text = "offen alle"
        'rwoiradio
        Me.rwoiradio.Location = New System.Drawing.Point(999, 6)
        Me.rwoiradio.Name = "rwoiradio"
        Me.rwoiradio.AutoSize = False
        Me.rwoiradio.Size = New System.Drawing.Size(119, 22)
        Me.rwoiradio.Text = "offen Inkasso"
        'rwom1radio
        Me.rwom1radio.Location = New System.Drawing.Point(6, 38)
        Me.rwom1radio.Name = "rwom1radio"
        Me.rwom1radio.AutoSize = False
        Me.rwom1radio.Size = New System.Drawing.Size(147, 22)
        Me.rwom1radio.Text = "offen Mahnstufe 1"
        'rwom2radio
        Me.rwom2radio.Location = New System.Drawing.Point(159, 38)
        Me.rwom2radio.Name = "rwom2radio"
        Me.rwom2radio.AutoSize = False
        Me.rwom2radio.Size = New System.Drawing.Size(147, 22)
        Me.rwom2radio.Text = "offen Mahnstufe 2"
        'rwnradio
        Me.rwnradio.Location = New System.Drawing.Point(312, 38)
        Me.rwnradio.Name = "rwnradio"
        Me.rwnradio.AutoSize = False
        Me.rwnradio.Size = New System.Drawing.Size(70, 22)
        Me.rwnradio.Text = "normal"
        'KryptonGroupBox12
        Me.KryptonGroupBox12.Panel.Controls.Add(Me.KryptonLabel223)
        Me.KryptonGroupBox12.Panel.Controls.Add(Me.rwnbispicker)
        Me.KryptonGroupBox12.Panel.Controls.Add(Me.ToCheckBox2)
        Me.KryptonGroupBox12.Panel.Controls.Add(Me.KryptonLabel222)
        Me.KryptonGroupBox12.Panel.Controls.Add(Me.rwnvonpicker)
        Me.KryptonGroupBox12.Panel.Controls.Add(Me.FromCheckBox2)
        Me.KryptonGroupBox12.Panel.Controls.Add(Me.KryptonCheckButton1)
        Me.KryptonGroupBox12.Panel.Controls.Add(Me.KryptonButton113)
        Me.KryptonGroupBox12.Panel.Controls.Add(Me.KryptonButton112)
        Me.KryptonGroupBox12.Panel.Controls.Add(Me.KryptonCheckButton2)
        Me.KryptonGroupBox12.Location = New System.Drawing.Point(6, 596)
        Me.KryptonGroupBox12.Name = "KryptonGroupBox12"
        Me.KryptonGroupBox12.Size = New System.Drawing.Size(566, 102)
        Me.KryptonGroupBox12.Values.Heading = "Zeitraum"
        'KryptonLabel223
        Me.KryptonLabel223.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel223.Name = "KryptonLabel223"
        Me.KryptonLabel223.Text = "bis"
        'rwnbispicker
        Me.rwnbispicker.Location = New System.Drawing.Point(37, 6)
        Me.rwnbispicker.Name = "rwnbispicker"
        Me.rwnbispicker.Size = New System.Drawing.Size(140, 20)
        'ToCheckBox2
        Me.ToCheckBox2.Location = New System.Drawing.Point(183, 6)
        Me.ToCheckBox2.Name = "ToCheckBox2"
        Me.ToCheckBox2.Text = "bis"
        'KryptonLabel222
        Me.KryptonLabel222.Location = New System.Drawing.Point(238, 9)
        Me.KryptonLabel222.Name = "KryptonLabel222"
        Me.KryptonLabel222.Text = "von"
        'rwnvonpicker
        Me.rwnvonpicker.Location = New System.Drawing.Point(269, 6)
        Me.rwnvonpicker.Name = "rwnvonpicker"
        Me.rwnvonpicker.Size = New System.Drawing.Size(140, 20)
        'FromCheckBox2
        Me.FromCheckBox2.Location = New System.Drawing.Point(415, 6)
        Me.FromCheckBox2.Name = "FromCheckBox2"
        Me.FromCheckBox2.Text = "von"
        'KryptonCheckButton1
        Me.KryptonCheckButton1.Location = New System.Drawing.Point(470, 6)
        Me.KryptonCheckButton1.Name = "KryptonCheckButton1"
        Me.KryptonCheckButton1.Size = New System.Drawing.Size(80, 26)
        Me.KryptonCheckButton1.Text = "Monat"
        'KryptonButton113
        Me.KryptonButton113.Location = New System.Drawing.Point(6, 38)
        Me.KryptonButton113.Name = "KryptonButton113"
        Me.KryptonButton113.Size = New System.Drawing.Size(80, 26)
        Me.KryptonButton113.Text = ">"
        'KryptonButton112
        Me.KryptonButton112.Location = New System.Drawing.Point(92, 38)
        Me.KryptonButton112.Name = "KryptonButton112"
        Me.KryptonButton112.Size = New System.Drawing.Size(80, 26)
        Me.KryptonButton112.Text = "<"
        'KryptonCheckButton2
        Me.KryptonCheckButton2.Location = New System.Drawing.Point(178, 38)
        Me.KryptonCheckButton2.Name = "KryptonCheckButton2"
        Me.KryptonCheckButton2.Size = New System.Drawing.Size(80, 26)
        Me.KryptonCheckButton2.Text = "Jahr"
        'rwnerrorpanel
        Me.rwnerrorpanel.Controls.Add(Me.rwnerrorlabel)
        Me.rwnerrorpanel.Location = New System.Drawing.Point(578, 596)
        Me.rwnerrorpanel.Name = "rwnerrorpanel"
        Me.rwnerrorpanel.Size = New System.Drawing.Size(236, 42)
        'rwnerrorlabel
        Me.rwnerrorlabel.Location = New System.Drawing.Point(6, 6)
        Me.rwnerrorlabel.Name = "rwnerrorlabel"
        Me.rwnerrorlabel.Size = New System.Drawing.Size(220, 20)
        Me.rwnerrorpanel.ResumeLayout(False)
        Me.rwnerrorpanel.PerformLayout()
        Me.KryptonGroupBox12.ResumeLayout(False)
        Me.KryptonGroupBox12.PerformLayout()
        Me.rwnmultigroup.ResumeLayout(False)
        Me.rwnmultigroup.PerformLayout()
        Me.KryptonGroupBox19.ResumeLayout(False)
        Me.KryptonGroupBox19.PerformLayout()
        Me.rwnsinglegroup.ResumeLayout(False)
        Me.rwnsinglegroup.PerformLayout()
        Me.rgrechnungenpage.ResumeLayout(False)
        Me.rgrechnungenpage.PerformLayout()
    End Sub
End Class
