Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents KryptonLabel170 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel171 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonRibbonGroupTriple13 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents ribauftragswesen As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KryptonRibbonGroupTriple14 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents ribzuchtimport As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents kddruckbundzetteletikettbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents kddruckeinzeletikettbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonRibbonGroupTriple15 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents ribdruckstapel As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents druckstapelpanel As ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
    Friend WithEvents ButtonSpecHeaderGroup11 As ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup
    Friend WithEvents KryptonNavigator7 As ComponentFactory.Krypton.Navigator.KryptonNavigator
    Friend WithEvents KryptonPage29 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonPage30 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents versandlistengrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents KryptonButton42 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton43 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton49 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents versandpanel As ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
    Friend WithEvents ButtonSpecHeaderGroup12 As ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup
    Friend WithEvents versandaktivevertraegecb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonLabel181 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents versandbismonatbox As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents versandbisjahrbox As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents KryptonLabel180 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents versandvonmonatbox As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents versandvonjahrbox As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents versandversandtcb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonButton53 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton54 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton55 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents kryptonlabel900 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel183 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents versandeinzelgrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents versandbundzettelgrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents KryptonButton50 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton51 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton52 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents DataGridViewTextBoxColumn37 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn38 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn39 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column28 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column29 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn34 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn35 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn36 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn40 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn41 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KryptonButton58 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton60 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents bundzettelgrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents DataGridViewTextBoxColumn43 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn44 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn45 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KryptonButton44 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents KryptonButton45 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents DataGridViewTextBoxColumn31 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn32 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn33 As System.Windows.Forms.DataGridViewTextBoxColumn

    Private Sub CreateVersandpanel()
        Me.versandpanel = New ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup()
        Me.versandaktivevertraegecb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonLabel181 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.versandbismonatbox = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.KryptonLabel183 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.versandbisjahrbox = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.KryptonLabel180 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.versandvonmonatbox = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.versandvonjahrbox = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.versandversandtcb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonButton53 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton54 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton55 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.kryptonlabel900 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.versandeinzelgrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.versandbundzettelgrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.KryptonButton50 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton51 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton52 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.bundzettelversandpb = New System.Windows.Forms.ProgressBar()
        Me.einzelversandpb = New System.Windows.Forms.ProgressBar()
        Me.KryptonButton35 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton36 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.ButtonSpecHeaderGroup12 = New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup()
        Me.DataGridViewTextBoxColumn37 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn38 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewTextBoxColumn39 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column28 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column29 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn34 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn35 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewTextBoxColumn36 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn40 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn41 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    End Sub

    Private Sub InitializeDruckstapelpanel()
        Me.druckstapelpanel.SuspendLayout()
        'druckstapelpanel
        Me.druckstapelpanel.Panel.Controls.Add(Me.KryptonNavigator7)
        Me.druckstapelpanel.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup() {Me.ButtonSpecHeaderGroup11})
        Me.druckstapelpanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.druckstapelpanel.Name = "druckstapelpanel"
        Me.druckstapelpanel.Size = New System.Drawing.Size(1248, 728)
        Me.druckstapelpanel.ValuesPrimary.Heading = "Druckstapel"
        Me.druckstapelpanel.Visible = False
        'KryptonNavigator7
        Me.KryptonNavigator7.Pages.AddRange(New ComponentFactory.Krypton.Navigator.KryptonPage() {Me.KryptonPage29, Me.KryptonPage30, Me.etikettenpage, Me.KryptonPage47, Me.mahnungspage, Me.KryptonPage17, Me.KryptonPage59, Me.KryptonPage62, Me.KryptonPage58})
        Me.KryptonNavigator7.Location = New System.Drawing.Point(6, 6)
        Me.KryptonNavigator7.Name = "KryptonNavigator7"
        Me.KryptonNavigator7.Size = New System.Drawing.Size(1234, 672)
        Me.druckstapelpanel.ResumeLayout(False)
        Me.druckstapelpanel.PerformLayout()
        'ButtonSpecHeaderGroup11
        Me.ButtonSpecHeaderGroup11.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.Close
        Me.ButtonSpecHeaderGroup11.UniqueName = "ButtonSpecHeaderGroup11"
    End Sub

    Private Sub InitializeKryptonPage29()
        Me.KryptonPage29.SuspendLayout()
        'KryptonPage29
        Me.KryptonPage29.Controls.Add(Me.versandlistengrid)
        Me.KryptonPage29.Controls.Add(Me.KryptonButton42)
        Me.KryptonPage29.Controls.Add(Me.KryptonButton43)
        Me.KryptonPage29.Controls.Add(Me.KryptonButton49)
        Me.KryptonPage29.Controls.Add(Me.KryptonButton45)
        Me.KryptonPage29.Controls.Add(Me.KryptonButton41)
        Me.KryptonPage29.Name = "KryptonPage29"
        Me.KryptonPage29.Text = "Versandliste"
        'versandlistengrid
        Me.versandlistengrid.Location = New System.Drawing.Point(6, 38)
        Me.versandlistengrid.Name = "versandlistengrid"
        Me.versandlistengrid.Size = New System.Drawing.Size(1194, 602)
        Me.versandlistengrid.AllowUserToAddRows = False
        Me.versandlistengrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn31, Me.DataGridViewTextBoxColumn32, Me.DataGridViewTextBoxColumn33})
        Me.versandlistengrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'DataGridViewTextBoxColumn31
        Me.DataGridViewTextBoxColumn31.HeaderText = "Kunde"
        Me.DataGridViewTextBoxColumn31.Name = "DataGridViewTextBoxColumn31"
        'DataGridViewTextBoxColumn32
        Me.DataGridViewTextBoxColumn32.HeaderText = "Strasse"
        Me.DataGridViewTextBoxColumn32.Name = "DataGridViewTextBoxColumn32"
        'DataGridViewTextBoxColumn33
        Me.DataGridViewTextBoxColumn33.HeaderText = "Ps"
        Me.DataGridViewTextBoxColumn33.Name = "DataGridViewTextBoxColumn33"
        'KryptonButton42
        Me.KryptonButton42.Location = New System.Drawing.Point(6, 6)
        Me.KryptonButton42.Name = "KryptonButton42"
        Me.KryptonButton42.Size = New System.Drawing.Size(152, 26)
        Me.KryptonButton42.Text = "Markierte versandt"
        'KryptonButton43
        Me.KryptonButton43.Location = New System.Drawing.Point(164, 6)
        Me.KryptonButton43.Name = "KryptonButton43"
        Me.KryptonButton43.Size = New System.Drawing.Size(117, 26)
        Me.KryptonButton43.Text = "Liste drucken"
        'KryptonButton49
        Me.KryptonButton49.Location = New System.Drawing.Point(287, 6)
        Me.KryptonButton49.Name = "KryptonButton49"
        Me.KryptonButton49.Size = New System.Drawing.Size(117, 26)
        Me.KryptonButton49.Text = "Alle versandt"
        'KryptonButton45
        Me.KryptonButton45.Location = New System.Drawing.Point(410, 6)
        Me.KryptonButton45.Name = "KryptonButton45"
        Me.KryptonButton45.Size = New System.Drawing.Size(110, 26)
        Me.KryptonButton45.Text = "Versandliste"
        'KryptonButton41
        Me.KryptonButton41.Location = New System.Drawing.Point(526, 6)
        Me.KryptonButton41.Name = "KryptonButton41"
        Me.KryptonButton41.Size = New System.Drawing.Size(173, 26)
        Me.KryptonButton41.Text = "Markierte verarbeiten"
        Me.KryptonPage29.ResumeLayout(False)
        Me.KryptonPage29.PerformLayout()
    End Sub

    Private Sub InitializeVersandpanel()
        Me.versandpanel.SuspendLayout()
        'versandpanel
        Me.versandpanel.Panel.Controls.Add(Me.versandaktivevertraegecb)
        Me.versandpanel.Panel.Controls.Add(Me.KryptonLabel181)
        Me.versandpanel.Panel.Controls.Add(Me.versandbismonatbox)
        Me.versandpanel.Panel.Controls.Add(Me.KryptonLabel183)
        Me.versandpanel.Panel.Controls.Add(Me.versandbisjahrbox)
        Me.versandpanel.Panel.Controls.Add(Me.KryptonLabel180)
        Me.versandpanel.Panel.Controls.Add(Me.versandvonmonatbox)
        Me.versandpanel.Panel.Controls.Add(Me.versandvonjahrbox)
        Me.versandpanel.Panel.Controls.Add(Me.versandversandtcb)
        Me.versandpanel.Panel.Controls.Add(Me.KryptonButton53)
        Me.versandpanel.Panel.Controls.Add(Me.KryptonButton54)
        Me.versandpanel.Panel.Controls.Add(Me.KryptonButton55)
        Me.versandpanel.Panel.Controls.Add(Me.kryptonlabel900)
        Me.versandpanel.Panel.Controls.Add(Me.versandeinzelgrid)
        Me.versandpanel.Panel.Controls.Add(Me.versandbundzettelgrid)
        Me.versandpanel.Panel.Controls.Add(Me.KryptonButton50)
        Me.versandpanel.Panel.Controls.Add(Me.KryptonButton51)
        Me.versandpanel.Panel.Controls.Add(Me.KryptonButton52)
        Me.versandpanel.Panel.Controls.Add(Me.bundzettelversandpb)
        Me.versandpanel.Panel.Controls.Add(Me.einzelversandpb)
        Me.versandpanel.Panel.Controls.Add(Me.KryptonButton35)
        Me.versandpanel.Panel.Controls.Add(Me.KryptonButton36)
        Me.versandpanel.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup() {Me.ButtonSpecHeaderGroup12})
        Me.versandpanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.versandpanel.Name = "versandpanel"
        Me.versandpanel.Size = New System.Drawing.Size(1248, 728)
        Me.versandpanel.ValuesPrimary.Heading = "Versand"
        Me.versandpanel.Visible = False
        'versandaktivevertraegecb
        Me.versandaktivevertraegecb.Location = New System.Drawing.Point(6, 6)
        Me.versandaktivevertraegecb.Name = "versandaktivevertraegecb"
        Me.versandaktivevertraegecb.Text = "aktive Verträge"
        'KryptonLabel181
        Me.KryptonLabel181.Location = New System.Drawing.Point(145, 9)
        Me.KryptonLabel181.Name = "KryptonLabel181"
        Me.KryptonLabel181.Text = "bis"
        'versandbismonatbox
        Me.versandbismonatbox.Location = New System.Drawing.Point(183, 6)
        Me.versandbismonatbox.Name = "versandbismonatbox"
        Me.versandbismonatbox.Size = New System.Drawing.Size(170, 21)
        Me.versandbismonatbox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.versandbismonatbox.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12"})
        'KryptonLabel183
        Me.KryptonLabel183.Location = New System.Drawing.Point(359, 9)
        Me.KryptonLabel183.Name = "KryptonLabel183"
        Me.KryptonLabel183.Text = "Jahr"
        'versandbisjahrbox
        Me.versandbisjahrbox.Location = New System.Drawing.Point(397, 6)
        Me.versandbisjahrbox.Name = "versandbisjahrbox"
        Me.versandbisjahrbox.Size = New System.Drawing.Size(170, 21)
        Me.versandbisjahrbox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        'KryptonLabel180
        Me.KryptonLabel180.Location = New System.Drawing.Point(573, 9)
        Me.KryptonLabel180.Name = "KryptonLabel180"
        Me.KryptonLabel180.Text = "von"
        'versandvonmonatbox
        Me.versandvonmonatbox.Location = New System.Drawing.Point(611, 6)
        Me.versandvonmonatbox.Name = "versandvonmonatbox"
        Me.versandvonmonatbox.Size = New System.Drawing.Size(170, 21)
        Me.versandvonmonatbox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.versandvonmonatbox.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12"})
        'versandvonjahrbox
        Me.versandvonjahrbox.Location = New System.Drawing.Point(825, 6)
        Me.versandvonjahrbox.Name = "versandvonjahrbox"
        Me.versandvonjahrbox.Size = New System.Drawing.Size(170, 21)
        Me.versandvonjahrbox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        'versandversandtcb
        Me.versandversandtcb.Location = New System.Drawing.Point(1001, 6)
        Me.versandversandtcb.Name = "versandversandtcb"
        Me.versandversandtcb.Text = "versandt"
        'KryptonButton53
        Me.KryptonButton53.Location = New System.Drawing.Point(1091, 6)
        Me.KryptonButton53.Name = "KryptonButton53"
        Me.KryptonButton53.Size = New System.Drawing.Size(117, 26)
        Me.KryptonButton53.Text = "Einzelversand"
        'KryptonButton54
        Me.KryptonButton54.Location = New System.Drawing.Point(6, 38)
        Me.KryptonButton54.Name = "KryptonButton54"
        Me.KryptonButton54.Size = New System.Drawing.Size(166, 26)
        Me.KryptonButton54.Text = "Einzelversand senden"
        'KryptonButton55
        Me.KryptonButton55.Location = New System.Drawing.Point(178, 38)
        Me.KryptonButton55.Name = "KryptonButton55"
        Me.KryptonButton55.Size = New System.Drawing.Size(159, 26)
        Me.KryptonButton55.Text = "Markierte versenden"
        'kryptonlabel900
        Me.kryptonlabel900.Location = New System.Drawing.Point(343, 38)
        Me.kryptonlabel900.Name = "kryptonlabel900"
        Me.kryptonlabel900.Text = "Bundzettel"
        'versandeinzelgrid
        Me.versandeinzelgrid.Location = New System.Drawing.Point(6, 102)
        Me.versandeinzelgrid.Name = "versandeinzelgrid"
        Me.versandeinzelgrid.Size = New System.Drawing.Size(1234, 190)
        Me.versandeinzelgrid.AllowUserToAddRows = False
        Me.versandeinzelgrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn37, Me.DataGridViewTextBoxColumn38, Me.DataGridViewTextBoxColumn39, Me.Column28, Me.Column29})
        Me.versandeinzelgrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'DataGridViewTextBoxColumn37
        Me.DataGridViewTextBoxColumn37.HeaderText = " "
        Me.DataGridViewTextBoxColumn37.Name = "DataGridViewTextBoxColumn37"
        'DataGridViewTextBoxColumn38
        Me.DataGridViewTextBoxColumn38.HeaderText = " "
        Me.DataGridViewTextBoxColumn38.Name = "DataGridViewTextBoxColumn38"
        'DataGridViewTextBoxColumn39
        Me.DataGridViewTextBoxColumn39.HeaderText = " "
        Me.DataGridViewTextBoxColumn39.Name = "DataGridViewTextBoxColumn39"
        'Column28
        Me.Column28.HeaderText = " "
        Me.Column28.Name = "Column28"
        'Column29
        Me.Column29.HeaderText = " "
        Me.Column29.Name = "Column29"
        'versandbundzettelgrid
        Me.versandbundzettelgrid.Location = New System.Drawing.Point(6, 298)
        Me.versandbundzettelgrid.Name = "versandbundzettelgrid"
        Me.versandbundzettelgrid.Size = New System.Drawing.Size(1234, 380)
        Me.versandbundzettelgrid.AllowUserToAddRows = False
        Me.versandbundzettelgrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn34, Me.DataGridViewTextBoxColumn35, Me.DataGridViewTextBoxColumn36, Me.DataGridViewTextBoxColumn40, Me.DataGridViewTextBoxColumn41})
        Me.versandbundzettelgrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'DataGridViewTextBoxColumn34
        Me.DataGridViewTextBoxColumn34.HeaderText = " "
        Me.DataGridViewTextBoxColumn34.Name = "DataGridViewTextBoxColumn34"
        'DataGridViewTextBoxColumn35
        Me.DataGridViewTextBoxColumn35.HeaderText = " "
        Me.DataGridViewTextBoxColumn35.Name = "DataGridViewTextBoxColumn35"
        'DataGridViewTextBoxColumn36
        Me.DataGridViewTextBoxColumn36.HeaderText = " "
        Me.DataGridViewTextBoxColumn36.Name = "DataGridViewTextBoxColumn36"
        'DataGridViewTextBoxColumn40
        Me.DataGridViewTextBoxColumn40.HeaderText = " "
        Me.DataGridViewTextBoxColumn40.Name = "DataGridViewTextBoxColumn40"
        'DataGridViewTextBoxColumn41
        Me.DataGridViewTextBoxColumn41.HeaderText = " "
        Me.DataGridViewTextBoxColumn41.Name = "DataGridViewTextBoxColumn41"
        'KryptonButton50
        Me.KryptonButton50.Location = New System.Drawing.Point(425, 38)
        Me.KryptonButton50.Name = "KryptonButton50"
        Me.KryptonButton50.Size = New System.Drawing.Size(145, 26)
        Me.KryptonButton50.Text = "Bundzettel senden"
        'KryptonButton51
        Me.KryptonButton51.Location = New System.Drawing.Point(576, 38)
        Me.KryptonButton51.Name = "KryptonButton51"
        Me.KryptonButton51.Size = New System.Drawing.Size(145, 26)
        Me.KryptonButton51.Text = "Bundzettelversand"
        'KryptonButton52
        Me.KryptonButton52.Location = New System.Drawing.Point(727, 38)
        Me.KryptonButton52.Name = "KryptonButton52"
        Me.KryptonButton52.Size = New System.Drawing.Size(124, 26)
        Me.KryptonButton52.Text = "Versand senden"
        'bundzettelversandpb
        Me.bundzettelversandpb.Location = New System.Drawing.Point(857, 38)
        Me.bundzettelversandpb.Name = "bundzettelversandpb"
        Me.bundzettelversandpb.Size = New System.Drawing.Size(260, 20)
        'einzelversandpb
        Me.einzelversandpb.Location = New System.Drawing.Point(6, 70)
        Me.einzelversandpb.Name = "einzelversandpb"
        Me.einzelversandpb.Size = New System.Drawing.Size(260, 20)
        'KryptonButton35
        Me.KryptonButton35.Location = New System.Drawing.Point(272, 70)
        Me.KryptonButton35.Name = "KryptonButton35"
        Me.KryptonButton35.Size = New System.Drawing.Size(159, 26)
        Me.KryptonButton35.Text = "Bundzettel versandt"
        'KryptonButton36
        Me.KryptonButton36.Location = New System.Drawing.Point(437, 70)
        Me.KryptonButton36.Name = "KryptonButton36"
        Me.KryptonButton36.Size = New System.Drawing.Size(131, 26)
        Me.KryptonButton36.Text = "Einzel versandt"
        Me.versandpanel.ResumeLayout(False)
        Me.versandpanel.PerformLayout()
        'ButtonSpecHeaderGroup12
        Me.ButtonSpecHeaderGroup12.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.Close
        Me.ButtonSpecHeaderGroup12.UniqueName = "ButtonSpecHeaderGroup12"
    End Sub
End Class
