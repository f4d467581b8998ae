Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents KryptonRibbonGroupTriple3 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents ribbastelhilfe As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KryptonRibbonGroupTriple7 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents ribinfo As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents nutzerpanel As ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
    Friend WithEvents ButtonSpecHeaderGroup20 As ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup
    Friend WithEvents nvgrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents nvspeichernbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonLabel341 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents nvneubutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents nvlogintb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents ActiveCheckBox3 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents nvloeschenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonLabel372 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents PasswordTextBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel370 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents FirstNameTextBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel369 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents LastNameTextBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel368 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents nvntlogintb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents DataGridViewTextBoxColumn116 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn117 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn118 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column31 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn2 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents KryptonLabel392 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents ConfirmPasswordTextBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents nvabbrechenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents nvrechtegroup As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents PermissionCheckBox29 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents PermissionCheckBox28 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents PermissionCheckBox27 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents PermissionCheckBox26 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents PermissionCheckBox25 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents PermissionCheckBox24 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents PermissionCheckBox23 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents PermissionCheckBox22 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents PermissionCheckBox21 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents PermissionCheckBox20 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents PermissionCheckBox19 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents PermissionCheckBox18 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents PermissionCheckBox17 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents PermissionCheckBox16 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents PermissionCheckBox15 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents PermissionCheckBox14 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents PermissionCheckBox13 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents PermissionCheckBox12 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents PermissionCheckBox11 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents PermissionCheckBox10 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents PermissionCheckBox09 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents PermissionCheckBox08 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents nvkeinebutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents nvallebutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents nvstandardbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents nvvorlagebutton As ComponentFactory.Krypton.Toolkit.KryptonButton

    Private Sub CreateNutzerpanel()
        Me.nutzerpanel = New ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup()
        Me.nvgrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.nvspeichernbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.nvneubutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.nvloeschenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.nvabbrechenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.nvrechtegroup = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.OptionCheckBox00 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.OptionCheckBox01 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.OptionCheckBox02 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.OptionCheckBox03 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.OptionCheckBox04 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.OptionCheckBox05 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.OptionCheckBox06 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.OptionCheckBox07 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.PermissionCheckBox08 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.PermissionCheckBox09 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.PermissionCheckBox10 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.PermissionCheckBox11 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.PermissionCheckBox12 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.PermissionCheckBox13 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.PermissionCheckBox14 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.PermissionCheckBox15 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.PermissionCheckBox16 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.PermissionCheckBox17 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.PermissionCheckBox18 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.PermissionCheckBox19 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.PermissionCheckBox20 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.PermissionCheckBox21 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.PermissionCheckBox22 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.PermissionCheckBox23 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.PermissionCheckBox24 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.PermissionCheckBox25 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.PermissionCheckBox26 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.PermissionCheckBox27 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.PermissionCheckBox28 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.PermissionCheckBox29 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.OptionCheckBox30 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.nvstammgroup = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.KryptonLabel341 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.nvlogintb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.ActiveCheckBox3 = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonLabel372 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.PasswordTextBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel370 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.FirstNameTextBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel369 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.LastNameTextBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel368 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.nvntlogintb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel392 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.ConfirmPasswordTextBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.ButtonSpecHeaderGroup20 = New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup()
        Me.DataGridViewTextBoxColumn116 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn117 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn118 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column31 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
    End Sub

    Private Sub InitializeImportpanel()
        Me.importpanel.SuspendLayout()
        'importpanel
        Me.importpanel.Panel.Controls.Add(Me.KryptonNavigator2)
        Me.importpanel.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup() {Me.ButtonSpecHeaderGroup5})
        Me.importpanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.importpanel.Name = "importpanel"
        Me.importpanel.Size = New System.Drawing.Size(1248, 728)
        Me.importpanel.ValuesPrimary.Heading = "Import"
        Me.importpanel.Visible = False
        'KryptonNavigator2
        Me.KryptonNavigator2.Pages.AddRange(New ComponentFactory.Krypton.Navigator.KryptonPage() {Me.KryptonPage5, Me.KryptonPage6, Me.KryptonPage7, Me.KryptonPage8, Me.KryptonPage16})
        Me.KryptonNavigator2.Location = New System.Drawing.Point(6, 6)
        Me.KryptonNavigator2.Name = "KryptonNavigator2"
        Me.KryptonNavigator2.Size = New System.Drawing.Size(1234, 672)
        Me.importpanel.ResumeLayout(False)
        Me.importpanel.PerformLayout()
        'ButtonSpecHeaderGroup5
        Me.ButtonSpecHeaderGroup5.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.Close
        Me.ButtonSpecHeaderGroup5.UniqueName = "ButtonSpecHeaderGroup5"
    End Sub

    Private Sub InitializeKryptonPage6()
        Me.KryptonPage6.SuspendLayout()
        'KryptonPage6
        Me.KryptonPage6.Controls.Add(Me.KryptonButton7)
        Me.KryptonPage6.Controls.Add(Me.zebupb)
        Me.KryptonPage6.Name = "KryptonPage6"
        Me.KryptonPage6.Text = "Bankleitzahlen"
        'KryptonButton7
        Me.KryptonButton7.Location = New System.Drawing.Point(6, 6)
        Me.KryptonButton7.Name = "KryptonButton7"
        Me.KryptonButton7.Size = New System.Drawing.Size(131, 26)
        Me.KryptonButton7.Text = "BLZ-Liste laden"
        'zebupb
        Me.zebupb.Location = New System.Drawing.Point(143, 6)
        Me.zebupb.Name = "zebupb"
        Me.zebupb.Size = New System.Drawing.Size(260, 20)
        Me.KryptonPage6.ResumeLayout(False)
        Me.KryptonPage6.PerformLayout()
    End Sub

    Private Sub InitializeKryptonPage8()
        Me.KryptonPage8.SuspendLayout()
        'KryptonPage8
        Me.KryptonPage8.Name = "KryptonPage8"
        Me.KryptonPage8.Text = "Sonstiges"
        Me.KryptonPage8.Visible = False
        Me.KryptonPage8.ResumeLayout(False)
        Me.KryptonPage8.PerformLayout()
    End Sub

    Private Sub InitializeAuswertungspanel()
        Me.auswertungspanel.SuspendLayout()
        'auswertungspanel
        Me.auswertungspanel.Panel.Controls.Add(Me.KryptonNavigator3)
        Me.auswertungspanel.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup() {Me.ButtonSpecHeaderGroup7})
        Me.auswertungspanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.auswertungspanel.Name = "auswertungspanel"
        Me.auswertungspanel.Size = New System.Drawing.Size(1248, 728)
        Me.auswertungspanel.ValuesPrimary.Heading = "Auswertungen"
        Me.auswertungspanel.Visible = False
        'KryptonNavigator3
        Me.KryptonNavigator3.Pages.AddRange(New ComponentFactory.Krypton.Navigator.KryptonPage() {Me.diagpage, Me.listenpage})
        Me.KryptonNavigator3.Location = New System.Drawing.Point(6, 6)
        Me.KryptonNavigator3.Name = "KryptonNavigator3"
        Me.KryptonNavigator3.Size = New System.Drawing.Size(1234, 672)
        Me.auswertungspanel.ResumeLayout(False)
        Me.auswertungspanel.PerformLayout()
        'ButtonSpecHeaderGroup7
        Me.ButtonSpecHeaderGroup7.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.Close
        Me.ButtonSpecHeaderGroup7.UniqueName = "ButtonSpecHeaderGroup7"
    End Sub

    Private Sub InitializeCountTabPage()
        Me.CountTabPage.SuspendLayout()
        'CountTabPage
        Me.CountTabPage.Controls.Add(Me.diagbaanzahltotalradio)
        Me.CountTabPage.Controls.Add(Me.PrimaryCountRadio)
        Me.CountTabPage.Controls.Add(Me.diagbasummeradio)
        Me.CountTabPage.Controls.Add(Me.diagbalegendecb)
        Me.CountTabPage.Controls.Add(Me.PrimaryCountComboBox)
        Me.CountTabPage.Controls.Add(Me.diagbawertecb)
        Me.CountTabPage.Controls.Add(Me.KryptonLabel295)
        Me.CountTabPage.Controls.Add(Me.diagbaschriftlab)
        Me.CountTabPage.Controls.Add(Me.KryptonLabel296)
        Me.CountTabPage.Controls.Add(Me.diagbahintergrundlab)
        Me.CountTabPage.Controls.Add(Me.diagbabalken1lab)
        Me.CountTabPage.Controls.Add(Me.KryptonLabel302)
        Me.CountTabPage.Controls.Add(Me.diagbadiagbox)
        Me.CountTabPage.Controls.Add(Me.diagbadruckenbutton)
        Me.CountTabPage.Controls.Add(Me.KryptonLabel308)
        Me.CountTabPage.Controls.Add(Me.diagbabispicker)
        Me.CountTabPage.Controls.Add(Me.KryptonLabel309)
        Me.CountTabPage.Controls.Add(Me.diagbavonpicker)
        Me.CountTabPage.Name = "CountTabPage"
        Me.CountTabPage.Text = "Beste Artikel"
        'diagbaanzahltotalradio
        Me.diagbaanzahltotalradio.Location = New System.Drawing.Point(6, 6)
        Me.diagbaanzahltotalradio.Name = "diagbaanzahltotalradio"
        Me.diagbaanzahltotalradio.AutoSize = False
        Me.diagbaanzahltotalradio.Size = New System.Drawing.Size(119, 22)
        Me.diagbaanzahltotalradio.Text = "Anzahl gesamt"
        'PrimaryCountRadio
        Me.PrimaryCountRadio.Location = New System.Drawing.Point(131, 6)
        Me.PrimaryCountRadio.Name = "PrimaryCountRadio"
        Me.PrimaryCountRadio.AutoSize = False
        Me.PrimaryCountRadio.Size = New System.Drawing.Size(70, 22)
        Me.PrimaryCountRadio.Text = "Anzahl"
        'diagbasummeradio
        Me.diagbasummeradio.Location = New System.Drawing.Point(207, 6)
        Me.diagbasummeradio.Name = "diagbasummeradio"
        Me.diagbasummeradio.AutoSize = False
        Me.diagbasummeradio.Size = New System.Drawing.Size(63, 22)
        Me.diagbasummeradio.Text = "Summe"
        'diagbalegendecb
        Me.diagbalegendecb.Location = New System.Drawing.Point(276, 6)
        Me.diagbalegendecb.Name = "diagbalegendecb"
        Me.diagbalegendecb.Text = "Legende"
        'PrimaryCountComboBox
        Me.PrimaryCountComboBox.Location = New System.Drawing.Point(480, 6)
        Me.PrimaryCountComboBox.Name = "PrimaryCountComboBox"
        Me.PrimaryCountComboBox.Size = New System.Drawing.Size(170, 21)
        Me.PrimaryCountComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PrimaryCountComboBox.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50"})
        'diagbawertecb
        Me.diagbawertecb.Location = New System.Drawing.Point(359, 6)
        Me.diagbawertecb.Name = "diagbawertecb"
        Me.diagbawertecb.Text = "Werte"
        'KryptonLabel295
        Me.KryptonLabel295.Location = New System.Drawing.Point(428, 9)
        Me.KryptonLabel295.Name = "KryptonLabel295"
        Me.KryptonLabel295.Text = "Anzahl"
        'diagbaschriftlab
        Me.diagbaschriftlab.Location = New System.Drawing.Point(656, 6)
        Me.diagbaschriftlab.Name = "diagbaschriftlab"
        Me.diagbaschriftlab.Size = New System.Drawing.Size(90, 20)
        Me.diagbaschriftlab.Text = "Schrift"
        'KryptonLabel296
        Me.KryptonLabel296.Location = New System.Drawing.Point(752, 6)
        Me.KryptonLabel296.Name = "KryptonLabel296"
        Me.KryptonLabel296.Visible = False
        'diagbahintergrundlab
        Me.diagbahintergrundlab.Location = New System.Drawing.Point(768, 6)
        Me.diagbahintergrundlab.Name = "diagbahintergrundlab"
        Me.diagbahintergrundlab.Size = New System.Drawing.Size(90, 20)
        Me.diagbahintergrundlab.Text = "Hintergrund"
        'diagbabalken1lab
        Me.diagbabalken1lab.Location = New System.Drawing.Point(6, 34)
        Me.diagbabalken1lab.Name = "diagbabalken1lab"
        Me.diagbabalken1lab.Size = New System.Drawing.Size(90, 20)
        Me.diagbabalken1lab.Text = "Balken 1"
        'KryptonLabel302
        Me.KryptonLabel302.Location = New System.Drawing.Point(102, 34)
        Me.KryptonLabel302.Name = "KryptonLabel302"
        Me.KryptonLabel302.Visible = False
        'diagbadiagbox
        Me.diagbadiagbox.Location = New System.Drawing.Point(118, 34)
        Me.diagbadiagbox.Name = "diagbadiagbox"
        Me.diagbadiagbox.Size = New System.Drawing.Size(640, 300)
        'diagbadruckenbutton
        Me.diagbadruckenbutton.Location = New System.Drawing.Point(764, 34)
        Me.diagbadruckenbutton.Name = "diagbadruckenbutton"
        Me.diagbadruckenbutton.Size = New System.Drawing.Size(80, 26)
        Me.diagbadruckenbutton.Text = "Drucken"
        'KryptonLabel308
        Me.KryptonLabel308.Location = New System.Drawing.Point(6, 343)
        Me.KryptonLabel308.Name = "KryptonLabel308"
        Me.KryptonLabel308.Text = "bis"
        'diagbabispicker
        Me.diagbabispicker.Location = New System.Drawing.Point(58, 340)
        Me.diagbabispicker.Name = "diagbabispicker"
        Me.diagbabispicker.Size = New System.Drawing.Size(140, 20)
        'KryptonLabel309
        Me.KryptonLabel309.Location = New System.Drawing.Point(204, 343)
        Me.KryptonLabel309.Name = "KryptonLabel309"
        Me.KryptonLabel309.Text = "von"
        'diagbavonpicker
        Me.diagbavonpicker.Location = New System.Drawing.Point(256, 340)
        Me.diagbavonpicker.Name = "diagbavonpicker"
        Me.diagbavonpicker.Size = New System.Drawing.Size(140, 20)
        Me.CountTabPage.ResumeLayout(False)
        Me.CountTabPage.PerformLayout()
    End Sub

    Private Sub InitializeNutzerpanel()
        Me.nutzerpanel.SuspendLayout()
        Me.nvrechtegroup.SuspendLayout()
        Me.nvstammgroup.SuspendLayout()
        'nutzerpanel
        Me.nutzerpanel.Panel.Controls.Add(Me.nvgrid)
        Me.nutzerpanel.Panel.Controls.Add(Me.nvspeichernbutton)
        Me.nutzerpanel.Panel.Controls.Add(Me.nvneubutton)
        Me.nutzerpanel.Panel.Controls.Add(Me.nvloeschenbutton)
        Me.nutzerpanel.Panel.Controls.Add(Me.nvabbrechenbutton)
        Me.nutzerpanel.Panel.Controls.Add(Me.nvrechtegroup)
        Me.nutzerpanel.Panel.Controls.Add(Me.nvstammgroup)
        Me.nutzerpanel.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup() {Me.ButtonSpecHeaderGroup20})
        Me.nutzerpanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nutzerpanel.Name = "nutzerpanel"
        Me.nutzerpanel.Size = New System.Drawing.Size(1248, 728)
        Me.nutzerpanel.ValuesPrimary.Heading = "Nutzerverwaltung"
        Me.nutzerpanel.Visible = False
        'nvgrid
        Me.nvgrid.Location = New System.Drawing.Point(6, 306)
        Me.nvgrid.Name = "nvgrid"
        Me.nvgrid.Size = New System.Drawing.Size(1234, 372)
        Me.nvgrid.AllowUserToAddRows = False
        Me.nvgrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn116, Me.DataGridViewTextBoxColumn117, Me.DataGridViewTextBoxColumn118, Me.Column31, Me.DataGridViewCheckBoxColumn2})
        Me.nvgrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'DataGridViewTextBoxColumn116
        Me.DataGridViewTextBoxColumn116.HeaderText = " "
        Me.DataGridViewTextBoxColumn116.Name = "DataGridViewTextBoxColumn116"
        'DataGridViewTextBoxColumn117
        Me.DataGridViewTextBoxColumn117.HeaderText = " "
        Me.DataGridViewTextBoxColumn117.Name = "DataGridViewTextBoxColumn117"
        'DataGridViewTextBoxColumn118
        Me.DataGridViewTextBoxColumn118.HeaderText = " "
        Me.DataGridViewTextBoxColumn118.Name = "DataGridViewTextBoxColumn118"
        'Column31
        Me.Column31.HeaderText = " "
        Me.Column31.Name = "Column31"
        'DataGridViewCheckBoxColumn2
        Me.DataGridViewCheckBoxColumn2.HeaderText = " "
        Me.DataGridViewCheckBoxColumn2.Name = "DataGridViewCheckBoxColumn2"
        'nvspeichernbutton
        Me.nvspeichernbutton.Location = New System.Drawing.Point(6, 6)
        Me.nvspeichernbutton.Name = "nvspeichernbutton"
        Me.nvspeichernbutton.Size = New System.Drawing.Size(89, 26)
        Me.nvspeichernbutton.Text = "Speichern"
        'nvneubutton
        Me.nvneubutton.Location = New System.Drawing.Point(101, 6)
        Me.nvneubutton.Name = "nvneubutton"
        Me.nvneubutton.Size = New System.Drawing.Size(80, 26)
        Me.nvneubutton.Text = "Neu"
        'nvloeschenbutton
        Me.nvloeschenbutton.Location = New System.Drawing.Point(187, 6)
        Me.nvloeschenbutton.Name = "nvloeschenbutton"
        Me.nvloeschenbutton.Size = New System.Drawing.Size(80, 26)
        Me.nvloeschenbutton.Text = "Löschen"
        'nvabbrechenbutton
        Me.nvabbrechenbutton.Location = New System.Drawing.Point(273, 6)
        Me.nvabbrechenbutton.Name = "nvabbrechenbutton"
        Me.nvabbrechenbutton.Size = New System.Drawing.Size(89, 26)
        Me.nvabbrechenbutton.Values.Image = Global.App.Resources.Resources2.cancel
        Me.nvabbrechenbutton.Text = "Abbrechen"
        'nvrechtegroup
        Me.nvrechtegroup.Panel.Controls.Add(Me.OptionCheckBox00)
        Me.nvrechtegroup.Panel.Controls.Add(Me.OptionCheckBox01)
        Me.nvrechtegroup.Panel.Controls.Add(Me.OptionCheckBox02)
        Me.nvrechtegroup.Panel.Controls.Add(Me.OptionCheckBox03)
        Me.nvrechtegroup.Panel.Controls.Add(Me.OptionCheckBox04)
        Me.nvrechtegroup.Panel.Controls.Add(Me.OptionCheckBox05)
        Me.nvrechtegroup.Panel.Controls.Add(Me.OptionCheckBox06)
        Me.nvrechtegroup.Panel.Controls.Add(Me.OptionCheckBox07)
        Me.nvrechtegroup.Panel.Controls.Add(Me.PermissionCheckBox08)
        Me.nvrechtegroup.Panel.Controls.Add(Me.PermissionCheckBox09)
        Me.nvrechtegroup.Panel.Controls.Add(Me.PermissionCheckBox10)
        Me.nvrechtegroup.Panel.Controls.Add(Me.PermissionCheckBox11)
        Me.nvrechtegroup.Panel.Controls.Add(Me.PermissionCheckBox12)
        Me.nvrechtegroup.Panel.Controls.Add(Me.PermissionCheckBox13)
        Me.nvrechtegroup.Panel.Controls.Add(Me.PermissionCheckBox14)
        Me.nvrechtegroup.Panel.Controls.Add(Me.PermissionCheckBox15)
        Me.nvrechtegroup.Panel.Controls.Add(Me.PermissionCheckBox16)
        Me.nvrechtegroup.Panel.Controls.Add(Me.PermissionCheckBox17)
        Me.nvrechtegroup.Panel.Controls.Add(Me.PermissionCheckBox18)
        Me.nvrechtegroup.Panel.Controls.Add(Me.PermissionCheckBox19)
        Me.nvrechtegroup.Panel.Controls.Add(Me.PermissionCheckBox20)
        Me.nvrechtegroup.Panel.Controls.Add(Me.PermissionCheckBox21)
        Me.nvrechtegroup.Panel.Controls.Add(Me.PermissionCheckBox22)
        Me.nvrechtegroup.Panel.Controls.Add(Me.PermissionCheckBox23)
        Me.nvrechtegroup.Panel.Controls.Add(Me.PermissionCheckBox24)
        Me.nvrechtegroup.Panel.Controls.Add(Me.PermissionCheckBox25)
        Me.nvrechtegroup.Panel.Controls.Add(Me.PermissionCheckBox26)
        Me.nvrechtegroup.Panel.Controls.Add(Me.PermissionCheckBox27)
        Me.nvrechtegroup.Panel.Controls.Add(Me.PermissionCheckBox28)
        Me.nvrechtegroup.Panel.Controls.Add(Me.PermissionCheckBox29)
        Me.nvrechtegroup.Panel.Controls.Add(Me.OptionCheckBox30)
        Me.nvrechtegroup.Location = New System.Drawing.Point(6, 38)
        Me.nvrechtegroup.Name = "nvrechtegroup"
        Me.nvrechtegroup.Size = New System.Drawing.Size(557, 266)
        Me.nvrechtegroup.Values.Heading = "Rechte"
        'OptionCheckBox00
        Me.OptionCheckBox00.Location = New System.Drawing.Point(6, 6)
        Me.OptionCheckBox00.Name = "OptionCheckBox00"
        Me.OptionCheckBox00.Text = "Kunden"
        'OptionCheckBox01
        Me.OptionCheckBox01.Location = New System.Drawing.Point(82, 6)
        Me.OptionCheckBox01.Name = "OptionCheckBox01"
        Me.OptionCheckBox01.Text = "Kundenstammdaten"
        'OptionCheckBox02
        Me.OptionCheckBox02.Location = New System.Drawing.Point(228, 6)
        Me.OptionCheckBox02.Name = "OptionCheckBox02"
        Me.OptionCheckBox02.Text = "Kundenverträge"
        'OptionCheckBox03
        Me.OptionCheckBox03.Location = New System.Drawing.Point(360, 6)
        Me.OptionCheckBox03.Name = "OptionCheckBox03"
        Me.OptionCheckBox03.Text = "Artikel"
        'OptionCheckBox04
        Me.OptionCheckBox04.Location = New System.Drawing.Point(6, 34)
        Me.OptionCheckBox04.Name = "OptionCheckBox04"
        Me.OptionCheckBox04.Text = "Artikelgruppen"
        'OptionCheckBox05
        Me.OptionCheckBox05.Location = New System.Drawing.Point(138, 34)
        Me.OptionCheckBox05.Name = "OptionCheckBox05"
        Me.OptionCheckBox05.Text = "Auftragswesen"
        'OptionCheckBox06
        Me.OptionCheckBox06.Location = New System.Drawing.Point(263, 34)
        Me.OptionCheckBox06.Name = "OptionCheckBox06"
        Me.OptionCheckBox06.Text = "Angebote"
        'OptionCheckBox07
        Me.OptionCheckBox07.Location = New System.Drawing.Point(353, 34)
        Me.OptionCheckBox07.Name = "OptionCheckBox07"
        Me.OptionCheckBox07.Text = "Vertragsangebote"
        'PermissionCheckBox08
        Me.PermissionCheckBox08.Location = New System.Drawing.Point(6, 62)
        Me.PermissionCheckBox08.Name = "PermissionCheckBox08"
        Me.PermissionCheckBox08.Text = "Aufträge"
        'PermissionCheckBox09
        Me.PermissionCheckBox09.Location = New System.Drawing.Point(96, 62)
        Me.PermissionCheckBox09.Name = "PermissionCheckBox09"
        Me.PermissionCheckBox09.Text = "Lieferscheine"
        'PermissionCheckBox10
        Me.PermissionCheckBox10.Location = New System.Drawing.Point(221, 62)
        Me.PermissionCheckBox10.Name = "PermissionCheckBox10"
        Me.PermissionCheckBox10.Text = "Vertragsprüfung"
        'PermissionCheckBox11
        Me.PermissionCheckBox11.Location = New System.Drawing.Point(360, 62)
        Me.PermissionCheckBox11.Name = "PermissionCheckBox11"
        Me.PermissionCheckBox11.Text = "Fakturierung"
        'PermissionCheckBox12
        Me.PermissionCheckBox12.Location = New System.Drawing.Point(6, 90)
        Me.PermissionCheckBox12.Name = "PermissionCheckBox12"
        Me.PermissionCheckBox12.Text = "Vertragsrechnungen"
        'PermissionCheckBox13
        Me.PermissionCheckBox13.Location = New System.Drawing.Point(166, 90)
        Me.PermissionCheckBox13.Name = "PermissionCheckBox13"
        Me.PermissionCheckBox13.Text = "Manuelle Rechnungen"
        'PermissionCheckBox14
        Me.PermissionCheckBox14.Location = New System.Drawing.Point(333, 90)
        Me.PermissionCheckBox14.Name = "PermissionCheckBox14"
        Me.PermissionCheckBox14.Text = "Lastschriften"
        'PermissionCheckBox15
        Me.PermissionCheckBox15.Location = New System.Drawing.Point(6, 118)
        Me.PermissionCheckBox15.Name = "PermissionCheckBox15"
        Me.PermissionCheckBox15.Text = "Rechnungswesen"
        'PermissionCheckBox16
        Me.PermissionCheckBox16.Location = New System.Drawing.Point(138, 118)
        Me.PermissionCheckBox16.Name = "PermissionCheckBox16"
        Me.PermissionCheckBox16.Text = "Versand"
        'PermissionCheckBox17
        Me.PermissionCheckBox17.Location = New System.Drawing.Point(221, 118)
        Me.PermissionCheckBox17.Name = "PermissionCheckBox17"
        Me.PermissionCheckBox17.Text = "Auswertungen"
        'PermissionCheckBox18
        Me.PermissionCheckBox18.Location = New System.Drawing.Point(339, 118)
        Me.PermissionCheckBox18.Name = "PermissionCheckBox18"
        Me.PermissionCheckBox18.Text = "Diagramme"
        'PermissionCheckBox19
        Me.PermissionCheckBox19.Location = New System.Drawing.Point(436, 118)
        Me.PermissionCheckBox19.Name = "PermissionCheckBox19"
        Me.PermissionCheckBox19.Text = "Listen"
        'PermissionCheckBox20
        Me.PermissionCheckBox20.Location = New System.Drawing.Point(6, 146)
        Me.PermissionCheckBox20.Name = "PermissionCheckBox20"
        Me.PermissionCheckBox20.Text = "Druckstapel"
        'PermissionCheckBox21
        Me.PermissionCheckBox21.Location = New System.Drawing.Point(117, 146)
        Me.PermissionCheckBox21.Name = "PermissionCheckBox21"
        Me.PermissionCheckBox21.Text = "Stammdaten"
        'PermissionCheckBox22
        Me.PermissionCheckBox22.Location = New System.Drawing.Point(221, 146)
        Me.PermissionCheckBox22.Name = "PermissionCheckBox22"
        Me.PermissionCheckBox22.Text = "Einstellungen"
        'PermissionCheckBox23
        Me.PermissionCheckBox23.Location = New System.Drawing.Point(346, 146)
        Me.PermissionCheckBox23.Name = "PermissionCheckBox23"
        Me.PermissionCheckBox23.Text = "Lizenzimport"
        'PermissionCheckBox24
        Me.PermissionCheckBox24.Location = New System.Drawing.Point(6, 174)
        Me.PermissionCheckBox24.Name = "PermissionCheckBox24"
        Me.PermissionCheckBox24.Text = "Nutzerverwaltung"
        'PermissionCheckBox25
        Me.PermissionCheckBox25.Location = New System.Drawing.Point(152, 174)
        Me.PermissionCheckBox25.Name = "PermissionCheckBox25"
        Me.PermissionCheckBox25.Text = "Import"
        'PermissionCheckBox26
        Me.PermissionCheckBox26.Location = New System.Drawing.Point(228, 174)
        Me.PermissionCheckBox26.Name = "PermissionCheckBox26"
        Me.PermissionCheckBox26.Text = "Protokoll"
        'PermissionCheckBox27
        Me.PermissionCheckBox27.Location = New System.Drawing.Point(325, 174)
        Me.PermissionCheckBox27.Name = "PermissionCheckBox27"
        Me.PermissionCheckBox27.Text = "Sicherung"
        'PermissionCheckBox28
        Me.PermissionCheckBox28.Location = New System.Drawing.Point(422, 174)
        Me.PermissionCheckBox28.Name = "PermissionCheckBox28"
        Me.PermissionCheckBox28.Text = "Rücksicherung"
        'PermissionCheckBox29
        Me.PermissionCheckBox29.Location = New System.Drawing.Point(6, 202)
        Me.PermissionCheckBox29.Name = "PermissionCheckBox29"
        Me.PermissionCheckBox29.Text = "Recht 29"
        'OptionCheckBox30
        Me.OptionCheckBox30.Location = New System.Drawing.Point(96, 202)
        Me.OptionCheckBox30.Name = "OptionCheckBox30"
        Me.OptionCheckBox30.Text = "Rechnungsübersicht"
        'nvkeinebutton, nvallebutton, nvstandardbutton, nvvorlagebutton (presets of the rights)
        Me.nvkeinebutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.nvallebutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.nvstandardbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.nvvorlagebutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.nvrechtegroup.Panel.Controls.Add(Me.nvkeinebutton)
        Me.nvrechtegroup.Panel.Controls.Add(Me.nvallebutton)
        Me.nvrechtegroup.Panel.Controls.Add(Me.nvstandardbutton)
        Me.nvrechtegroup.Panel.Controls.Add(Me.nvvorlagebutton)
        Me.nvkeinebutton.Location = New System.Drawing.Point(6, 222)
        Me.nvkeinebutton.Name = "nvkeinebutton"
        Me.nvkeinebutton.Size = New System.Drawing.Size(80, 22)
        Me.nvkeinebutton.Text = "Keine"
        Me.nvallebutton.Location = New System.Drawing.Point(92, 222)
        Me.nvallebutton.Name = "nvallebutton"
        Me.nvallebutton.Size = New System.Drawing.Size(80, 22)
        Me.nvallebutton.Text = "Alle"
        Me.nvstandardbutton.Location = New System.Drawing.Point(178, 222)
        Me.nvstandardbutton.Name = "nvstandardbutton"
        Me.nvstandardbutton.Size = New System.Drawing.Size(80, 22)
        Me.nvstandardbutton.Text = "Standard"
        Me.nvvorlagebutton.Location = New System.Drawing.Point(264, 222)
        Me.nvvorlagebutton.Name = "nvvorlagebutton"
        Me.nvvorlagebutton.Size = New System.Drawing.Size(80, 22)
        Me.nvvorlagebutton.Text = "Vorlage"
        AddHandler Me.nvkeinebutton.Click, AddressOf Me.UncheckAllOptions
        AddHandler Me.nvallebutton.Click, AddressOf Me.CheckAllOptions
        AddHandler Me.nvstandardbutton.Click, AddressOf Me.SelectDefaultOptions
        AddHandler Me.nvvorlagebutton.Click, AddressOf Me.SelectPresetOptions
        'nvstammgroup
        Me.nvstammgroup.Panel.Controls.Add(Me.KryptonLabel341)
        Me.nvstammgroup.Panel.Controls.Add(Me.nvlogintb)
        Me.nvstammgroup.Panel.Controls.Add(Me.ActiveCheckBox3)
        Me.nvstammgroup.Panel.Controls.Add(Me.KryptonLabel372)
        Me.nvstammgroup.Panel.Controls.Add(Me.PasswordTextBox)
        Me.nvstammgroup.Panel.Controls.Add(Me.KryptonLabel370)
        Me.nvstammgroup.Panel.Controls.Add(Me.FirstNameTextBox)
        Me.nvstammgroup.Panel.Controls.Add(Me.KryptonLabel369)
        Me.nvstammgroup.Panel.Controls.Add(Me.LastNameTextBox)
        Me.nvstammgroup.Panel.Controls.Add(Me.KryptonLabel368)
        Me.nvstammgroup.Panel.Controls.Add(Me.nvntlogintb)
        Me.nvstammgroup.Panel.Controls.Add(Me.KryptonLabel392)
        Me.nvstammgroup.Panel.Controls.Add(Me.ConfirmPasswordTextBox)
        Me.nvstammgroup.Location = New System.Drawing.Point(569, 38)
        Me.nvstammgroup.Name = "nvstammgroup"
        Me.nvstammgroup.Size = New System.Drawing.Size(432, 196)
        Me.nvstammgroup.Values.Heading = "Nutzer"
        'KryptonLabel341
        Me.KryptonLabel341.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel341.Name = "KryptonLabel341"
        Me.KryptonLabel341.Text = "Login"
        'nvlogintb
        Me.nvlogintb.Location = New System.Drawing.Point(156, 6)
        Me.nvlogintb.Name = "nvlogintb"
        Me.nvlogintb.Size = New System.Drawing.Size(160, 20)
        'ActiveCheckBox3
        Me.ActiveCheckBox3.Location = New System.Drawing.Point(322, 6)
        Me.ActiveCheckBox3.Name = "ActiveCheckBox3"
        Me.ActiveCheckBox3.Text = "aktiv"
        'KryptonLabel372
        Me.KryptonLabel372.Location = New System.Drawing.Point(6, 37)
        Me.KryptonLabel372.Name = "KryptonLabel372"
        Me.KryptonLabel372.Text = "Passwort"
        'PasswordTextBox
        Me.PasswordTextBox.Location = New System.Drawing.Point(156, 34)
        Me.PasswordTextBox.Name = "PasswordTextBox"
        Me.PasswordTextBox.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel370
        Me.KryptonLabel370.Location = New System.Drawing.Point(6, 63)
        Me.KryptonLabel370.Name = "KryptonLabel370"
        Me.KryptonLabel370.Text = "Vorname"
        'FirstNameTextBox
        Me.FirstNameTextBox.Location = New System.Drawing.Point(156, 60)
        Me.FirstNameTextBox.Name = "FirstNameTextBox"
        Me.FirstNameTextBox.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel369
        Me.KryptonLabel369.Location = New System.Drawing.Point(6, 89)
        Me.KryptonLabel369.Name = "KryptonLabel369"
        Me.KryptonLabel369.Text = "Nachname"
        'LastNameTextBox
        Me.LastNameTextBox.Location = New System.Drawing.Point(156, 86)
        Me.LastNameTextBox.Name = "LastNameTextBox"
        Me.LastNameTextBox.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel368
        Me.KryptonLabel368.Location = New System.Drawing.Point(6, 115)
        Me.KryptonLabel368.Name = "KryptonLabel368"
        Me.KryptonLabel368.Text = "Windows-Login"
        'nvntlogintb
        Me.nvntlogintb.Location = New System.Drawing.Point(156, 112)
        Me.nvntlogintb.Name = "nvntlogintb"
        Me.nvntlogintb.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel392
        Me.KryptonLabel392.Location = New System.Drawing.Point(6, 141)
        Me.KryptonLabel392.Name = "KryptonLabel392"
        Me.KryptonLabel392.Text = "Passwort wiederholen"
        'ConfirmPasswordTextBox
        Me.ConfirmPasswordTextBox.Location = New System.Drawing.Point(156, 138)
        Me.ConfirmPasswordTextBox.Name = "ConfirmPasswordTextBox"
        Me.ConfirmPasswordTextBox.Size = New System.Drawing.Size(260, 20)
        Me.nvstammgroup.ResumeLayout(False)
        Me.nvstammgroup.PerformLayout()
        Me.nvrechtegroup.ResumeLayout(False)
        Me.nvrechtegroup.PerformLayout()
        Me.nutzerpanel.ResumeLayout(False)
        Me.nutzerpanel.PerformLayout()
        'ButtonSpecHeaderGroup20
        Me.ButtonSpecHeaderGroup20.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.Close
        Me.ButtonSpecHeaderGroup20.UniqueName = "ButtonSpecHeaderGroup20"
    End Sub
End Class
