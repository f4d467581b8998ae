Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents kdlsbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonLabel108 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonPage58 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonButton108 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton109 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton110 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton111 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents agvdruckgrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents rwaradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents rweradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents rwoaradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents rwoiradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents rwom2radio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents rwom1radio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents rwnradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents KryptonGroupBox12 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents KryptonCheckButton1 As ComponentFactory.Krypton.Toolkit.KryptonCheckButton
    Friend WithEvents KryptonButton113 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton112 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonCheckButton2 As ComponentFactory.Krypton.Toolkit.KryptonCheckButton
    Friend WithEvents KryptonLabel247 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents MaxRangeTextBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents rwnerrorlabel As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents rwnerrorpanel As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents kdwordbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents etikettenpage As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonButton8 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton41 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton46 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonLabel248 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents cwordvorlagetb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel249 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents standardversandcombo As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents KryptonButton48 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton56 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents KryptonButton57 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton59 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton61 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents etikettengrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents DataGridViewTextBoxColumn42 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn103 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn104 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KryptonButton115 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents kundenbuttonpanel As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents KryptonNavigator11 As ComponentFactory.Krypton.Navigator.KryptonNavigator
    Friend WithEvents KryptonPage67 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonPage68 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents druckvorlagennavigator As ComponentFactory.Krypton.Navigator.KryptonNavigator
    Friend WithEvents dvpage1 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents dvpage2 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents druckvorlagengrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents DataGridViewTextBoxColumn105 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn107 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dvpage3 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents dvpage4 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents dvpage5 As ComponentFactory.Krypton.Navigator.KryptonPage

    Private Sub CreateDruckstapelpanel()
        Me.druckstapelpanel = New ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup()
        Me.KryptonNavigator7 = New ComponentFactory.Krypton.Navigator.KryptonNavigator()
        Me.KryptonPage29 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.versandlistengrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.KryptonButton42 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton43 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton49 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton45 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton41 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonPage30 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonButton48 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton56 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.KryptonButton57 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton59 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton61 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.etikettengrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.KryptonButton115 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.etikettenpage = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonButton58 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton60 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.bundzettelgrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.KryptonButton44 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.KryptonLabel178 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.bundexemplarebox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.zebugrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.KryptonButton63 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton62 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton47 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.einlieferungspicker = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.KryptonLabel179 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.zeitungsnummerbox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel182 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonButton8 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonPage47 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.rechnungsdruckgrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.KryptonButton91 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton88 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton89 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton90 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.mahnungspage = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonButton95 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton97 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton98 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton100 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.mahnungsdruckgrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.KryptonPage17 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonButton4 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton5 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton9 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton19 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.lieferscheindruckgrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.KryptonPage59 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonButton27 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton28 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton29 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton30 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.auftragsdruckgrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.KryptonPage62 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonButton31 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton32 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton33 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton34 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.agkdruckgrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.KryptonPage58 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonButton108 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton109 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton110 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton111 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.agvdruckgrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.ButtonSpecHeaderGroup11 = New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup()
        Me.DataGridViewTextBoxColumn31 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn32 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn33 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn42 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn103 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn104 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn43 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn44 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn45 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column66 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column67 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    End Sub

    Private Sub InitializeEinstellungspanel()
        Me.einstellungspanel.SuspendLayout()
        'einstellungspanel
        Me.einstellungspanel.Panel.Controls.Add(Me.optionenspeichernbutton)
        Me.einstellungspanel.Panel.Controls.Add(Me.KryptonNavigator11)
        Me.einstellungspanel.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup() {Me.ButtonSpecHeaderGroup6})
        Me.einstellungspanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.einstellungspanel.Name = "einstellungspanel"
        Me.einstellungspanel.Size = New System.Drawing.Size(1248, 728)
        Me.einstellungspanel.ValuesPrimary.Heading = "Einstellungen"
        Me.einstellungspanel.Visible = False
        'optionenspeichernbutton
        Me.optionenspeichernbutton.Location = New System.Drawing.Point(6, 6)
        Me.optionenspeichernbutton.Name = "optionenspeichernbutton"
        Me.optionenspeichernbutton.Size = New System.Drawing.Size(89, 26)
        Me.optionenspeichernbutton.Text = "Speichern"
        'KryptonNavigator11
        Me.KryptonNavigator11.Pages.AddRange(New ComponentFactory.Krypton.Navigator.KryptonPage() {Me.KryptonPage67, Me.KryptonPage68})
        Me.KryptonNavigator11.Location = New System.Drawing.Point(6, 38)
        Me.KryptonNavigator11.Name = "KryptonNavigator11"
        Me.KryptonNavigator11.Size = New System.Drawing.Size(1234, 640)
        Me.einstellungspanel.ResumeLayout(False)
        Me.einstellungspanel.PerformLayout()
        'ButtonSpecHeaderGroup6
        Me.ButtonSpecHeaderGroup6.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.Close
        Me.ButtonSpecHeaderGroup6.UniqueName = "ButtonSpecHeaderGroup6"
    End Sub

    Private Sub InitializeKryptonPage68()
        Me.KryptonPage68.SuspendLayout()
        'KryptonPage68
        Me.KryptonPage68.Controls.Add(Me.druckvorlagennavigator)
        Me.KryptonPage68.Controls.Add(Me.druckvorlagengrid)
        Me.KryptonPage68.Name = "KryptonPage68"
        Me.KryptonPage68.Text = "Druckvorlagen"
        'druckvorlagennavigator
        Me.druckvorlagennavigator.Pages.AddRange(New ComponentFactory.Krypton.Navigator.KryptonPage() {Me.dvpage1, Me.dvpage2, Me.dvpage3, Me.dvpage4, Me.dvpage5, Me.dvpage6, Me.dvpage7})
        Me.druckvorlagennavigator.Location = New System.Drawing.Point(272, 6)
        Me.druckvorlagennavigator.Name = "druckvorlagennavigator"
        Me.druckvorlagennavigator.Size = New System.Drawing.Size(948, 602)
        'druckvorlagengrid
        Me.druckvorlagengrid.Location = New System.Drawing.Point(6, 6)
        Me.druckvorlagengrid.Name = "druckvorlagengrid"
        Me.druckvorlagengrid.Size = New System.Drawing.Size(260, 602)
        Me.druckvorlagengrid.AllowUserToAddRows = False
        Me.druckvorlagengrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn105, Me.DataGridViewTextBoxColumn107})
        Me.druckvorlagengrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'DataGridViewTextBoxColumn105
        Me.DataGridViewTextBoxColumn105.HeaderText = " "
        Me.DataGridViewTextBoxColumn105.Name = "DataGridViewTextBoxColumn105"
        'DataGridViewTextBoxColumn107
        Me.DataGridViewTextBoxColumn107.HeaderText = " "
        Me.DataGridViewTextBoxColumn107.Name = "DataGridViewTextBoxColumn107"
        Me.KryptonPage68.ResumeLayout(False)
        Me.KryptonPage68.PerformLayout()
    End Sub

    Private Sub InitializeKryptonPage30()
        Me.KryptonPage30.SuspendLayout()
        'KryptonPage30
        Me.KryptonPage30.Controls.Add(Me.KryptonButton48)
        Me.KryptonPage30.Controls.Add(Me.KryptonButton56)
        Me.KryptonPage30.Controls.Add(Me.PictureBox3)
        Me.KryptonPage30.Controls.Add(Me.KryptonButton57)
        Me.KryptonPage30.Controls.Add(Me.KryptonButton59)
        Me.KryptonPage30.Controls.Add(Me.KryptonButton61)
        Me.KryptonPage30.Controls.Add(Me.etikettengrid)
        Me.KryptonPage30.Controls.Add(Me.KryptonButton115)
        Me.KryptonPage30.Name = "KryptonPage30"
        Me.KryptonPage30.Text = "Etiketten"
        'KryptonButton48
        Me.KryptonButton48.Location = New System.Drawing.Point(6, 6)
        Me.KryptonButton48.Name = "KryptonButton48"
        Me.KryptonButton48.Size = New System.Drawing.Size(145, 26)
        Me.KryptonButton48.Text = "Markierte drucken"
        'KryptonButton56
        Me.KryptonButton56.Location = New System.Drawing.Point(157, 6)
        Me.KryptonButton56.Name = "KryptonButton56"
        Me.KryptonButton56.Size = New System.Drawing.Size(152, 26)
        Me.KryptonButton56.Text = "Prüfen und drucken"
        'PictureBox3
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Visible = False
        'KryptonButton57
        Me.KryptonButton57.Location = New System.Drawing.Point(315, 6)
        Me.KryptonButton57.Name = "KryptonButton57"
        Me.KryptonButton57.Size = New System.Drawing.Size(173, 26)
        Me.KryptonButton57.Text = "Markierte abschließen"
        'KryptonButton59
        Me.KryptonButton59.Location = New System.Drawing.Point(494, 6)
        Me.KryptonButton59.Name = "KryptonButton59"
        Me.KryptonButton59.Size = New System.Drawing.Size(138, 26)
        Me.KryptonButton59.Text = "Etikettendruck 1"
        'KryptonButton61
        Me.KryptonButton61.Location = New System.Drawing.Point(638, 6)
        Me.KryptonButton61.Name = "KryptonButton61"
        Me.KryptonButton61.Size = New System.Drawing.Size(138, 26)
        Me.KryptonButton61.Text = "Alle abschließen"
        'etikettengrid
        Me.etikettengrid.Location = New System.Drawing.Point(6, 38)
        Me.etikettengrid.Name = "etikettengrid"
        Me.etikettengrid.Size = New System.Drawing.Size(1194, 602)
        Me.etikettengrid.AllowUserToAddRows = False
        Me.etikettengrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn42, Me.DataGridViewTextBoxColumn103, Me.DataGridViewTextBoxColumn104})
        Me.etikettengrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'DataGridViewTextBoxColumn42
        Me.DataGridViewTextBoxColumn42.HeaderText = "Kunde"
        Me.DataGridViewTextBoxColumn42.Name = "DataGridViewTextBoxColumn42"
        'DataGridViewTextBoxColumn103
        Me.DataGridViewTextBoxColumn103.HeaderText = "Strasse"
        Me.DataGridViewTextBoxColumn103.Name = "DataGridViewTextBoxColumn103"
        'DataGridViewTextBoxColumn104
        Me.DataGridViewTextBoxColumn104.HeaderText = "Ps"
        Me.DataGridViewTextBoxColumn104.Name = "DataGridViewTextBoxColumn104"
        'KryptonButton115
        Me.KryptonButton115.Location = New System.Drawing.Point(782, 6)
        Me.KryptonButton115.Name = "KryptonButton115"
        Me.KryptonButton115.Size = New System.Drawing.Size(138, 26)
        Me.KryptonButton115.Text = "Etikettendruck 2"
        Me.KryptonPage30.ResumeLayout(False)
        Me.KryptonPage30.PerformLayout()
    End Sub

    Private Sub InitializeKryptonPage58()
        Me.KryptonPage58.SuspendLayout()
        'KryptonPage58
        Me.KryptonPage58.Controls.Add(Me.KryptonButton108)
        Me.KryptonPage58.Controls.Add(Me.KryptonButton109)
        Me.KryptonPage58.Controls.Add(Me.KryptonButton110)
        Me.KryptonPage58.Controls.Add(Me.KryptonButton111)
        Me.KryptonPage58.Controls.Add(Me.PictureBox10)
        Me.KryptonPage58.Controls.Add(Me.agvdruckgrid)
        Me.KryptonPage58.Name = "KryptonPage58"
        Me.KryptonPage58.Text = "Vertragsangebote"
        'KryptonButton108
        Me.KryptonButton108.Location = New System.Drawing.Point(6, 6)
        Me.KryptonButton108.Name = "KryptonButton108"
        Me.KryptonButton108.Size = New System.Drawing.Size(145, 26)
        Me.KryptonButton108.Text = "Markierte drucken"
        'KryptonButton109
        Me.KryptonButton109.Location = New System.Drawing.Point(157, 6)
        Me.KryptonButton109.Name = "KryptonButton109"
        Me.KryptonButton109.Size = New System.Drawing.Size(173, 26)
        Me.KryptonButton109.Text = "Markierte abschließen"
        'KryptonButton110
        Me.KryptonButton110.Location = New System.Drawing.Point(336, 6)
        Me.KryptonButton110.Name = "KryptonButton110"
        Me.KryptonButton110.Size = New System.Drawing.Size(110, 26)
        Me.KryptonButton110.Text = "Alle drucken"
        'KryptonButton111
        Me.KryptonButton111.Location = New System.Drawing.Point(452, 6)
        Me.KryptonButton111.Name = "KryptonButton111"
        Me.KryptonButton111.Size = New System.Drawing.Size(138, 26)
        Me.KryptonButton111.Text = "Alle abschließen"
        'PictureBox10
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Visible = False
        'agvdruckgrid
        Me.agvdruckgrid.Location = New System.Drawing.Point(6, 38)
        Me.agvdruckgrid.Name = "agvdruckgrid"
        Me.agvdruckgrid.Size = New System.Drawing.Size(1194, 602)
        Me.agvdruckgrid.AllowUserToAddRows = False
        Me.agvdruckgrid.Columns.Add("agvdruckgridSpalte1", "Kunde")
        Me.agvdruckgrid.Columns.Add("agvdruckgridSpalte2", "Kunde")
        Me.agvdruckgrid.Columns.Add("agvdruckgridSpalte3", "Ps")
        Me.agvdruckgrid.Columns.Add("agvdruckgridSpalte4", " ")
        Me.agvdruckgrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.KryptonPage58.ResumeLayout(False)
        Me.KryptonPage58.PerformLayout()
    End Sub
End Class
