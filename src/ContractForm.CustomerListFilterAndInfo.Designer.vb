Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents bdklartikelfiltercb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents bdklfilterradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents bdklallekundenradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents bdklkundengruppenfiltercb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents BlockedCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents bdklagenturcb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents ActiveCheckBox2 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents GeneralGroupBox As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents bdklgbispicker As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents GroupUntilCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents GroupFromCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents GroupFromPicker As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents KryptonGroupBox53 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents bdklgexistiertnichtradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents bdklgexistiertradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents GroupGrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents DataGridViewTextBoxColumn112 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KryptonDataGridViewCheckBoxColumn5 As ComponentFactory.Krypton.Toolkit.KryptonDataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn113 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bdklagroup As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents bdklagrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents DataGridViewTextBoxColumn109 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KryptonDataGridViewCheckBoxColumn4 As ComponentFactory.Krypton.Toolkit.KryptonDataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn110 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn111 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bdklabispicker As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents AgencyUntilCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents AgencyFromCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents bdklavonpicker As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents CustomerGroupBox As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents bdklkundengruppengrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents CsvExportButton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents bdkletikettendruckbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents DataGridViewTextBoxColumn114 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KryptonDataGridViewCheckBoxColumn6 As ComponentFactory.Krypton.Toolkit.KryptonDataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn115 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents infopanel As ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
    Friend WithEvents ButtonSpecHeaderGroup13 As ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents infoprogrammlabel As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel315 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel314 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel313 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents infoversionslabel As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel316 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents infoanzahlkundenlabel As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents infodbversionlabel As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents infolic5lab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents infolic4lab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents infolic3lab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents infolic2lab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents infolic1lab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents infoservernamelabel As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel318 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents infolicgroup As ComponentFactory.Krypton.Toolkit.KryptonGroup
    Friend WithEvents infodbnamelabel As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel322 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents infonolicgroup As ComponentFactory.Krypton.Toolkit.KryptonGroup
    Friend WithEvents infoimportlicbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonWrapLabel2 As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents KryptonLabel317 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLinkLabel1 As ComponentFactory.Krypton.Toolkit.KryptonLinkLabel
    Friend WithEvents KryptonGroup2 As ComponentFactory.Krypton.Toolkit.KryptonGroup
    Friend WithEvents KryptonLabel323 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLinkLabel2 As ComponentFactory.Krypton.Toolkit.KryptonLinkLabel
    Friend WithEvents KryptonLabel324 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonRibbonGroupTriple4 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents ribnutzerwechseln As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents ribnutzerverwaltung As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton

    Private Sub CreateInfopanel()
        Me.infopanel = New ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.KryptonLabel313 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.infoprogrammlabel = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel314 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.infoversionslabel = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel315 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.infoanzahlkundenlabel = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel316 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.infodbversionlabel = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel318 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.infoservernamelabel = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel322 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.infodbnamelabel = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.infolicgroup = New ComponentFactory.Krypton.Toolkit.KryptonGroup()
        Me.infolic1lab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.infolic2lab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.infolic3lab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.infolic4lab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.infolic5lab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.infonolicgroup = New ComponentFactory.Krypton.Toolkit.KryptonGroup()
        Me.infoimportlicbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonWrapLabel2 = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        Me.KryptonLabel317 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonGroup2 = New ComponentFactory.Krypton.Toolkit.KryptonGroup()
        Me.KryptonLinkLabel1 = New ComponentFactory.Krypton.Toolkit.KryptonLinkLabel()
        Me.KryptonLabel323 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLinkLabel2 = New ComponentFactory.Krypton.Toolkit.KryptonLinkLabel()
        Me.KryptonLabel324 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.ButtonSpecHeaderGroup13 = New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup()
    End Sub

    Private Sub InitializeArticleTabPageTwo()
        Me.ArticleTabPageTwo.SuspendLayout()
        Me.KryptonGroupBox5.SuspendLayout()
        Me.GeneralGroupBox.SuspendLayout()
        Me.KryptonGroupBox53.SuspendLayout()
        Me.bdklagroup.SuspendLayout()
        Me.CustomerGroupBox.SuspendLayout()
        'ArticleTabPageTwo
        Me.ArticleTabPageTwo.Controls.Add(Me.KryptonGroupBox5)
        Me.ArticleTabPageTwo.Controls.Add(Me.bdklartikelgruppenfiltercb)
        Me.ArticleTabPageTwo.Controls.Add(Me.bdkllistedruckenbutton)
        Me.ArticleTabPageTwo.Controls.Add(Me.bdklartikelfiltercb)
        Me.ArticleTabPageTwo.Controls.Add(Me.bdklfilterradio)
        Me.ArticleTabPageTwo.Controls.Add(Me.bdklallekundenradio)
        Me.ArticleTabPageTwo.Controls.Add(Me.bdklkundengruppenfiltercb)
        Me.ArticleTabPageTwo.Controls.Add(Me.BlockedCheckBox)
        Me.ArticleTabPageTwo.Controls.Add(Me.bdklagenturcb)
        Me.ArticleTabPageTwo.Controls.Add(Me.ActiveCheckBox2)
        Me.ArticleTabPageTwo.Controls.Add(Me.GeneralGroupBox)
        Me.ArticleTabPageTwo.Controls.Add(Me.bdklagroup)
        Me.ArticleTabPageTwo.Controls.Add(Me.CustomerGroupBox)
        Me.ArticleTabPageTwo.Controls.Add(Me.CsvExportButton)
        Me.ArticleTabPageTwo.Controls.Add(Me.bdkletikettendruckbutton)
        Me.ArticleTabPageTwo.Name = "ArticleTabPageTwo"
        Me.ArticleTabPageTwo.AutoScroll = True
        Me.ArticleTabPageTwo.Text = "Kundenliste"
        'KryptonGroupBox5
        Me.KryptonGroupBox5.Panel.Controls.Add(Me.KryptonLabel280)
        Me.KryptonGroupBox5.Panel.Controls.Add(Me.EntryComboBox)
        Me.KryptonGroupBox5.Panel.Controls.Add(Me.EntryNameTextBox)
        Me.KryptonGroupBox5.Panel.Controls.Add(Me.bdkllsaendernbutton)
        Me.KryptonGroupBox5.Panel.Controls.Add(Me.DeleteButton)
        Me.KryptonGroupBox5.Panel.Controls.Add(Me.KryptonLabel312)
        Me.KryptonGroupBox5.Location = New System.Drawing.Point(6, 70)
        Me.KryptonGroupBox5.Name = "KryptonGroupBox5"
        Me.KryptonGroupBox5.Size = New System.Drawing.Size(418, 96)
        Me.KryptonGroupBox5.Values.Heading = "Gespeicherte Listen"
        'KryptonLabel280
        Me.KryptonLabel280.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel280.Name = "KryptonLabel280"
        Me.KryptonLabel280.Text = "Liste"
        'EntryComboBox
        Me.EntryComboBox.Location = New System.Drawing.Point(51, 6)
        Me.EntryComboBox.Name = "EntryComboBox"
        Me.EntryComboBox.Size = New System.Drawing.Size(170, 21)
        Me.EntryComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        'EntryNameTextBox
        Me.EntryNameTextBox.Location = New System.Drawing.Point(51, 38)
        Me.EntryNameTextBox.Name = "EntryNameTextBox"
        Me.EntryNameTextBox.Size = New System.Drawing.Size(260, 20)
        'bdkllsaendernbutton
        Me.bdkllsaendernbutton.Location = New System.Drawing.Point(227, 6)
        Me.bdkllsaendernbutton.Name = "bdkllsaendernbutton"
        Me.bdkllsaendernbutton.Size = New System.Drawing.Size(89, 26)
        Me.bdkllsaendernbutton.Text = "Speichern"
        'DeleteButton
        Me.DeleteButton.Location = New System.Drawing.Point(322, 6)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.Size = New System.Drawing.Size(80, 26)
        Me.DeleteButton.Text = "Löschen"
        'KryptonLabel312
        Me.KryptonLabel312.Location = New System.Drawing.Point(6, 41)
        Me.KryptonLabel312.Name = "KryptonLabel312"
        Me.KryptonLabel312.Text = "Name"
        'bdklartikelgruppenfiltercb
        Me.bdklartikelgruppenfiltercb.Location = New System.Drawing.Point(6, 6)
        Me.bdklartikelgruppenfiltercb.Name = "bdklartikelgruppenfiltercb"
        Me.bdklartikelgruppenfiltercb.Text = "Artikelgruppenfilter"
        'bdkllistedruckenbutton
        Me.bdkllistedruckenbutton.Location = New System.Drawing.Point(180, 6)
        Me.bdkllistedruckenbutton.Name = "bdkllistedruckenbutton"
        Me.bdkllistedruckenbutton.Size = New System.Drawing.Size(117, 26)
        Me.bdkllistedruckenbutton.Text = "Liste drucken"
        'bdklartikelfiltercb
        Me.bdklartikelfiltercb.Location = New System.Drawing.Point(303, 6)
        Me.bdklartikelfiltercb.Name = "bdklartikelfiltercb"
        Me.bdklartikelfiltercb.Text = "Artikelfilter"
        'bdklfilterradio
        Me.bdklfilterradio.Location = New System.Drawing.Point(428, 6)
        Me.bdklfilterradio.Name = "bdklfilterradio"
        Me.bdklfilterradio.AutoSize = False
        Me.bdklfilterradio.Size = New System.Drawing.Size(70, 22)
        Me.bdklfilterradio.Text = "Filter"
        'bdklallekundenradio
        Me.bdklallekundenradio.Location = New System.Drawing.Point(504, 6)
        Me.bdklallekundenradio.Name = "bdklallekundenradio"
        Me.bdklallekundenradio.AutoSize = False
        Me.bdklallekundenradio.Size = New System.Drawing.Size(105, 22)
        Me.bdklallekundenradio.Text = "alle Kunden"
        'bdklkundengruppenfiltercb
        Me.bdklkundengruppenfiltercb.Location = New System.Drawing.Point(615, 6)
        Me.bdklkundengruppenfiltercb.Name = "bdklkundengruppenfiltercb"
        Me.bdklkundengruppenfiltercb.Text = "Kundengruppenfilter"
        'BlockedCheckBox
        Me.BlockedCheckBox.Location = New System.Drawing.Point(782, 6)
        Me.BlockedCheckBox.Name = "BlockedCheckBox"
        Me.BlockedCheckBox.Text = "gesperrt"
        'bdklagenturcb
        Me.bdklagenturcb.Location = New System.Drawing.Point(6, 38)
        Me.bdklagenturcb.Name = "bdklagenturcb"
        Me.bdklagenturcb.Text = "Agentur"
        'ActiveCheckBox2
        Me.ActiveCheckBox2.Location = New System.Drawing.Point(89, 38)
        Me.ActiveCheckBox2.Name = "ActiveCheckBox2"
        Me.ActiveCheckBox2.Text = "aktiv"
        'GeneralGroupBox
        Me.GeneralGroupBox.Panel.Controls.Add(Me.KryptonLabel172)
        Me.GeneralGroupBox.Panel.Controls.Add(Me.bdklgbispicker)
        Me.GeneralGroupBox.Panel.Controls.Add(Me.GroupUntilCheckBox)
        Me.GeneralGroupBox.Panel.Controls.Add(Me.GroupFromCheckBox)
        Me.GeneralGroupBox.Panel.Controls.Add(Me.KryptonLabel177)
        Me.GeneralGroupBox.Panel.Controls.Add(Me.GroupFromPicker)
        Me.GeneralGroupBox.Panel.Controls.Add(Me.KryptonGroupBox53)
        Me.GeneralGroupBox.Panel.Controls.Add(Me.GroupGrid)
        Me.GeneralGroupBox.Location = New System.Drawing.Point(6, 172)
        Me.GeneralGroupBox.Name = "GeneralGroupBox"
        Me.GeneralGroupBox.Size = New System.Drawing.Size(928, 334)
        Me.GeneralGroupBox.Values.Heading = "Artikelgruppen"
        'KryptonLabel172
        Me.KryptonLabel172.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel172.Name = "KryptonLabel172"
        Me.KryptonLabel172.Text = "bis"
        'bdklgbispicker
        Me.bdklgbispicker.Location = New System.Drawing.Point(51, 6)
        Me.bdklgbispicker.Name = "bdklgbispicker"
        Me.bdklgbispicker.Size = New System.Drawing.Size(140, 20)
        'GroupUntilCheckBox
        Me.GroupUntilCheckBox.Location = New System.Drawing.Point(197, 6)
        Me.GroupUntilCheckBox.Name = "GroupUntilCheckBox"
        Me.GroupUntilCheckBox.Text = "bis"
        'GroupFromCheckBox
        Me.GroupFromCheckBox.Location = New System.Drawing.Point(252, 6)
        Me.GroupFromCheckBox.Name = "GroupFromCheckBox"
        Me.GroupFromCheckBox.Text = "von"
        'KryptonLabel177
        Me.KryptonLabel177.Location = New System.Drawing.Point(307, 9)
        Me.KryptonLabel177.Name = "KryptonLabel177"
        Me.KryptonLabel177.Text = "Datum"
        'GroupFromPicker
        Me.GroupFromPicker.Location = New System.Drawing.Point(352, 6)
        Me.GroupFromPicker.Name = "GroupFromPicker"
        Me.GroupFromPicker.Size = New System.Drawing.Size(140, 20)
        'KryptonGroupBox53
        Me.KryptonGroupBox53.Panel.Controls.Add(Me.bdklgexistiertnichtradio)
        Me.KryptonGroupBox53.Panel.Controls.Add(Me.bdklgexistiertradio)
        Me.KryptonGroupBox53.Location = New System.Drawing.Point(6, 34)
        Me.KryptonGroupBox53.Name = "KryptonGroupBox53"
        Me.KryptonGroupBox53.Size = New System.Drawing.Size(252, 66)
        Me.KryptonGroupBox53.Values.Heading = "Bedingung"
        'bdklgexistiertnichtradio
        Me.bdklgexistiertnichtradio.Location = New System.Drawing.Point(6, 6)
        Me.bdklgexistiertnichtradio.Name = "bdklgexistiertnichtradio"
        Me.bdklgexistiertnichtradio.AutoSize = False
        Me.bdklgexistiertnichtradio.Size = New System.Drawing.Size(133, 22)
        Me.bdklgexistiertnichtradio.Text = "existiert nicht"
        'bdklgexistiertradio
        Me.bdklgexistiertradio.Location = New System.Drawing.Point(145, 6)
        Me.bdklgexistiertradio.Name = "bdklgexistiertradio"
        Me.bdklgexistiertradio.AutoSize = False
        Me.bdklgexistiertradio.Size = New System.Drawing.Size(91, 22)
        Me.bdklgexistiertradio.Text = "existiert"
        'GroupGrid
        Me.GroupGrid.Location = New System.Drawing.Point(6, 106)
        Me.GroupGrid.Name = "GroupGrid"
        Me.GroupGrid.Size = New System.Drawing.Size(906, 190)
        Me.GroupGrid.AllowUserToAddRows = False
        Me.GroupGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn112, Me.KryptonDataGridViewCheckBoxColumn5, Me.DataGridViewTextBoxColumn113})
        Me.GroupGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'DataGridViewTextBoxColumn112
        Me.DataGridViewTextBoxColumn112.HeaderText = " "
        Me.DataGridViewTextBoxColumn112.Name = "DataGridViewTextBoxColumn112"
        'KryptonDataGridViewCheckBoxColumn5
        Me.KryptonDataGridViewCheckBoxColumn5.HeaderText = " "
        Me.KryptonDataGridViewCheckBoxColumn5.Name = "KryptonDataGridViewCheckBoxColumn5"
        'DataGridViewTextBoxColumn113
        Me.DataGridViewTextBoxColumn113.HeaderText = " "
        Me.DataGridViewTextBoxColumn113.Name = "DataGridViewTextBoxColumn113"
        'bdklagroup
        Me.bdklagroup.Panel.Controls.Add(Me.bdklagrid)
        Me.bdklagroup.Panel.Controls.Add(Me.KryptonLabel176)
        Me.bdklagroup.Panel.Controls.Add(Me.bdklabispicker)
        Me.bdklagroup.Panel.Controls.Add(Me.AgencyUntilCheckBox)
        Me.bdklagroup.Panel.Controls.Add(Me.AgencyFromCheckBox)
        Me.bdklagroup.Panel.Controls.Add(Me.KryptonLabel173)
        Me.bdklagroup.Panel.Controls.Add(Me.bdklavonpicker)
        Me.bdklagroup.Location = New System.Drawing.Point(6, 512)
        Me.bdklagroup.Name = "bdklagroup"
        Me.bdklagroup.Size = New System.Drawing.Size(928, 262)
        Me.bdklagroup.Values.Heading = "Artikel"
        'bdklagrid
        Me.bdklagrid.Location = New System.Drawing.Point(6, 34)
        Me.bdklagrid.Name = "bdklagrid"
        Me.bdklagrid.Size = New System.Drawing.Size(906, 190)
        Me.bdklagrid.AllowUserToAddRows = False
        Me.bdklagrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn109, Me.KryptonDataGridViewCheckBoxColumn4, Me.DataGridViewTextBoxColumn110, Me.DataGridViewTextBoxColumn111})
        Me.bdklagrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'DataGridViewTextBoxColumn109
        Me.DataGridViewTextBoxColumn109.HeaderText = " "
        Me.DataGridViewTextBoxColumn109.Name = "DataGridViewTextBoxColumn109"
        'KryptonDataGridViewCheckBoxColumn4
        Me.KryptonDataGridViewCheckBoxColumn4.HeaderText = " "
        Me.KryptonDataGridViewCheckBoxColumn4.Name = "KryptonDataGridViewCheckBoxColumn4"
        'DataGridViewTextBoxColumn110
        Me.DataGridViewTextBoxColumn110.HeaderText = " "
        Me.DataGridViewTextBoxColumn110.Name = "DataGridViewTextBoxColumn110"
        'DataGridViewTextBoxColumn111
        Me.DataGridViewTextBoxColumn111.HeaderText = " "
        Me.DataGridViewTextBoxColumn111.Name = "DataGridViewTextBoxColumn111"
        'KryptonLabel176
        Me.KryptonLabel176.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel176.Name = "KryptonLabel176"
        Me.KryptonLabel176.Text = "bis"
        'bdklabispicker
        Me.bdklabispicker.Location = New System.Drawing.Point(37, 6)
        Me.bdklabispicker.Name = "bdklabispicker"
        Me.bdklabispicker.Size = New System.Drawing.Size(140, 20)
        'AgencyUntilCheckBox
        Me.AgencyUntilCheckBox.Location = New System.Drawing.Point(183, 6)
        Me.AgencyUntilCheckBox.Name = "AgencyUntilCheckBox"
        Me.AgencyUntilCheckBox.Text = "bis"
        'AgencyFromCheckBox
        Me.AgencyFromCheckBox.Location = New System.Drawing.Point(238, 6)
        Me.AgencyFromCheckBox.Name = "AgencyFromCheckBox"
        Me.AgencyFromCheckBox.Text = "von"
        'KryptonLabel173
        Me.KryptonLabel173.Location = New System.Drawing.Point(293, 9)
        Me.KryptonLabel173.Name = "KryptonLabel173"
        Me.KryptonLabel173.Text = "von"
        'bdklavonpicker
        Me.bdklavonpicker.Location = New System.Drawing.Point(324, 6)
        Me.bdklavonpicker.Name = "bdklavonpicker"
        Me.bdklavonpicker.Size = New System.Drawing.Size(140, 20)
        'CustomerGroupBox
        Me.CustomerGroupBox.Panel.Controls.Add(Me.bdklkundengruppengrid)
        Me.CustomerGroupBox.Location = New System.Drawing.Point(6, 780)
        Me.CustomerGroupBox.Name = "CustomerGroupBox"
        Me.CustomerGroupBox.Size = New System.Drawing.Size(928, 234)
        Me.CustomerGroupBox.Values.Heading = "Kundengruppen"
        'bdklkundengruppengrid
        Me.bdklkundengruppengrid.Location = New System.Drawing.Point(6, 6)
        Me.bdklkundengruppengrid.Name = "bdklkundengruppengrid"
        Me.bdklkundengruppengrid.Size = New System.Drawing.Size(906, 190)
        Me.bdklkundengruppengrid.AllowUserToAddRows = False
        Me.bdklkundengruppengrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn114, Me.KryptonDataGridViewCheckBoxColumn6, Me.DataGridViewTextBoxColumn115})
        Me.bdklkundengruppengrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'DataGridViewTextBoxColumn114
        Me.DataGridViewTextBoxColumn114.HeaderText = " "
        Me.DataGridViewTextBoxColumn114.Name = "DataGridViewTextBoxColumn114"
        'KryptonDataGridViewCheckBoxColumn6
        Me.KryptonDataGridViewCheckBoxColumn6.HeaderText = " "
        Me.KryptonDataGridViewCheckBoxColumn6.Name = "KryptonDataGridViewCheckBoxColumn6"
        'DataGridViewTextBoxColumn115
        Me.DataGridViewTextBoxColumn115.HeaderText = " "
        Me.DataGridViewTextBoxColumn115.Name = "DataGridViewTextBoxColumn115"
        'CsvExportButton
        Me.CsvExportButton.Location = New System.Drawing.Point(158, 38)
        Me.CsvExportButton.Name = "CsvExportButton"
        Me.CsvExportButton.Size = New System.Drawing.Size(96, 26)
        Me.CsvExportButton.Text = "CSV-Export"
        'bdkletikettendruckbutton
        Me.bdkletikettendruckbutton.Location = New System.Drawing.Point(260, 38)
        Me.bdkletikettendruckbutton.Name = "bdkletikettendruckbutton"
        Me.bdkletikettendruckbutton.Size = New System.Drawing.Size(145, 26)
        Me.bdkletikettendruckbutton.Text = "Etiketten drucken"
        Me.CustomerGroupBox.ResumeLayout(False)
        Me.CustomerGroupBox.PerformLayout()
        Me.bdklagroup.ResumeLayout(False)
        Me.bdklagroup.PerformLayout()
        Me.KryptonGroupBox53.ResumeLayout(False)
        Me.KryptonGroupBox53.PerformLayout()
        Me.GeneralGroupBox.ResumeLayout(False)
        Me.GeneralGroupBox.PerformLayout()
        Me.KryptonGroupBox5.ResumeLayout(False)
        Me.KryptonGroupBox5.PerformLayout()
        Me.ArticleTabPageTwo.ResumeLayout(False)
        Me.ArticleTabPageTwo.PerformLayout()
    End Sub

    Private Sub InitializeInfopanel()
        Me.infopanel.SuspendLayout()
        Me.infolicgroup.SuspendLayout()
        Me.infonolicgroup.SuspendLayout()
        Me.KryptonGroup2.SuspendLayout()
        'infopanel
        Me.infopanel.Panel.Controls.Add(Me.PictureBox11)
        Me.infopanel.Panel.Controls.Add(Me.KryptonLabel313)
        Me.infopanel.Panel.Controls.Add(Me.infoprogrammlabel)
        Me.infopanel.Panel.Controls.Add(Me.KryptonLabel314)
        Me.infopanel.Panel.Controls.Add(Me.infoversionslabel)
        Me.infopanel.Panel.Controls.Add(Me.KryptonLabel315)
        Me.infopanel.Panel.Controls.Add(Me.infoanzahlkundenlabel)
        Me.infopanel.Panel.Controls.Add(Me.KryptonLabel316)
        Me.infopanel.Panel.Controls.Add(Me.infodbversionlabel)
        Me.infopanel.Panel.Controls.Add(Me.KryptonLabel318)
        Me.infopanel.Panel.Controls.Add(Me.infoservernamelabel)
        Me.infopanel.Panel.Controls.Add(Me.KryptonLabel322)
        Me.infopanel.Panel.Controls.Add(Me.infodbnamelabel)
        Me.infopanel.Panel.Controls.Add(Me.infolicgroup)
        Me.infopanel.Panel.Controls.Add(Me.infonolicgroup)
        Me.infopanel.Panel.Controls.Add(Me.KryptonGroup2)
        Me.infopanel.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup() {Me.ButtonSpecHeaderGroup13})
        Me.infopanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.infopanel.Name = "infopanel"
        Me.infopanel.Size = New System.Drawing.Size(1248, 728)
        Me.infopanel.ValuesPrimary.Heading = "Info"
        Me.infopanel.Visible = False
        'PictureBox11
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Visible = False
        'KryptonLabel313
        Me.KryptonLabel313.Location = New System.Drawing.Point(6, 6)
        Me.KryptonLabel313.Name = "KryptonLabel313"
        Me.KryptonLabel313.Text = "Programm:"
        'infoprogrammlabel
        Me.infoprogrammlabel.Location = New System.Drawing.Point(81, 6)
        Me.infoprogrammlabel.Name = "infoprogrammlabel"
        Me.infoprogrammlabel.AutoSize = False
        Me.infoprogrammlabel.Size = New System.Drawing.Size(150, 20)
        'KryptonLabel314
        Me.KryptonLabel314.Location = New System.Drawing.Point(237, 6)
        Me.KryptonLabel314.Name = "KryptonLabel314"
        Me.KryptonLabel314.Text = "Version:"
        'infoversionslabel
        Me.infoversionslabel.Location = New System.Drawing.Point(305, 6)
        Me.infoversionslabel.Name = "infoversionslabel"
        Me.infoversionslabel.AutoSize = False
        Me.infoversionslabel.Size = New System.Drawing.Size(150, 20)
        'KryptonLabel315
        Me.KryptonLabel315.Location = New System.Drawing.Point(461, 6)
        Me.KryptonLabel315.Name = "KryptonLabel315"
        Me.KryptonLabel315.Text = "Kunden:"
        'infoanzahlkundenlabel
        Me.infoanzahlkundenlabel.Location = New System.Drawing.Point(522, 6)
        Me.infoanzahlkundenlabel.Name = "infoanzahlkundenlabel"
        Me.infoanzahlkundenlabel.AutoSize = False
        Me.infoanzahlkundenlabel.Size = New System.Drawing.Size(150, 20)
        'KryptonLabel316
        Me.KryptonLabel316.Location = New System.Drawing.Point(678, 6)
        Me.KryptonLabel316.Name = "KryptonLabel316"
        Me.KryptonLabel316.Text = "DB-Version:"
        'infodbversionlabel
        Me.infodbversionlabel.Location = New System.Drawing.Point(767, 6)
        Me.infodbversionlabel.Name = "infodbversionlabel"
        Me.infodbversionlabel.AutoSize = False
        Me.infodbversionlabel.Size = New System.Drawing.Size(150, 20)
        'KryptonLabel318
        Me.KryptonLabel318.Location = New System.Drawing.Point(923, 6)
        Me.KryptonLabel318.Name = "KryptonLabel318"
        Me.KryptonLabel318.Text = "Server:"
        'infoservernamelabel
        Me.infoservernamelabel.Location = New System.Drawing.Point(984, 6)
        Me.infoservernamelabel.Name = "infoservernamelabel"
        Me.infoservernamelabel.AutoSize = False
        Me.infoservernamelabel.Size = New System.Drawing.Size(220, 20)
        'KryptonLabel322
        Me.KryptonLabel322.Location = New System.Drawing.Point(6, 32)
        Me.KryptonLabel322.Name = "KryptonLabel322"
        Me.KryptonLabel322.Text = "Datenbank:"
        'infodbnamelabel
        Me.infodbnamelabel.Location = New System.Drawing.Point(88, 32)
        Me.infodbnamelabel.Name = "infodbnamelabel"
        Me.infodbnamelabel.AutoSize = False
        Me.infodbnamelabel.Size = New System.Drawing.Size(220, 20)
        'infolicgroup
        Me.infolicgroup.Panel.Controls.Add(Me.infolic1lab)
        Me.infolicgroup.Panel.Controls.Add(Me.infolic2lab)
        Me.infolicgroup.Panel.Controls.Add(Me.infolic3lab)
        Me.infolicgroup.Panel.Controls.Add(Me.infolic4lab)
        Me.infolicgroup.Panel.Controls.Add(Me.infolic5lab)
        Me.infolicgroup.Location = New System.Drawing.Point(6, 58)
        Me.infolicgroup.Name = "infolicgroup"
        Me.infolicgroup.Size = New System.Drawing.Size(462, 94)
        'infolic1lab
        Me.infolic1lab.Location = New System.Drawing.Point(6, 6)
        Me.infolic1lab.Name = "infolic1lab"
        Me.infolic1lab.AutoSize = False
        Me.infolic1lab.Size = New System.Drawing.Size(220, 20)
        'infolic2lab
        Me.infolic2lab.Location = New System.Drawing.Point(232, 6)
        Me.infolic2lab.Name = "infolic2lab"
        Me.infolic2lab.AutoSize = False
        Me.infolic2lab.Size = New System.Drawing.Size(220, 20)
        'infolic3lab
        Me.infolic3lab.Location = New System.Drawing.Point(6, 32)
        Me.infolic3lab.Name = "infolic3lab"
        Me.infolic3lab.AutoSize = False
        Me.infolic3lab.Size = New System.Drawing.Size(220, 20)
        'infolic4lab
        Me.infolic4lab.Location = New System.Drawing.Point(232, 32)
        Me.infolic4lab.Name = "infolic4lab"
        Me.infolic4lab.AutoSize = False
        Me.infolic4lab.Size = New System.Drawing.Size(220, 20)
        'infolic5lab
        Me.infolic5lab.Location = New System.Drawing.Point(6, 58)
        Me.infolic5lab.Name = "infolic5lab"
        Me.infolic5lab.AutoSize = False
        Me.infolic5lab.Size = New System.Drawing.Size(220, 20)
        'infonolicgroup
        Me.infonolicgroup.Panel.Controls.Add(Me.infoimportlicbutton)
        Me.infonolicgroup.Panel.Controls.Add(Me.KryptonWrapLabel2)
        Me.infonolicgroup.Panel.Controls.Add(Me.KryptonLabel317)
        Me.infonolicgroup.Location = New System.Drawing.Point(474, 58)
        Me.infonolicgroup.Name = "infonolicgroup"
        Me.infonolicgroup.Size = New System.Drawing.Size(402, 48)
        'infoimportlicbutton
        Me.infoimportlicbutton.Location = New System.Drawing.Point(6, 6)
        Me.infoimportlicbutton.Name = "infoimportlicbutton"
        Me.infoimportlicbutton.Size = New System.Drawing.Size(152, 26)
        Me.infoimportlicbutton.Text = "Lizenz importieren"
        'KryptonWrapLabel2
        Me.KryptonWrapLabel2.Location = New System.Drawing.Point(164, 6)
        Me.KryptonWrapLabel2.Name = "KryptonWrapLabel2"
        Me.KryptonWrapLabel2.Size = New System.Drawing.Size(167, 20)
        Me.KryptonWrapLabel2.Text = "Keine Lizenz vorhanden."
        'KryptonLabel317
        Me.KryptonLabel317.Location = New System.Drawing.Point(337, 6)
        Me.KryptonLabel317.Name = "KryptonLabel317"
        Me.KryptonLabel317.Text = "Lizenz:"
        'KryptonGroup2
        Me.KryptonGroup2.Panel.Controls.Add(Me.KryptonLinkLabel1)
        Me.KryptonGroup2.Panel.Controls.Add(Me.KryptonLabel323)
        Me.KryptonGroup2.Panel.Controls.Add(Me.KryptonLinkLabel2)
        Me.KryptonGroup2.Panel.Controls.Add(Me.KryptonLabel324)
        Me.KryptonGroup2.Location = New System.Drawing.Point(882, 58)
        Me.KryptonGroup2.Name = "KryptonGroup2"
        Me.KryptonGroup2.Size = New System.Drawing.Size(125, 42)
        'KryptonLinkLabel1
        Me.KryptonLinkLabel1.Location = New System.Drawing.Point(6, 6)
        Me.KryptonLinkLabel1.Name = "KryptonLinkLabel1"
        Me.KryptonLinkLabel1.Text = "Hilfe"
        'KryptonLabel323
        Me.KryptonLabel323.Name = "KryptonLabel323"
        Me.KryptonLabel323.Visible = False
        'KryptonLinkLabel2
        Me.KryptonLinkLabel2.Location = New System.Drawing.Point(53, 6)
        Me.KryptonLinkLabel2.Name = "KryptonLinkLabel2"
        Me.KryptonLinkLabel2.Text = "Webseite"
        'KryptonLabel324
        Me.KryptonLabel324.Name = "KryptonLabel324"
        Me.KryptonLabel324.Visible = False
        Me.KryptonGroup2.ResumeLayout(False)
        Me.KryptonGroup2.PerformLayout()
        Me.infonolicgroup.ResumeLayout(False)
        Me.infonolicgroup.PerformLayout()
        Me.infolicgroup.ResumeLayout(False)
        Me.infolicgroup.PerformLayout()
        Me.infopanel.ResumeLayout(False)
        Me.infopanel.PerformLayout()
        'ButtonSpecHeaderGroup13
        Me.ButtonSpecHeaderGroup13.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.Close
        Me.ButtonSpecHeaderGroup13.UniqueName = "ButtonSpecHeaderGroup13"
    End Sub
End Class
