Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents NewArticleVatGroupComboBox As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents KryptonLabel334 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel335 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents artikelneupreistb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents artikelneumengetb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel336 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents artikelneubeschreibungtb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel337 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents artikelneunametb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents artikelneugrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents artikelneulistegruppecb As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents KryptonLabel330 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents artikelneuloeschenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents artikelneuaendernbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents artikelneuartikelgruppecb As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents KryptonLabel338 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents artikelneubildbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents artikelneubildpb As System.Windows.Forms.PictureBox
    Friend WithEvents KryptonLabel339 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonGroupBox59 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents KryptonLabel340 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents artikelneulisteaktivcb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents artikelneugalerieaktivcb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents artikelneugaleriegruppecb As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents KryptonLabel351 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents artikelneuartikelnummertb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents artikelneubildentfernenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents artikelneugaleriepanel As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents listenpage As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents auswertungenlistengrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents KryptonNavigator6 As ComponentFactory.Krypton.Navigator.KryptonNavigator
    Friend WithEvents ArticleTabPage2 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents ArticleTabPageTwo As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DunningLevelCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents SettledCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents bdrlruecklastschriftcb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents bdrlvonpicker As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents FromCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents ToCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents bdrlbispicker As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents bdrllastschriftcb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents ReversalCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents PartialPaymentCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents FullyPaidCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents CashDiscountCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents bdrlvertragsrechnungcb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents BookedCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents bdrlforderungsausfallcb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents UnpaidCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents ReminderFeesCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents DunningLevel3Radio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents DunningLevel2Radio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents DunningLevel1Radio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents DunningLevel0Radio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents bdrlartikelfiltercb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents bdrlagroup As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents KryptonGroupBox15 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox

    Private Sub InitializeListenpage()
        Me.listenpage.SuspendLayout()
        'listenpage
        Me.listenpage.Controls.Add(Me.auswertungenlistengrid)
        Me.listenpage.Controls.Add(Me.KryptonNavigator6)
        Me.listenpage.Name = "listenpage"
        Me.listenpage.Text = "Listen"
        'auswertungenlistengrid
        Me.auswertungenlistengrid.Location = New System.Drawing.Point(6, 6)
        Me.auswertungenlistengrid.Name = "auswertungenlistengrid"
        Me.auswertungenlistengrid.Size = New System.Drawing.Size(260, 634)
        Me.auswertungenlistengrid.AllowUserToAddRows = False
        Me.auswertungenlistengrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn3})
        Me.auswertungenlistengrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'DataGridViewTextBoxColumn1
        Me.DataGridViewTextBoxColumn1.HeaderText = " "
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        'DataGridViewTextBoxColumn3
        Me.DataGridViewTextBoxColumn3.HeaderText = " "
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        'KryptonNavigator6
        Me.KryptonNavigator6.Pages.AddRange(New ComponentFactory.Krypton.Navigator.KryptonPage() {Me.ArticleTabPage2, Me.ArticleTabPageTwo})
        Me.KryptonNavigator6.Location = New System.Drawing.Point(272, 6)
        Me.KryptonNavigator6.Name = "KryptonNavigator6"
        Me.KryptonNavigator6.Size = New System.Drawing.Size(948, 634)
        Me.listenpage.ResumeLayout(False)
        Me.listenpage.PerformLayout()
    End Sub

    Private Sub InitializeArticleTabPage2()
        Me.ArticleTabPage2.SuspendLayout()
        Me.bdrlagroup.SuspendLayout()
        Me.KryptonGroupBox14.SuspendLayout()
        Me.KryptonGroupBox15.SuspendLayout()
        Me.GroupFilterGroup.SuspendLayout()
        Me.KryptonGroupBox60.SuspendLayout()
        Me.KryptonGroupBox61.SuspendLayout()
        Me.KryptonGroupBox13.SuspendLayout()
        'ArticleTabPage2
        Me.ArticleTabPage2.Controls.Add(Me.DunningLevelCheckBox)
        Me.ArticleTabPage2.Controls.Add(Me.SettledCheckBox)
        Me.ArticleTabPage2.Controls.Add(Me.bdrlruecklastschriftcb)
        Me.ArticleTabPage2.Controls.Add(Me.KryptonLabel342)
        Me.ArticleTabPage2.Controls.Add(Me.bdrlvonpicker)
        Me.ArticleTabPage2.Controls.Add(Me.FromCheckBox)
        Me.ArticleTabPage2.Controls.Add(Me.ToCheckBox)
        Me.ArticleTabPage2.Controls.Add(Me.KryptonLabel284)
        Me.ArticleTabPage2.Controls.Add(Me.bdrlbispicker)
        Me.ArticleTabPage2.Controls.Add(Me.bdrllastschriftcb)
        Me.ArticleTabPage2.Controls.Add(Me.ReversalCheckBox)
        Me.ArticleTabPage2.Controls.Add(Me.PartialPaymentCheckBox)
        Me.ArticleTabPage2.Controls.Add(Me.FullyPaidCheckBox)
        Me.ArticleTabPage2.Controls.Add(Me.CashDiscountCheckBox)
        Me.ArticleTabPage2.Controls.Add(Me.bdrlvertragsrechnungcb)
        Me.ArticleTabPage2.Controls.Add(Me.BookedCheckBox)
        Me.ArticleTabPage2.Controls.Add(Me.bdrlforderungsausfallcb)
        Me.ArticleTabPage2.Controls.Add(Me.UnpaidCheckBox)
        Me.ArticleTabPage2.Controls.Add(Me.ReminderFeesCheckBox)
        Me.ArticleTabPage2.Controls.Add(Me.DunningLevel3Radio)
        Me.ArticleTabPage2.Controls.Add(Me.DunningLevel2Radio)
        Me.ArticleTabPage2.Controls.Add(Me.DunningLevel1Radio)
        Me.ArticleTabPage2.Controls.Add(Me.DunningLevel0Radio)
        Me.ArticleTabPage2.Controls.Add(Me.bdrlartikelfiltercb)
        Me.ArticleTabPage2.Controls.Add(Me.bdrlagroup)
        Me.ArticleTabPage2.Controls.Add(Me.KryptonButton10)
        Me.ArticleTabPage2.Controls.Add(Me.GroupFilterGroup)
        Me.ArticleTabPage2.Controls.Add(Me.bdrlartikelgruppenfiltercb)
        Me.ArticleTabPage2.Controls.Add(Me.KryptonGroupBox13)
        Me.ArticleTabPage2.Name = "ArticleTabPage2"
        Me.ArticleTabPage2.AutoScroll = True
        Me.ArticleTabPage2.Text = "Rechnungsliste"
        'DunningLevelCheckBox
        Me.DunningLevelCheckBox.Location = New System.Drawing.Point(6, 6)
        Me.DunningLevelCheckBox.Name = "DunningLevelCheckBox"
        Me.DunningLevelCheckBox.Text = "Mahnstufe"
        'SettledCheckBox
        Me.SettledCheckBox.Location = New System.Drawing.Point(103, 6)
        Me.SettledCheckBox.Name = "SettledCheckBox"
        Me.SettledCheckBox.Text = "erledigt"
        'bdrlruecklastschriftcb
        Me.bdrlruecklastschriftcb.Location = New System.Drawing.Point(193, 6)
        Me.bdrlruecklastschriftcb.Name = "bdrlruecklastschriftcb"
        Me.bdrlruecklastschriftcb.Text = "Rücklastschrift"
        'KryptonLabel342
        Me.KryptonLabel342.Location = New System.Drawing.Point(332, 9)
        Me.KryptonLabel342.Name = "KryptonLabel342"
        Me.KryptonLabel342.Text = "von"
        'bdrlvonpicker
        Me.bdrlvonpicker.Location = New System.Drawing.Point(363, 6)
        Me.bdrlvonpicker.Name = "bdrlvonpicker"
        Me.bdrlvonpicker.Size = New System.Drawing.Size(140, 20)
        'FromCheckBox
        Me.FromCheckBox.Location = New System.Drawing.Point(509, 6)
        Me.FromCheckBox.Name = "FromCheckBox"
        Me.FromCheckBox.Text = "von"
        'ToCheckBox
        Me.ToCheckBox.Location = New System.Drawing.Point(564, 6)
        Me.ToCheckBox.Name = "ToCheckBox"
        Me.ToCheckBox.Text = "bis"
        'KryptonLabel284
        Me.KryptonLabel284.Location = New System.Drawing.Point(619, 9)
        Me.KryptonLabel284.Name = "KryptonLabel284"
        Me.KryptonLabel284.Text = "bis"
        'bdrlbispicker
        Me.bdrlbispicker.Location = New System.Drawing.Point(650, 6)
        Me.bdrlbispicker.Name = "bdrlbispicker"
        Me.bdrlbispicker.Size = New System.Drawing.Size(140, 20)
        'bdrllastschriftcb
        Me.bdrllastschriftcb.Location = New System.Drawing.Point(796, 6)
        Me.bdrllastschriftcb.Name = "bdrllastschriftcb"
        Me.bdrllastschriftcb.Text = "Lastschrift"
        'ReversalCheckBox
        Me.ReversalCheckBox.Location = New System.Drawing.Point(6, 34)
        Me.ReversalCheckBox.Name = "ReversalCheckBox"
        Me.ReversalCheckBox.Text = "Storno"
        'PartialPaymentCheckBox
        Me.PartialPaymentCheckBox.Location = New System.Drawing.Point(82, 34)
        Me.PartialPaymentCheckBox.Name = "PartialPaymentCheckBox"
        Me.PartialPaymentCheckBox.Text = "Teilzahlung"
        'FullyPaidCheckBox
        Me.FullyPaidCheckBox.Location = New System.Drawing.Point(193, 34)
        Me.FullyPaidCheckBox.Name = "FullyPaidCheckBox"
        Me.FullyPaidCheckBox.Text = "bezahlt"
        'CashDiscountCheckBox
        Me.CashDiscountCheckBox.Location = New System.Drawing.Point(276, 34)
        Me.CashDiscountCheckBox.Name = "CashDiscountCheckBox"
        Me.CashDiscountCheckBox.Text = "Skonto"
        'bdrlvertragsrechnungcb
        Me.bdrlvertragsrechnungcb.Location = New System.Drawing.Point(352, 34)
        Me.bdrlvertragsrechnungcb.Name = "bdrlvertragsrechnungcb"
        Me.bdrlvertragsrechnungcb.Text = "Vertragsrechnung"
        'BookedCheckBox
        Me.BookedCheckBox.Location = New System.Drawing.Point(498, 34)
        Me.BookedCheckBox.Name = "BookedCheckBox"
        Me.BookedCheckBox.Text = "gebucht"
        'bdrlforderungsausfallcb
        Me.bdrlforderungsausfallcb.Location = New System.Drawing.Point(581, 34)
        Me.bdrlforderungsausfallcb.Name = "bdrlforderungsausfallcb"
        Me.bdrlforderungsausfallcb.Text = "Forderungsausfall"
        'UnpaidCheckBox
        Me.UnpaidCheckBox.Location = New System.Drawing.Point(734, 34)
        Me.UnpaidCheckBox.Name = "UnpaidCheckBox"
        Me.UnpaidCheckBox.Text = "unbezahlt"
        'ReminderFeesCheckBox
        Me.ReminderFeesCheckBox.Location = New System.Drawing.Point(6, 62)
        Me.ReminderFeesCheckBox.Name = "ReminderFeesCheckBox"
        Me.ReminderFeesCheckBox.Text = "Mahngebühren"
        'DunningLevel3Radio
        Me.DunningLevel3Radio.Location = New System.Drawing.Point(124, 62)
        Me.DunningLevel3Radio.Name = "DunningLevel3Radio"
        Me.DunningLevel3Radio.AutoSize = False
        Me.DunningLevel3Radio.Size = New System.Drawing.Size(77, 22)
        Me.DunningLevel3Radio.Text = "Stufe 3"
        'DunningLevel2Radio
        Me.DunningLevel2Radio.Location = New System.Drawing.Point(207, 62)
        Me.DunningLevel2Radio.Name = "DunningLevel2Radio"
        Me.DunningLevel2Radio.AutoSize = False
        Me.DunningLevel2Radio.Size = New System.Drawing.Size(77, 22)
        Me.DunningLevel2Radio.Text = "Stufe 2"
        'DunningLevel1Radio
        Me.DunningLevel1Radio.Location = New System.Drawing.Point(290, 62)
        Me.DunningLevel1Radio.Name = "DunningLevel1Radio"
        Me.DunningLevel1Radio.AutoSize = False
        Me.DunningLevel1Radio.Size = New System.Drawing.Size(77, 22)
        Me.DunningLevel1Radio.Text = "Stufe 1"
        'DunningLevel0Radio
        Me.DunningLevel0Radio.Location = New System.Drawing.Point(373, 62)
        Me.DunningLevel0Radio.Name = "DunningLevel0Radio"
        Me.DunningLevel0Radio.AutoSize = False
        Me.DunningLevel0Radio.Size = New System.Drawing.Size(77, 22)
        Me.DunningLevel0Radio.Text = "Stufe 0"
        'bdrlartikelfiltercb
        Me.bdrlartikelfiltercb.Location = New System.Drawing.Point(456, 62)
        Me.bdrlartikelfiltercb.Name = "bdrlartikelfiltercb"
        Me.bdrlartikelfiltercb.Text = "Artikelfilter"
        'bdrlagroup
        Me.bdrlagroup.Panel.Controls.Add(Me.KryptonGroupBox14)
        Me.bdrlagroup.Panel.Controls.Add(Me.KryptonGroupBox15)
        Me.bdrlagroup.Panel.Controls.Add(Me.bdrlagrid)
        Me.bdrlagroup.Panel.Controls.Add(Me.KryptonButton23)
        Me.bdrlagroup.Location = New System.Drawing.Point(6, 94)
        Me.bdrlagroup.Name = "bdrlagroup"
        Me.bdrlagroup.Size = New System.Drawing.Size(928, 338)
        Me.bdrlagroup.Values.Heading = "Artikel"
        'KryptonGroupBox14
        Me.KryptonGroupBox14.Panel.Controls.Add(Me.bdrlaexistiertnichtradio)
        Me.KryptonGroupBox14.Panel.Controls.Add(Me.bdrlaexistiertradio)
        Me.KryptonGroupBox14.Location = New System.Drawing.Point(6, 38)
        Me.KryptonGroupBox14.Name = "KryptonGroupBox14"
        Me.KryptonGroupBox14.Size = New System.Drawing.Size(252, 66)
        Me.KryptonGroupBox14.Values.Heading = "Bedingung"
        'bdrlaexistiertnichtradio
        Me.bdrlaexistiertnichtradio.Location = New System.Drawing.Point(6, 6)
        Me.bdrlaexistiertnichtradio.Name = "bdrlaexistiertnichtradio"
        Me.bdrlaexistiertnichtradio.AutoSize = False
        Me.bdrlaexistiertnichtradio.Size = New System.Drawing.Size(133, 22)
        Me.bdrlaexistiertnichtradio.Text = "existiert nicht"
        'bdrlaexistiertradio
        Me.bdrlaexistiertradio.Location = New System.Drawing.Point(145, 6)
        Me.bdrlaexistiertradio.Name = "bdrlaexistiertradio"
        Me.bdrlaexistiertradio.AutoSize = False
        Me.bdrlaexistiertradio.Size = New System.Drawing.Size(91, 22)
        Me.bdrlaexistiertradio.Text = "existiert"
        'KryptonGroupBox15
        Me.KryptonGroupBox15.Panel.Controls.Add(Me.bdrlaoderradio)
        Me.KryptonGroupBox15.Panel.Controls.Add(Me.bdrlaundradio)
        Me.KryptonGroupBox15.Location = New System.Drawing.Point(264, 38)
        Me.KryptonGroupBox15.Name = "KryptonGroupBox15"
        Me.KryptonGroupBox15.Size = New System.Drawing.Size(133, 66)
        Me.KryptonGroupBox15.Values.Heading = "Verknüpfung"
        'bdrlaoderradio
        Me.bdrlaoderradio.Location = New System.Drawing.Point(6, 6)
        Me.bdrlaoderradio.Name = "bdrlaoderradio"
        Me.bdrlaoderradio.AutoSize = False
        Me.bdrlaoderradio.Size = New System.Drawing.Size(56, 22)
        Me.bdrlaoderradio.Text = "oder"
        'bdrlaundradio
        Me.bdrlaundradio.Location = New System.Drawing.Point(68, 6)
        Me.bdrlaundradio.Name = "bdrlaundradio"
        Me.bdrlaundradio.AutoSize = False
        Me.bdrlaundradio.Size = New System.Drawing.Size(49, 22)
        Me.bdrlaundradio.Text = "und"
        'bdrlagrid
        Me.bdrlagrid.Location = New System.Drawing.Point(6, 110)
        Me.bdrlagrid.Name = "bdrlagrid"
        Me.bdrlagrid.Size = New System.Drawing.Size(906, 190)
        Me.bdrlagrid.AllowUserToAddRows = False
        Me.bdrlagrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2, Me.Column1, Me.Column2, Me.DataGridViewTextBoxColumn4})
        Me.bdrlagrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'DataGridViewTextBoxColumn2
        Me.DataGridViewTextBoxColumn2.HeaderText = " "
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        'Column1
        Me.Column1.HeaderText = " "
        Me.Column1.Name = "Column1"
        'Column2
        Me.Column2.HeaderText = " "
        Me.Column2.Name = "Column2"
        'DataGridViewTextBoxColumn4
        Me.DataGridViewTextBoxColumn4.HeaderText = " "
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        'KryptonButton23
        Me.KryptonButton23.Location = New System.Drawing.Point(6, 6)
        Me.KryptonButton23.Name = "KryptonButton23"
        Me.KryptonButton23.Size = New System.Drawing.Size(138, 26)
        Me.KryptonButton23.Text = "Auswahl umkehren"
        'KryptonButton10
        Me.KryptonButton10.Location = New System.Drawing.Point(581, 62)
        Me.KryptonButton10.Name = "KryptonButton10"
        Me.KryptonButton10.Size = New System.Drawing.Size(131, 26)
        Me.KryptonButton10.Text = "Liste erstellen"
        'GroupFilterGroup
        Me.GroupFilterGroup.Panel.Controls.Add(Me.KryptonButton26)
        Me.GroupFilterGroup.Panel.Controls.Add(Me.KryptonGroupBox60)
        Me.GroupFilterGroup.Panel.Controls.Add(Me.KryptonGroupBox61)
        Me.GroupFilterGroup.Panel.Controls.Add(Me.ArticleGroupGrid)
        Me.GroupFilterGroup.Location = New System.Drawing.Point(6, 438)
        Me.GroupFilterGroup.Name = "GroupFilterGroup"
        Me.GroupFilterGroup.Size = New System.Drawing.Size(928, 338)
        Me.GroupFilterGroup.Values.Heading = "Artikelgruppen"
        'KryptonButton26
        Me.KryptonButton26.Location = New System.Drawing.Point(6, 6)
        Me.KryptonButton26.Name = "KryptonButton26"
        Me.KryptonButton26.Size = New System.Drawing.Size(138, 26)
        Me.KryptonButton26.Text = "Auswahl umkehren"
        'KryptonGroupBox60
        Me.KryptonGroupBox60.Panel.Controls.Add(Me.bdrlgoderradio)
        Me.KryptonGroupBox60.Panel.Controls.Add(Me.bdrlgundradio)
        Me.KryptonGroupBox60.Location = New System.Drawing.Point(6, 38)
        Me.KryptonGroupBox60.Name = "KryptonGroupBox60"
        Me.KryptonGroupBox60.Size = New System.Drawing.Size(133, 66)
        Me.KryptonGroupBox60.Values.Heading = "Verknüpfung"
        'bdrlgoderradio
        Me.bdrlgoderradio.Location = New System.Drawing.Point(6, 6)
        Me.bdrlgoderradio.Name = "bdrlgoderradio"
        Me.bdrlgoderradio.AutoSize = False
        Me.bdrlgoderradio.Size = New System.Drawing.Size(56, 22)
        Me.bdrlgoderradio.Text = "oder"
        'bdrlgundradio
        Me.bdrlgundradio.Location = New System.Drawing.Point(68, 6)
        Me.bdrlgundradio.Name = "bdrlgundradio"
        Me.bdrlgundradio.AutoSize = False
        Me.bdrlgundradio.Size = New System.Drawing.Size(49, 22)
        Me.bdrlgundradio.Text = "und"
        'KryptonGroupBox61
        Me.KryptonGroupBox61.Panel.Controls.Add(Me.bdrlgexistiertnichtradio)
        Me.KryptonGroupBox61.Panel.Controls.Add(Me.bdrlgexistiertradio)
        Me.KryptonGroupBox61.Location = New System.Drawing.Point(145, 38)
        Me.KryptonGroupBox61.Name = "KryptonGroupBox61"
        Me.KryptonGroupBox61.Size = New System.Drawing.Size(252, 66)
        Me.KryptonGroupBox61.Values.Heading = "Bedingung"
        'bdrlgexistiertnichtradio
        Me.bdrlgexistiertnichtradio.Location = New System.Drawing.Point(6, 6)
        Me.bdrlgexistiertnichtradio.Name = "bdrlgexistiertnichtradio"
        Me.bdrlgexistiertnichtradio.AutoSize = False
        Me.bdrlgexistiertnichtradio.Size = New System.Drawing.Size(133, 22)
        Me.bdrlgexistiertnichtradio.Text = "existiert nicht"
        'bdrlgexistiertradio
        Me.bdrlgexistiertradio.Location = New System.Drawing.Point(145, 6)
        Me.bdrlgexistiertradio.Name = "bdrlgexistiertradio"
        Me.bdrlgexistiertradio.AutoSize = False
        Me.bdrlgexistiertradio.Size = New System.Drawing.Size(91, 22)
        Me.bdrlgexistiertradio.Text = "existiert"
        'ArticleGroupGrid
        Me.ArticleGroupGrid.Location = New System.Drawing.Point(6, 110)
        Me.ArticleGroupGrid.Name = "ArticleGroupGrid"
        Me.ArticleGroupGrid.Size = New System.Drawing.Size(906, 190)
        Me.ArticleGroupGrid.AllowUserToAddRows = False
        Me.ArticleGroupGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn5, Me.KryptonDataGridViewCheckBoxColumn3, Me.DataGridViewTextBoxColumn16})
        Me.ArticleGroupGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'DataGridViewTextBoxColumn5
        Me.DataGridViewTextBoxColumn5.HeaderText = " "
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        'KryptonDataGridViewCheckBoxColumn3
        Me.KryptonDataGridViewCheckBoxColumn3.HeaderText = " "
        Me.KryptonDataGridViewCheckBoxColumn3.Name = "KryptonDataGridViewCheckBoxColumn3"
        'DataGridViewTextBoxColumn16
        Me.DataGridViewTextBoxColumn16.HeaderText = " "
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        'bdrlartikelgruppenfiltercb
        Me.bdrlartikelgruppenfiltercb.Location = New System.Drawing.Point(718, 62)
        Me.bdrlartikelgruppenfiltercb.Name = "bdrlartikelgruppenfiltercb"
        Me.bdrlartikelgruppenfiltercb.Text = "Artikelgruppenfilter"
        'KryptonGroupBox13
        Me.KryptonGroupBox13.Panel.Controls.Add(Me.KryptonLabel270)
        Me.KryptonGroupBox13.Panel.Controls.Add(Me.ListSelectionCombo)
        Me.KryptonGroupBox13.Panel.Controls.Add(Me.ListNameTextBox)
        Me.KryptonGroupBox13.Panel.Controls.Add(Me.bdrllsaendernbutton)
        Me.KryptonGroupBox13.Panel.Controls.Add(Me.ListDeleteButton)
        Me.KryptonGroupBox13.Panel.Controls.Add(Me.KryptonLabel100)
        Me.KryptonGroupBox13.Location = New System.Drawing.Point(6, 782)
        Me.KryptonGroupBox13.Name = "KryptonGroupBox13"
        Me.KryptonGroupBox13.Size = New System.Drawing.Size(418, 96)
        Me.KryptonGroupBox13.Values.Heading = "Gespeicherte Listen"
        'KryptonLabel270
        Me.KryptonLabel270.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel270.Name = "KryptonLabel270"
        Me.KryptonLabel270.Text = "Liste"
        'ListSelectionCombo
        Me.ListSelectionCombo.Location = New System.Drawing.Point(51, 6)
        Me.ListSelectionCombo.Name = "ListSelectionCombo"
        Me.ListSelectionCombo.Size = New System.Drawing.Size(170, 21)
        Me.ListSelectionCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        'ListNameTextBox
        Me.ListNameTextBox.Location = New System.Drawing.Point(51, 38)
        Me.ListNameTextBox.Name = "ListNameTextBox"
        Me.ListNameTextBox.Size = New System.Drawing.Size(260, 20)
        'bdrllsaendernbutton
        Me.bdrllsaendernbutton.Location = New System.Drawing.Point(227, 6)
        Me.bdrllsaendernbutton.Name = "bdrllsaendernbutton"
        Me.bdrllsaendernbutton.Size = New System.Drawing.Size(89, 26)
        Me.bdrllsaendernbutton.Text = "Speichern"
        'ListDeleteButton
        Me.ListDeleteButton.Location = New System.Drawing.Point(322, 6)
        Me.ListDeleteButton.Name = "ListDeleteButton"
        Me.ListDeleteButton.Size = New System.Drawing.Size(80, 26)
        Me.ListDeleteButton.Text = "Löschen"
        'KryptonLabel100
        Me.KryptonLabel100.Location = New System.Drawing.Point(6, 41)
        Me.KryptonLabel100.Name = "KryptonLabel100"
        Me.KryptonLabel100.Text = "Name"
        Me.KryptonGroupBox13.ResumeLayout(False)
        Me.KryptonGroupBox13.PerformLayout()
        Me.KryptonGroupBox61.ResumeLayout(False)
        Me.KryptonGroupBox61.PerformLayout()
        Me.KryptonGroupBox60.ResumeLayout(False)
        Me.KryptonGroupBox60.PerformLayout()
        Me.GroupFilterGroup.ResumeLayout(False)
        Me.GroupFilterGroup.PerformLayout()
        Me.KryptonGroupBox15.ResumeLayout(False)
        Me.KryptonGroupBox15.PerformLayout()
        Me.KryptonGroupBox14.ResumeLayout(False)
        Me.KryptonGroupBox14.PerformLayout()
        Me.bdrlagroup.ResumeLayout(False)
        Me.bdrlagroup.PerformLayout()
        Me.ArticleTabPage2.ResumeLayout(False)
        Me.ArticleTabPage2.PerformLayout()
    End Sub

    Private Sub InitializeKryptonPage42()
        Me.KryptonPage42.SuspendLayout()
        Me.artikelneugroup.SuspendLayout()
        Me.KryptonGroupBox59.SuspendLayout()
        'KryptonPage42
        Me.KryptonPage42.Controls.Add(Me.KryptonNavigator15)
        Me.KryptonPage42.Controls.Add(Me.artikelneugroup)
        Me.KryptonPage42.Controls.Add(Me.artikelneuneubutton)
        Me.KryptonPage42.Controls.Add(Me.artikelneuloeschenbutton)
        Me.KryptonPage42.Controls.Add(Me.artikelneuaendernbutton)
        Me.KryptonPage42.Name = "KryptonPage42"
        Me.KryptonPage42.Text = "Artikel"
        'KryptonNavigator15
        Me.KryptonNavigator15.Pages.AddRange(New ComponentFactory.Krypton.Navigator.KryptonPage() {Me.KryptonPage45, Me.KryptonPage46})
        Me.KryptonNavigator15.Location = New System.Drawing.Point(6, 38)
        Me.KryptonNavigator15.Name = "KryptonNavigator15"
        Me.KryptonNavigator15.Size = New System.Drawing.Size(600, 602)
        'artikelneugroup
        Me.artikelneugroup.Panel.Controls.Add(Me.KryptonLabel326)
        Me.artikelneugroup.Panel.Controls.Add(Me.artikelneubruttoradio)
        Me.artikelneugroup.Panel.Controls.Add(Me.artikelneunettoradio)
        Me.artikelneugroup.Panel.Controls.Add(Me.artikelneuaktivcb)
        Me.artikelneugroup.Panel.Controls.Add(Me.KryptonLabel327)
        Me.artikelneugroup.Panel.Controls.Add(Me.KryptonLabel328)
        Me.artikelneugroup.Panel.Controls.Add(Me.artikelneuversandtb)
        Me.artikelneugroup.Panel.Controls.Add(Me.KryptonLabel329)
        Me.artikelneugroup.Panel.Controls.Add(Me.KryptonLabel331)
        Me.artikelneugroup.Panel.Controls.Add(Me.KryptonLabel332)
        Me.artikelneugroup.Panel.Controls.Add(Me.artikelneulaufzeitgruppecb)
        Me.artikelneugroup.Panel.Controls.Add(Me.artikelneuversandgruppecb)
        Me.artikelneugroup.Panel.Controls.Add(Me.KryptonLabel333)
        Me.artikelneugroup.Panel.Controls.Add(Me.NewArticleVatGroupComboBox)
        Me.artikelneugroup.Panel.Controls.Add(Me.KryptonLabel334)
        Me.artikelneugroup.Panel.Controls.Add(Me.KryptonLabel335)
        Me.artikelneugroup.Panel.Controls.Add(Me.artikelneupreistb)
        Me.artikelneugroup.Panel.Controls.Add(Me.artikelneumengetb)
        Me.artikelneugroup.Panel.Controls.Add(Me.KryptonLabel336)
        Me.artikelneugroup.Panel.Controls.Add(Me.artikelneubeschreibungtb)
        Me.artikelneugroup.Panel.Controls.Add(Me.KryptonLabel337)
        Me.artikelneugroup.Panel.Controls.Add(Me.artikelneunametb)
        Me.artikelneugroup.Panel.Controls.Add(Me.artikelneuartikelgruppecb)
        Me.artikelneugroup.Panel.Controls.Add(Me.KryptonLabel338)
        Me.artikelneugroup.Panel.Controls.Add(Me.KryptonGroupBox59)
        Me.artikelneugroup.Panel.Controls.Add(Me.KryptonLabel351)
        Me.artikelneugroup.Panel.Controls.Add(Me.artikelneuartikelnummertb)
        Me.artikelneugroup.Panel.Controls.Add(Me.KryptonLabel31)
        Me.artikelneugroup.Panel.Controls.Add(Me.artikelneustdzahlweisecombo)
        Me.artikelneugroup.Panel.Controls.Add(Me.KryptonLabel30)
        Me.artikelneugroup.Panel.Controls.Add(Me.artikelneustdrglegungscombo)
        Me.artikelneugroup.Location = New System.Drawing.Point(612, 38)
        Me.artikelneugroup.Name = "artikelneugroup"
        Me.artikelneugroup.Size = New System.Drawing.Size(511, 558)
        Me.artikelneugroup.Values.Heading = "Artikel"
        'KryptonLabel326
        Me.KryptonLabel326.Name = "KryptonLabel326"
        Me.KryptonLabel326.Visible = False
        'artikelneubruttoradio
        Me.artikelneubruttoradio.Location = New System.Drawing.Point(6, 6)
        Me.artikelneubruttoradio.Name = "artikelneubruttoradio"
        Me.artikelneubruttoradio.AutoSize = False
        Me.artikelneubruttoradio.Size = New System.Drawing.Size(70, 22)
        Me.artikelneubruttoradio.Text = "brutto"
        'artikelneunettoradio
        Me.artikelneunettoradio.Location = New System.Drawing.Point(82, 6)
        Me.artikelneunettoradio.Name = "artikelneunettoradio"
        Me.artikelneunettoradio.AutoSize = False
        Me.artikelneunettoradio.Size = New System.Drawing.Size(63, 22)
        Me.artikelneunettoradio.Text = "netto"
        'artikelneuaktivcb
        Me.artikelneuaktivcb.Location = New System.Drawing.Point(151, 6)
        Me.artikelneuaktivcb.Name = "artikelneuaktivcb"
        Me.artikelneuaktivcb.Text = "aktiv"
        'KryptonLabel327
        Me.KryptonLabel327.Location = New System.Drawing.Point(220, 9)
        Me.KryptonLabel327.Name = "KryptonLabel327"
        Me.KryptonLabel327.Text = "Versand"
        'KryptonLabel328
        Me.KryptonLabel328.Name = "KryptonLabel328"
        Me.KryptonLabel328.Visible = False
        'artikelneuversandtb
        Me.artikelneuversandtb.Location = New System.Drawing.Point(335, 6)
        Me.artikelneuversandtb.Name = "artikelneuversandtb"
        Me.artikelneuversandtb.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel329
        Me.KryptonLabel329.Location = New System.Drawing.Point(6, 37)
        Me.KryptonLabel329.Name = "KryptonLabel329"
        Me.KryptonLabel329.Text = "Laufzeitgruppe"
        'KryptonLabel331
        Me.KryptonLabel331.Location = New System.Drawing.Point(6, 64)
        Me.KryptonLabel331.Name = "KryptonLabel331"
        Me.KryptonLabel331.Text = "Versandgruppe"
        'KryptonLabel332
        Me.KryptonLabel332.Name = "KryptonLabel332"
        Me.KryptonLabel332.Visible = False
        'artikelneulaufzeitgruppecb
        Me.artikelneulaufzeitgruppecb.Location = New System.Drawing.Point(121, 34)
        Me.artikelneulaufzeitgruppecb.Name = "artikelneulaufzeitgruppecb"
        Me.artikelneulaufzeitgruppecb.Size = New System.Drawing.Size(170, 21)
        Me.artikelneulaufzeitgruppecb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        'artikelneuversandgruppecb
        Me.artikelneuversandgruppecb.Location = New System.Drawing.Point(121, 61)
        Me.artikelneuversandgruppecb.Name = "artikelneuversandgruppecb"
        Me.artikelneuversandgruppecb.Size = New System.Drawing.Size(170, 21)
        Me.artikelneuversandgruppecb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        'KryptonLabel333
        Me.KryptonLabel333.Location = New System.Drawing.Point(6, 91)
        Me.KryptonLabel333.Name = "KryptonLabel333"
        Me.KryptonLabel333.Text = "MwSt."
        'NewArticleVatGroupComboBox
        Me.NewArticleVatGroupComboBox.Location = New System.Drawing.Point(121, 88)
        Me.NewArticleVatGroupComboBox.Name = "NewArticleVatGroupComboBox"
        Me.NewArticleVatGroupComboBox.Size = New System.Drawing.Size(170, 21)
        Me.NewArticleVatGroupComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        'KryptonLabel334
        Me.KryptonLabel334.Location = New System.Drawing.Point(6, 118)
        Me.KryptonLabel334.Name = "KryptonLabel334"
        Me.KryptonLabel334.Text = "Preis"
        'KryptonLabel335
        Me.KryptonLabel335.Location = New System.Drawing.Point(6, 144)
        Me.KryptonLabel335.Name = "KryptonLabel335"
        Me.KryptonLabel335.Text = "Menge"
        'artikelneupreistb
        Me.artikelneupreistb.Location = New System.Drawing.Point(121, 115)
        Me.artikelneupreistb.Name = "artikelneupreistb"
        Me.artikelneupreistb.Size = New System.Drawing.Size(160, 20)
        'artikelneumengetb
        Me.artikelneumengetb.Location = New System.Drawing.Point(121, 141)
        Me.artikelneumengetb.Name = "artikelneumengetb"
        Me.artikelneumengetb.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel336
        Me.KryptonLabel336.Location = New System.Drawing.Point(6, 170)
        Me.KryptonLabel336.Name = "KryptonLabel336"
        Me.KryptonLabel336.Text = "Beschreibung"
        'artikelneubeschreibungtb
        Me.artikelneubeschreibungtb.Location = New System.Drawing.Point(121, 167)
        Me.artikelneubeschreibungtb.Name = "artikelneubeschreibungtb"
        Me.artikelneubeschreibungtb.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel337
        Me.KryptonLabel337.Location = New System.Drawing.Point(6, 196)
        Me.KryptonLabel337.Name = "KryptonLabel337"
        Me.KryptonLabel337.Text = "Name"
        'artikelneunametb
        Me.artikelneunametb.Location = New System.Drawing.Point(121, 193)
        Me.artikelneunametb.Name = "artikelneunametb"
        Me.artikelneunametb.Size = New System.Drawing.Size(260, 20)
        'artikelneuartikelgruppecb
        Me.artikelneuartikelgruppecb.Location = New System.Drawing.Point(121, 219)
        Me.artikelneuartikelgruppecb.Name = "artikelneuartikelgruppecb"
        Me.artikelneuartikelgruppecb.Size = New System.Drawing.Size(170, 21)
        Me.artikelneuartikelgruppecb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        'KryptonLabel338
        Me.KryptonLabel338.Location = New System.Drawing.Point(6, 222)
        Me.KryptonLabel338.Name = "KryptonLabel338"
        Me.KryptonLabel338.Text = "Artikelgruppe"
        'KryptonGroupBox59
        Me.KryptonGroupBox59.Panel.Controls.Add(Me.artikelneubildbutton)
        Me.KryptonGroupBox59.Panel.Controls.Add(Me.artikelneubildpb)
        Me.KryptonGroupBox59.Panel.Controls.Add(Me.KryptonLabel339)
        Me.KryptonGroupBox59.Panel.Controls.Add(Me.artikelneubildentfernenbutton)
        Me.KryptonGroupBox59.Location = New System.Drawing.Point(6, 326)
        Me.KryptonGroupBox59.Name = "KryptonGroupBox59"
        Me.KryptonGroupBox59.Size = New System.Drawing.Size(411, 194)
        Me.KryptonGroupBox59.Values.Heading = "Bild"
        'artikelneubildbutton
        Me.artikelneubildbutton.Location = New System.Drawing.Point(6, 6)
        Me.artikelneubildbutton.Name = "artikelneubildbutton"
        Me.artikelneubildbutton.Size = New System.Drawing.Size(103, 26)
        Me.artikelneubildbutton.Text = "Bild wählen"
        'artikelneubildpb
        Me.artikelneubildpb.Location = New System.Drawing.Point(115, 6)
        Me.artikelneubildpb.Name = "artikelneubildpb"
        Me.artikelneubildpb.Size = New System.Drawing.Size(150, 150)
        Me.artikelneubildpb.Image = Global.App.Resources.Resources2.keinbild
        'KryptonLabel339
        Me.KryptonLabel339.Name = "KryptonLabel339"
        Me.KryptonLabel339.Visible = False
        'artikelneubildentfernenbutton
        Me.artikelneubildentfernenbutton.Location = New System.Drawing.Point(271, 6)
        Me.artikelneubildentfernenbutton.Name = "artikelneubildentfernenbutton"
        Me.artikelneubildentfernenbutton.Size = New System.Drawing.Size(124, 26)
        Me.artikelneubildentfernenbutton.Text = "Bild entfernen"
        'KryptonLabel351
        Me.KryptonLabel351.Location = New System.Drawing.Point(6, 249)
        Me.KryptonLabel351.Name = "KryptonLabel351"
        Me.KryptonLabel351.Text = "Artikel-Nr."
        'artikelneuartikelnummertb
        Me.artikelneuartikelnummertb.Location = New System.Drawing.Point(121, 246)
        Me.artikelneuartikelnummertb.Name = "artikelneuartikelnummertb"
        Me.artikelneuartikelnummertb.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel31
        Me.KryptonLabel31.Location = New System.Drawing.Point(6, 275)
        Me.KryptonLabel31.Name = "KryptonLabel31"
        Me.KryptonLabel31.Text = "Zahlweise"
        'artikelneustdzahlweisecombo
        Me.artikelneustdzahlweisecombo.Location = New System.Drawing.Point(121, 272)
        Me.artikelneustdzahlweisecombo.Name = "artikelneustdzahlweisecombo"
        Me.artikelneustdzahlweisecombo.Size = New System.Drawing.Size(170, 21)
        Me.artikelneustdzahlweisecombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.artikelneustdzahlweisecombo.Items.AddRange(New Object() {"Rechnung", "Lastschrift", "Überweisung"})
        'KryptonLabel30
        Me.KryptonLabel30.Location = New System.Drawing.Point(6, 302)
        Me.KryptonLabel30.Name = "KryptonLabel30"
        Me.KryptonLabel30.Text = "Rechnungslegung"
        'artikelneustdrglegungscombo
        Me.artikelneustdrglegungscombo.Location = New System.Drawing.Point(121, 299)
        Me.artikelneustdrglegungscombo.Name = "artikelneustdrglegungscombo"
        Me.artikelneustdrglegungscombo.Size = New System.Drawing.Size(170, 21)
        Me.artikelneustdrglegungscombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.artikelneustdrglegungscombo.Items.AddRange(New Object() {"monatlich", "vierteljährlich", "halbjährlich", "jährlich"})
        'artikelneuneubutton
        Me.artikelneuneubutton.Location = New System.Drawing.Point(6, 6)
        Me.artikelneuneubutton.Name = "artikelneuneubutton"
        Me.artikelneuneubutton.Size = New System.Drawing.Size(80, 26)
        Me.artikelneuneubutton.Values.Image = Global.App.Resources.Resources2.page_white_star
        Me.artikelneuneubutton.Text = StringDecoder.Decode("mŧɴ")
        'artikelneuloeschenbutton
        Me.artikelneuloeschenbutton.Location = New System.Drawing.Point(92, 6)
        Me.artikelneuloeschenbutton.Name = "artikelneuloeschenbutton"
        Me.artikelneuloeschenbutton.Size = New System.Drawing.Size(80, 26)
        Me.artikelneuloeschenbutton.Text = "Löschen"
        'artikelneuaendernbutton
        Me.artikelneuaendernbutton.Location = New System.Drawing.Point(178, 6)
        Me.artikelneuaendernbutton.Name = "artikelneuaendernbutton"
        Me.artikelneuaendernbutton.Size = New System.Drawing.Size(80, 26)
        Me.artikelneuaendernbutton.Values.Image = Global.App.Resources.Resources2.disk
        Me.artikelneuaendernbutton.Text = "Ändern"
        Me.KryptonGroupBox59.ResumeLayout(False)
        Me.KryptonGroupBox59.PerformLayout()
        Me.artikelneugroup.ResumeLayout(False)
        Me.artikelneugroup.PerformLayout()
        Me.KryptonPage42.ResumeLayout(False)
        Me.KryptonPage42.PerformLayout()
    End Sub

    Private Sub InitializeKryptonPage45()
        Me.KryptonPage45.SuspendLayout()
        'KryptonPage45
        Me.KryptonPage45.Controls.Add(Me.artikelneugrid)
        Me.KryptonPage45.Controls.Add(Me.artikelneulistegruppecb)
        Me.KryptonPage45.Controls.Add(Me.KryptonLabel330)
        Me.KryptonPage45.Controls.Add(Me.KryptonLabel340)
        Me.KryptonPage45.Controls.Add(Me.artikelneulisteaktivcb)
        Me.KryptonPage45.Name = "KryptonPage45"
        Me.KryptonPage45.Text = "Liste"
        'artikelneugrid
        Me.artikelneugrid.Location = New System.Drawing.Point(6, 34)
        Me.artikelneugrid.Name = "artikelneugrid"
        Me.artikelneugrid.Size = New System.Drawing.Size(560, 536)
        Me.artikelneugrid.AllowUserToAddRows = False
        Me.artikelneugrid.Columns.Add("artikelneugridSpalte1", "Nr.")
        Me.artikelneugrid.Columns.Add("artikelneugridSpalte2", "Artikelnummer")
        Me.artikelneugrid.Columns.Add("artikelneugridSpalte3", "Name")
        Me.artikelneugrid.Columns.Add("artikelneugridSpalte4", "Einzelpreis")
        Me.artikelneugrid.Columns.Add(New System.Windows.Forms.DataGridViewCheckBoxColumn())
        Me.artikelneugrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'artikelneulistegruppecb
        Me.artikelneulistegruppecb.Location = New System.Drawing.Point(58, 6)
        Me.artikelneulistegruppecb.Name = "artikelneulistegruppecb"
        Me.artikelneulistegruppecb.Size = New System.Drawing.Size(170, 21)
        Me.artikelneulistegruppecb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        'KryptonLabel330
        Me.KryptonLabel330.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel330.Name = "KryptonLabel330"
        Me.KryptonLabel330.Text = "Gruppe"
        'KryptonLabel340
        Me.KryptonLabel340.Name = "KryptonLabel340"
        Me.KryptonLabel340.Visible = False
        'artikelneulisteaktivcb
        Me.artikelneulisteaktivcb.Location = New System.Drawing.Point(234, 6)
        Me.artikelneulisteaktivcb.Name = "artikelneulisteaktivcb"
        Me.artikelneulisteaktivcb.Text = "nur aktive"
        Me.KryptonPage45.ResumeLayout(False)
        Me.KryptonPage45.PerformLayout()
    End Sub

    Private Sub InitializeKryptonPage46()
        Me.KryptonPage46.SuspendLayout()
        Me.artikelneugaleriepanel.SuspendLayout()
        'KryptonPage46
        Me.KryptonPage46.Controls.Add(Me.artikelneugalerieaktivcb)
        Me.KryptonPage46.Controls.Add(Me.KryptonLabel91)
        Me.KryptonPage46.Controls.Add(Me.artikelneugaleriegruppecb)
        Me.KryptonPage46.Controls.Add(Me.artikelneugaleriepanel)
        Me.KryptonPage46.Name = "KryptonPage46"
        Me.KryptonPage46.Text = "Galerie"
        'artikelneugalerieaktivcb
        Me.artikelneugalerieaktivcb.Location = New System.Drawing.Point(6, 6)
        Me.artikelneugalerieaktivcb.Name = "artikelneugalerieaktivcb"
        Me.artikelneugalerieaktivcb.Text = "nur aktive"
        'KryptonLabel91
        Me.KryptonLabel91.Location = New System.Drawing.Point(110, 9)
        Me.KryptonLabel91.Name = "KryptonLabel91"
        Me.KryptonLabel91.Text = "Gruppe"
        'artikelneugaleriegruppecb
        Me.artikelneugaleriegruppecb.Location = New System.Drawing.Point(162, 6)
        Me.artikelneugaleriegruppecb.Name = "artikelneugaleriegruppecb"
        Me.artikelneugaleriegruppecb.Size = New System.Drawing.Size(170, 21)
        Me.artikelneugaleriegruppecb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        'artikelneugaleriepanel
        Me.artikelneugaleriepanel.Location = New System.Drawing.Point(6, 34)
        Me.artikelneugaleriepanel.Name = "artikelneugaleriepanel"
        Me.artikelneugaleriepanel.Size = New System.Drawing.Size(560, 536)
        Me.artikelneugaleriepanel.AutoScroll = True
        Me.artikelneugaleriepanel.ResumeLayout(False)
        Me.artikelneugaleriepanel.PerformLayout()
        Me.KryptonPage46.ResumeLayout(False)
        Me.KryptonPage46.PerformLayout()
    End Sub
End Class
