Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents KryptonLabel102 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lsposbeschreibungtb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel103 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lsposnametb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents lsposloeschenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents lsposneubutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonLabel110 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lsposartikelnummercombo As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents PositionQuantityBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel123 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lsposgrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents KryptonLabel111 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents PrintedCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonLabel113 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lsbispicker As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents KryptonLabel112 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lsvonpicker As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents lsmanuellradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents lsauftragradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents lsrechnungradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents lsvertragradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents KryptonLabel114 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lsgesperrtcb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents lsegalradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents lsposuntengroup As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents DataGridViewTextBoxColumn200 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn201 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn202 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn203 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn208 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn209 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lskombiradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents rwnlieferscheinbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents abkombiradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents abegalradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents abmanuellradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents abangebotradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents KryptonLabel105 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel106 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents abbispicker As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents KryptonLabel107 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents abvonpicker As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents abloeschenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents abrgerzeugenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents auftragsuchbox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents abdruckenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents auftragsgrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents abneubutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents ablserzeugenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents auftragspeichernbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonNavigator16 As ComponentFactory.Krypton.Navigator.KryptonNavigator
    Friend WithEvents KryptonPage56 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonPage57 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents DocumentCreatedCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents DeliveryCreatedCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox

    Private Sub InitializeAbpage()
        Me.abpage.SuspendLayout()
        'abpage
        Me.abpage.Controls.Add(Me.abkombiradio)
        Me.abpage.Controls.Add(Me.abegalradio)
        Me.abpage.Controls.Add(Me.abmanuellradio)
        Me.abpage.Controls.Add(Me.abangebotradio)
        Me.abpage.Controls.Add(Me.KryptonLabel105)
        Me.abpage.Controls.Add(Me.KryptonLabel106)
        Me.abpage.Controls.Add(Me.abbispicker)
        Me.abpage.Controls.Add(Me.abvonpicker)
        Me.abpage.Controls.Add(Me.abloeschenbutton)
        Me.abpage.Controls.Add(Me.abrgerzeugenbutton)
        Me.abpage.Controls.Add(Me.KryptonLabel107)
        Me.abpage.Controls.Add(Me.auftragsuchbox)
        Me.abpage.Controls.Add(Me.abdruckenbutton)
        Me.abpage.Controls.Add(Me.auftragsgrid)
        Me.abpage.Controls.Add(Me.abneubutton)
        Me.abpage.Controls.Add(Me.ablserzeugenbutton)
        Me.abpage.Controls.Add(Me.auftragspeichernbutton)
        Me.abpage.Controls.Add(Me.KryptonNavigator16)
        Me.abpage.Controls.Add(Me.DocumentCreatedCheckBox)
        Me.abpage.Controls.Add(Me.DeliveryCreatedCheckBox)
        Me.abpage.Name = "abpage"
        Me.abpage.Text = "Aufträge"
        'abkombiradio
        Me.abkombiradio.Location = New System.Drawing.Point(6, 6)
        Me.abkombiradio.Name = "abkombiradio"
        Me.abkombiradio.AutoSize = False
        Me.abkombiradio.Size = New System.Drawing.Size(98, 22)
        Me.abkombiradio.Text = "kombiniert"
        'abegalradio
        Me.abegalradio.Location = New System.Drawing.Point(110, 6)
        Me.abegalradio.Name = "abegalradio"
        Me.abegalradio.AutoSize = False
        Me.abegalradio.Size = New System.Drawing.Size(56, 22)
        Me.abegalradio.Text = "egal"
        'abmanuellradio
        Me.abmanuellradio.Location = New System.Drawing.Point(172, 6)
        Me.abmanuellradio.Name = "abmanuellradio"
        Me.abmanuellradio.AutoSize = False
        Me.abmanuellradio.Size = New System.Drawing.Size(77, 22)
        Me.abmanuellradio.Text = "manuell"
        'abangebotradio
        Me.abangebotradio.Location = New System.Drawing.Point(255, 6)
        Me.abangebotradio.Name = "abangebotradio"
        Me.abangebotradio.AutoSize = False
        Me.abangebotradio.Size = New System.Drawing.Size(77, 22)
        Me.abangebotradio.Text = "Angebot"
        'KryptonLabel105
        Me.KryptonLabel105.Location = New System.Drawing.Point(338, 9)
        Me.KryptonLabel105.Name = "KryptonLabel105"
        Me.KryptonLabel105.Text = "bis"
        'KryptonLabel106
        Me.KryptonLabel106.Location = New System.Drawing.Point(529, 9)
        Me.KryptonLabel106.Name = "KryptonLabel106"
        Me.KryptonLabel106.Text = "von"
        'abbispicker
        Me.abbispicker.Location = New System.Drawing.Point(383, 6)
        Me.abbispicker.Name = "abbispicker"
        Me.abbispicker.Size = New System.Drawing.Size(140, 20)
        'abvonpicker
        Me.abvonpicker.Location = New System.Drawing.Point(574, 6)
        Me.abvonpicker.Name = "abvonpicker"
        Me.abvonpicker.Size = New System.Drawing.Size(140, 20)
        'abloeschenbutton
        Me.abloeschenbutton.Location = New System.Drawing.Point(720, 6)
        Me.abloeschenbutton.Name = "abloeschenbutton"
        Me.abloeschenbutton.Size = New System.Drawing.Size(80, 26)
        Me.abloeschenbutton.Text = "Löschen"
        'abrgerzeugenbutton
        Me.abrgerzeugenbutton.Location = New System.Drawing.Point(806, 6)
        Me.abrgerzeugenbutton.Name = "abrgerzeugenbutton"
        Me.abrgerzeugenbutton.Size = New System.Drawing.Size(145, 26)
        Me.abrgerzeugenbutton.Text = "Rechnung erzeugen"
        'KryptonLabel107
        Me.KryptonLabel107.Location = New System.Drawing.Point(6, 41)
        Me.KryptonLabel107.Name = "KryptonLabel107"
        Me.KryptonLabel107.Text = "Suche"
        'auftragsuchbox
        Me.auftragsuchbox.Location = New System.Drawing.Point(51, 38)
        Me.auftragsuchbox.Name = "auftragsuchbox"
        Me.auftragsuchbox.Size = New System.Drawing.Size(260, 20)
        'abdruckenbutton
        Me.abdruckenbutton.Location = New System.Drawing.Point(317, 38)
        Me.abdruckenbutton.Name = "abdruckenbutton"
        Me.abdruckenbutton.Size = New System.Drawing.Size(80, 26)
        Me.abdruckenbutton.Text = "Drucken"
        'auftragsgrid
        Me.auftragsgrid.Location = New System.Drawing.Point(6, 70)
        Me.auftragsgrid.Name = "auftragsgrid"
        Me.auftragsgrid.Size = New System.Drawing.Size(1194, 190)
        Me.auftragsgrid.AllowUserToAddRows = False
        Me.auftragsgrid.Columns.Add("auftragsgridSpalte1", " ")
        Me.auftragsgrid.Columns.Add("auftragsgridSpalte2", " ")
        Me.auftragsgrid.Columns.Add("auftragsgridSpalte3", " ")
        Me.auftragsgrid.Columns.Add("auftragsgridSpalte4", " ")
        Me.auftragsgrid.Columns.Add("auftragsgridSpalte5", "Lnummer")
        Me.auftragsgrid.Columns.Add("auftragsgridSpalte6", " ")
        Me.auftragsgrid.Columns.Add("auftragsgridSpalte7", "Summe")
        Me.auftragsgrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'abneubutton
        Me.abneubutton.Location = New System.Drawing.Point(403, 38)
        Me.abneubutton.Name = "abneubutton"
        Me.abneubutton.Size = New System.Drawing.Size(80, 26)
        Me.abneubutton.Text = "Neu"
        'ablserzeugenbutton
        Me.ablserzeugenbutton.Location = New System.Drawing.Point(489, 38)
        Me.ablserzeugenbutton.Name = "ablserzeugenbutton"
        Me.ablserzeugenbutton.Size = New System.Drawing.Size(173, 26)
        Me.ablserzeugenbutton.Text = "Lieferschein erzeugen"
        'auftragspeichernbutton
        Me.auftragspeichernbutton.Location = New System.Drawing.Point(668, 38)
        Me.auftragspeichernbutton.Name = "auftragspeichernbutton"
        Me.auftragspeichernbutton.Size = New System.Drawing.Size(89, 26)
        Me.auftragspeichernbutton.Text = "Speichern"
        'KryptonNavigator16
        Me.KryptonNavigator16.Pages.AddRange(New ComponentFactory.Krypton.Navigator.KryptonPage() {Me.KryptonPage56, Me.KryptonPage57})
        Me.KryptonNavigator16.Location = New System.Drawing.Point(6, 266)
        Me.KryptonNavigator16.Name = "KryptonNavigator16"
        Me.KryptonNavigator16.Size = New System.Drawing.Size(1194, 374)
        'DocumentCreatedCheckBox
        Me.DocumentCreatedCheckBox.Location = New System.Drawing.Point(763, 38)
        Me.DocumentCreatedCheckBox.Name = "DocumentCreatedCheckBox"
        Me.DocumentCreatedCheckBox.Text = "Rechnung erzeugt"
        'DeliveryCreatedCheckBox
        Me.DeliveryCreatedCheckBox.Location = New System.Drawing.Point(909, 38)
        Me.DeliveryCreatedCheckBox.Name = "DeliveryCreatedCheckBox"
        Me.DeliveryCreatedCheckBox.Text = "Lieferschein erzeugt"
        Me.abpage.ResumeLayout(False)
        Me.abpage.PerformLayout()
    End Sub

    Private Sub InitializeLspage()
        Me.lspage.SuspendLayout()
        'lspage
        Me.lspage.Controls.Add(Me.KryptonNavigator10)
        Me.lspage.Controls.Add(Me.lsdruckenbutton)
        Me.lspage.Controls.Add(Me.lieferscheingrid)
        Me.lspage.Controls.Add(Me.lsneubutton)
        Me.lspage.Controls.Add(Me.lszusammenfassenbutton)
        Me.lspage.Controls.Add(Me.KryptonLabel112)
        Me.lspage.Controls.Add(Me.lieferscheinsuchbox)
        Me.lspage.Controls.Add(Me.lssperrenbutton)
        Me.lspage.Controls.Add(Me.lsloeschenbutton)
        Me.lspage.Controls.Add(Me.lsaufloesenbutton)
        Me.lspage.Controls.Add(Me.KryptonLabel111)
        Me.lspage.Controls.Add(Me.PrintedCheckBox)
        Me.lspage.Controls.Add(Me.KryptonLabel113)
        Me.lspage.Controls.Add(Me.lsbispicker)
        Me.lspage.Controls.Add(Me.lsvonpicker)
        Me.lspage.Controls.Add(Me.lsmanuellradio)
        Me.lspage.Controls.Add(Me.lsauftragradio)
        Me.lspage.Controls.Add(Me.lsrechnungradio)
        Me.lspage.Controls.Add(Me.lsvertragradio)
        Me.lspage.Controls.Add(Me.lsgesperrtcb)
        Me.lspage.Controls.Add(Me.lsegalradio)
        Me.lspage.Controls.Add(Me.lskombiradio)
        Me.lspage.Controls.Add(Me.lsangebotradio)
        Me.lspage.Name = "lspage"
        Me.lspage.Text = "Lieferscheine"
        'KryptonNavigator10
        Me.KryptonNavigator10.Pages.AddRange(New ComponentFactory.Krypton.Navigator.KryptonPage() {Me.KryptonPage54, Me.KryptonPage55})
        Me.KryptonNavigator10.Location = New System.Drawing.Point(6, 262)
        Me.KryptonNavigator10.Name = "KryptonNavigator10"
        Me.KryptonNavigator10.Size = New System.Drawing.Size(1194, 378)
        'lsdruckenbutton
        Me.lsdruckenbutton.Location = New System.Drawing.Point(6, 6)
        Me.lsdruckenbutton.Name = "lsdruckenbutton"
        Me.lsdruckenbutton.Size = New System.Drawing.Size(80, 26)
        Me.lsdruckenbutton.Text = "Drucken"
        'lieferscheingrid
        Me.lieferscheingrid.Location = New System.Drawing.Point(6, 66)
        Me.lieferscheingrid.Name = "lieferscheingrid"
        Me.lieferscheingrid.Size = New System.Drawing.Size(1194, 190)
        Me.lieferscheingrid.AllowUserToAddRows = False
        Me.lieferscheingrid.Columns.Add("lieferscheingridSpalte1", " ")
        Me.lieferscheingrid.Columns.Add(New System.Windows.Forms.DataGridViewImageColumn())
        Me.lieferscheingrid.Columns.Add(New System.Windows.Forms.DataGridViewImageColumn())
        Me.lieferscheingrid.Columns.Add("lieferscheingridSpalte4", " ")
        Me.lieferscheingrid.Columns.Add("lieferscheingridSpalte5", " ")
        Me.lieferscheingrid.Columns.Add("lieferscheingridSpalte6", " ")
        Me.lieferscheingrid.Columns.Add("lieferscheingridSpalte7", " ")
        Me.lieferscheingrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'lsneubutton
        Me.lsneubutton.Location = New System.Drawing.Point(92, 6)
        Me.lsneubutton.Name = "lsneubutton"
        Me.lsneubutton.Size = New System.Drawing.Size(80, 26)
        Me.lsneubutton.Text = "Neu"
        'lszusammenfassenbutton
        Me.lszusammenfassenbutton.Location = New System.Drawing.Point(178, 6)
        Me.lszusammenfassenbutton.Name = "lszusammenfassenbutton"
        Me.lszusammenfassenbutton.Size = New System.Drawing.Size(124, 26)
        Me.lszusammenfassenbutton.Text = "Zusammenfassen"
        'KryptonLabel112
        Me.KryptonLabel112.Location = New System.Drawing.Point(308, 9)
        Me.KryptonLabel112.Name = "KryptonLabel112"
        Me.KryptonLabel112.Text = "Suche"
        'lieferscheinsuchbox
        Me.lieferscheinsuchbox.Location = New System.Drawing.Point(353, 6)
        Me.lieferscheinsuchbox.Name = "lieferscheinsuchbox"
        Me.lieferscheinsuchbox.Size = New System.Drawing.Size(260, 20)
        'lssperrenbutton
        Me.lssperrenbutton.Location = New System.Drawing.Point(619, 6)
        Me.lssperrenbutton.Name = "lssperrenbutton"
        Me.lssperrenbutton.Size = New System.Drawing.Size(80, 26)
        Me.lssperrenbutton.Text = "Sperren"
        'lsloeschenbutton
        Me.lsloeschenbutton.Location = New System.Drawing.Point(705, 6)
        Me.lsloeschenbutton.Name = "lsloeschenbutton"
        Me.lsloeschenbutton.Size = New System.Drawing.Size(80, 26)
        Me.lsloeschenbutton.Text = "Löschen"
        'lsaufloesenbutton
        Me.lsaufloesenbutton.Location = New System.Drawing.Point(791, 6)
        Me.lsaufloesenbutton.Name = "lsaufloesenbutton"
        Me.lsaufloesenbutton.Size = New System.Drawing.Size(82, 26)
        Me.lsaufloesenbutton.Text = "Auflösen"
        'KryptonLabel111
        Me.KryptonLabel111.Location = New System.Drawing.Point(879, 9)
        Me.KryptonLabel111.Name = "KryptonLabel111"
        Me.KryptonLabel111.Text = "bis"
        'PrintedCheckBox
        Me.PrintedCheckBox.Location = New System.Drawing.Point(1070, 6)
        Me.PrintedCheckBox.Name = "PrintedCheckBox"
        Me.PrintedCheckBox.Text = "gedruckt"
        'KryptonLabel113
        Me.KryptonLabel113.Location = New System.Drawing.Point(6, 41)
        Me.KryptonLabel113.Name = "KryptonLabel113"
        Me.KryptonLabel113.Text = "von"
        'lsbispicker
        Me.lsbispicker.Location = New System.Drawing.Point(924, 6)
        Me.lsbispicker.Name = "lsbispicker"
        Me.lsbispicker.Size = New System.Drawing.Size(140, 20)
        'lsvonpicker
        Me.lsvonpicker.Location = New System.Drawing.Point(51, 38)
        Me.lsvonpicker.Name = "lsvonpicker"
        Me.lsvonpicker.Size = New System.Drawing.Size(140, 20)
        'lsmanuellradio
        Me.lsmanuellradio.Location = New System.Drawing.Point(197, 38)
        Me.lsmanuellradio.Name = "lsmanuellradio"
        Me.lsmanuellradio.AutoSize = False
        Me.lsmanuellradio.Size = New System.Drawing.Size(77, 22)
        Me.lsmanuellradio.Text = "manuell"
        'lsauftragradio
        Me.lsauftragradio.Location = New System.Drawing.Point(280, 38)
        Me.lsauftragradio.Name = "lsauftragradio"
        Me.lsauftragradio.AutoSize = False
        Me.lsauftragradio.Size = New System.Drawing.Size(77, 22)
        Me.lsauftragradio.Text = "Auftrag"
        'lsrechnungradio
        Me.lsrechnungradio.Location = New System.Drawing.Point(363, 38)
        Me.lsrechnungradio.Name = "lsrechnungradio"
        Me.lsrechnungradio.AutoSize = False
        Me.lsrechnungradio.Size = New System.Drawing.Size(84, 22)
        Me.lsrechnungradio.Text = "Rechnung"
        'lsvertragradio
        Me.lsvertragradio.Location = New System.Drawing.Point(453, 38)
        Me.lsvertragradio.Name = "lsvertragradio"
        Me.lsvertragradio.AutoSize = False
        Me.lsvertragradio.Size = New System.Drawing.Size(77, 22)
        Me.lsvertragradio.Text = "Vertrag"
        'lsgesperrtcb
        Me.lsgesperrtcb.Location = New System.Drawing.Point(536, 38)
        Me.lsgesperrtcb.Name = "lsgesperrtcb"
        Me.lsgesperrtcb.Text = "gesperrt"
        'lsegalradio
        Me.lsegalradio.Location = New System.Drawing.Point(626, 38)
        Me.lsegalradio.Name = "lsegalradio"
        Me.lsegalradio.AutoSize = False
        Me.lsegalradio.Size = New System.Drawing.Size(56, 22)
        Me.lsegalradio.Text = "egal"
        Me.lsegalradio.Checked = True
        'lskombiradio
        Me.lskombiradio.Location = New System.Drawing.Point(688, 38)
        Me.lskombiradio.Name = "lskombiradio"
        Me.lskombiradio.AutoSize = False
        Me.lskombiradio.Size = New System.Drawing.Size(98, 22)
        Me.lskombiradio.Text = "kombiniert"
        'lsangebotradio
        Me.lsangebotradio.Location = New System.Drawing.Point(792, 38)
        Me.lsangebotradio.Name = "lsangebotradio"
        Me.lsangebotradio.AutoSize = False
        Me.lsangebotradio.Size = New System.Drawing.Size(77, 22)
        Me.lsangebotradio.Text = "Angebot"
        Me.lspage.ResumeLayout(False)
        Me.lspage.PerformLayout()
    End Sub

    Private Sub InitializeKryptonPage55()
        Me.KryptonPage55.SuspendLayout()
        Me.lsposuntengroup.SuspendLayout()
        'KryptonPage55
        Me.KryptonPage55.Controls.Add(Me.lsposloeschenbutton)
        Me.KryptonPage55.Controls.Add(Me.lsposneubutton)
        Me.KryptonPage55.Controls.Add(Me.lsposgrid)
        Me.KryptonPage55.Controls.Add(Me.lsposuntengroup)
        Me.KryptonPage55.Name = "KryptonPage55"
        Me.KryptonPage55.AutoScroll = True
        Me.KryptonPage55.Text = "Positionen"
        'lsposloeschenbutton
        Me.lsposloeschenbutton.Location = New System.Drawing.Point(6, 6)
        Me.lsposloeschenbutton.Name = "lsposloeschenbutton"
        Me.lsposloeschenbutton.Size = New System.Drawing.Size(138, 26)
        Me.lsposloeschenbutton.Text = "Position löschen"
        'lsposneubutton
        Me.lsposneubutton.Location = New System.Drawing.Point(150, 6)
        Me.lsposneubutton.Name = "lsposneubutton"
        Me.lsposneubutton.Size = New System.Drawing.Size(117, 26)
        Me.lsposneubutton.Text = "Neue Position"
        'lsposgrid
        Me.lsposgrid.Location = New System.Drawing.Point(6, 267)
        Me.lsposgrid.Name = "lsposgrid"
        Me.lsposgrid.Size = New System.Drawing.Size(1154, 190)
        Me.lsposgrid.AllowUserToAddRows = False
        Me.lsposgrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn200, Me.DataGridViewTextBoxColumn201, Me.DataGridViewTextBoxColumn202, Me.DataGridViewTextBoxColumn203, Me.DataGridViewTextBoxColumn208, Me.DataGridViewTextBoxColumn209})
        Me.lsposgrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'DataGridViewTextBoxColumn200
        Me.DataGridViewTextBoxColumn200.HeaderText = " "
        Me.DataGridViewTextBoxColumn200.Name = "DataGridViewTextBoxColumn200"
        'DataGridViewTextBoxColumn201
        Me.DataGridViewTextBoxColumn201.HeaderText = " "
        Me.DataGridViewTextBoxColumn201.Name = "DataGridViewTextBoxColumn201"
        'DataGridViewTextBoxColumn202
        Me.DataGridViewTextBoxColumn202.HeaderText = " "
        Me.DataGridViewTextBoxColumn202.Name = "DataGridViewTextBoxColumn202"
        'DataGridViewTextBoxColumn203
        Me.DataGridViewTextBoxColumn203.HeaderText = " "
        Me.DataGridViewTextBoxColumn203.Name = "DataGridViewTextBoxColumn203"
        'DataGridViewTextBoxColumn208
        Me.DataGridViewTextBoxColumn208.HeaderText = " "
        Me.DataGridViewTextBoxColumn208.Name = "DataGridViewTextBoxColumn208"
        'DataGridViewTextBoxColumn209
        Me.DataGridViewTextBoxColumn209.HeaderText = " "
        Me.DataGridViewTextBoxColumn209.Name = "DataGridViewTextBoxColumn209"
        'lsposuntengroup
        Me.lsposuntengroup.Panel.Controls.Add(Me.KryptonLabel114)
        Me.lsposuntengroup.Panel.Controls.Add(Me.lsposartikelgruppecombo)
        Me.lsposuntengroup.Panel.Controls.Add(Me.LsPosPictureBox)
        Me.lsposuntengroup.Panel.Controls.Add(Me.KryptonLabel102)
        Me.lsposuntengroup.Panel.Controls.Add(Me.lsposbeschreibungtb)
        Me.lsposuntengroup.Panel.Controls.Add(Me.KryptonLabel103)
        Me.lsposuntengroup.Panel.Controls.Add(Me.lsposnametb)
        Me.lsposuntengroup.Panel.Controls.Add(Me.KryptonLabel110)
        Me.lsposuntengroup.Panel.Controls.Add(Me.lsposartikelnummercombo)
        Me.lsposuntengroup.Panel.Controls.Add(Me.PositionQuantityBox)
        Me.lsposuntengroup.Panel.Controls.Add(Me.KryptonLabel123)
        Me.lsposuntengroup.Location = New System.Drawing.Point(6, 38)
        Me.lsposuntengroup.Name = "lsposuntengroup"
        Me.lsposuntengroup.Size = New System.Drawing.Size(560, 223)
        Me.lsposuntengroup.Values.Heading = "Position"
        'KryptonLabel114
        Me.KryptonLabel114.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel114.Name = "KryptonLabel114"
        Me.KryptonLabel114.Text = "Artikelgruppe"
        'lsposartikelgruppecombo
        Me.lsposartikelgruppecombo.Location = New System.Drawing.Point(107, 6)
        Me.lsposartikelgruppecombo.Name = "lsposartikelgruppecombo"
        Me.lsposartikelgruppecombo.Size = New System.Drawing.Size(170, 21)
        Me.lsposartikelgruppecombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        'LsPosPictureBox
        Me.LsPosPictureBox.Location = New System.Drawing.Point(283, 6)
        Me.LsPosPictureBox.Name = "LsPosPictureBox"
        Me.LsPosPictureBox.Size = New System.Drawing.Size(100, 100)
        Me.LsPosPictureBox.Image = Global.App.Resources.Resources2.keinbild
        'KryptonLabel102
        Me.KryptonLabel102.Location = New System.Drawing.Point(6, 115)
        Me.KryptonLabel102.Name = "KryptonLabel102"
        Me.KryptonLabel102.Text = "Beschreibung"
        'lsposbeschreibungtb
        Me.lsposbeschreibungtb.Location = New System.Drawing.Point(107, 112)
        Me.lsposbeschreibungtb.Name = "lsposbeschreibungtb"
        Me.lsposbeschreibungtb.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel103
        Me.KryptonLabel103.Location = New System.Drawing.Point(6, 141)
        Me.KryptonLabel103.Name = "KryptonLabel103"
        Me.KryptonLabel103.Text = "Name"
        'lsposnametb
        Me.lsposnametb.Location = New System.Drawing.Point(107, 138)
        Me.lsposnametb.Name = "lsposnametb"
        Me.lsposnametb.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel110
        Me.KryptonLabel110.Location = New System.Drawing.Point(6, 167)
        Me.KryptonLabel110.Name = "KryptonLabel110"
        Me.KryptonLabel110.Text = "Artikel-Nr."
        'lsposartikelnummercombo
        Me.lsposartikelnummercombo.Location = New System.Drawing.Point(107, 164)
        Me.lsposartikelnummercombo.Name = "lsposartikelnummercombo"
        Me.lsposartikelnummercombo.Size = New System.Drawing.Size(170, 21)
        Me.lsposartikelnummercombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        'PositionQuantityBox
        Me.PositionQuantityBox.Location = New System.Drawing.Point(384, 164)
        Me.PositionQuantityBox.Name = "PositionQuantityBox"
        Me.PositionQuantityBox.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel123
        Me.KryptonLabel123.Location = New System.Drawing.Point(283, 167)
        Me.KryptonLabel123.Name = "KryptonLabel123"
        Me.KryptonLabel123.Text = "Menge"
        Me.lsposuntengroup.ResumeLayout(False)
        Me.lsposuntengroup.PerformLayout()
        Me.KryptonPage55.ResumeLayout(False)
        Me.KryptonPage55.PerformLayout()
    End Sub
End Class
