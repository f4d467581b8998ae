Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents KryptonCheckBox36 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonLabel124 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel125 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonTextBox104 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents kdnotizenspeichernbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents zuordnungsBox As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents KryptonLabel128 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents filterdefbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents vertragsgrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents vertragsnavigator As ComponentFactory.Krypton.Navigator.KryptonNavigator
    Friend WithEvents KryptonPage23 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonPage24 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonPage26 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonPage27 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents vertragbemerkungsbox As ComponentFactory.Krypton.Toolkit.KryptonRichTextBox
    Friend WithEvents vloeschenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents vaendernbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents vneubutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents vertragartikelanzahlbox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel130 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel129 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents vertragartikelcombo As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents vertragartikelpreisbox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel131 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel132 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel134 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents vertragartikelversandbox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel133 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel135 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel142 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents vertragartikelarabattbox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel141 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel139 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents vertragartikelsumlab5 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents vertragartikelnettolabel1 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents vertragartikelsumlab1 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents vertragartikelnettolabel2 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents vertragartikelsumlab2 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents vertragartikelnettolabel3 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents vertragartikelsumlab3 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel147 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents vertragartikelsrabattbox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel148 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents vertragartikelnettolabel4 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents vertragartikelsumlab4 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel149 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel150 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel156 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents vertragartikelgsumlabb As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel154 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents vertragartikelgsumlabn As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel159 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents vertragartikelbeschreibungsbox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel158 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents vertragartikelnamebox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents vertragartikelpreviewbox As System.Windows.Forms.PictureBox
    Friend WithEvents KryptonLabel143 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents vertragartikelmwstlabel As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents PrintSignatureCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents PrintTermsCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents PrintItemsCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents PrintHeaderCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox

    Private Sub InitializeKdvertraegepage()
        Me.kdvertraegepage.SuspendLayout()
        'kdvertraegepage
        Me.kdvertraegepage.Controls.Add(Me.vertragsgrid)
        Me.kdvertraegepage.Controls.Add(Me.vertragsnavigator)
        Me.kdvertraegepage.Controls.Add(Me.vloeschenbutton)
        Me.kdvertraegepage.Controls.Add(Me.vaendernbutton)
        Me.kdvertraegepage.Controls.Add(Me.vneubutton)
        Me.kdvertraegepage.Controls.Add(Me.vertragaktivbox)
        Me.kdvertraegepage.Controls.Add(Me.vertragvorgaengerbutton)
        Me.kdvertraegepage.Controls.Add(Me.vertragnachfolgerbutton)
        Me.kdvertraegepage.Controls.Add(Me.vertragsrggrid)
        Me.kdvertraegepage.Name = "kdvertraegepage"
        Me.kdvertraegepage.AutoScroll = True
        Me.kdvertraegepage.Text = "Verträge"
        'vertragsgrid
        Me.vertragsgrid.Location = New System.Drawing.Point(6, 38)
        Me.vertragsgrid.Name = "vertragsgrid"
        Me.vertragsgrid.Size = New System.Drawing.Size(1194, 190)
        Me.vertragsgrid.AllowUserToAddRows = False
        Me.vertragsgrid.Columns.Add(Me.Column38)
        Me.vertragsgrid.Columns.Add(Me.Column40)
        Me.vertragsgrid.Columns.Add(Me.Column39)
        Me.vertragsgrid.Columns.Add("vertragsgridSpalte4", " ")
        Me.vertragsgrid.Columns.Add("vertragsgridSpalte5", " ")
        Me.vertragsgrid.Columns.Add(Me.Column41)
        Me.vertragsgrid.Columns.Add(Me.Column42)
        Me.vertragsgrid.Columns.Add(New System.Windows.Forms.DataGridViewCheckBoxColumn())
        Me.vertragsgrid.Columns.Add(New System.Windows.Forms.DataGridViewCheckBoxColumn())
        Me.vertragsgrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'Column38
        Me.Column38.HeaderText = " "
        Me.Column38.Name = "Column38"
        'Column40
        Me.Column40.HeaderText = " "
        Me.Column40.Name = "Column40"
        'Column39
        Me.Column39.HeaderText = " "
        Me.Column39.Name = "Column39"
        'Column41
        Me.Column41.HeaderText = " "
        Me.Column41.Name = "Column41"
        'Column42
        Me.Column42.HeaderText = " "
        Me.Column42.Name = "Column42"
        'vertragsnavigator
        Me.vertragsnavigator.Pages.AddRange(New ComponentFactory.Krypton.Navigator.KryptonPage() {Me.KryptonPage23, Me.KryptonPage24, Me.KryptonPage26, Me.KryptonPage27, Me.KryptonPage25, Me.KryptonPage28})
        Me.vertragsnavigator.Location = New System.Drawing.Point(6, 430)
        Me.vertragsnavigator.Name = "vertragsnavigator"
        Me.vertragsnavigator.Size = New System.Drawing.Size(1194, 420)
        'vloeschenbutton
        Me.vloeschenbutton.Location = New System.Drawing.Point(6, 6)
        Me.vloeschenbutton.Name = "vloeschenbutton"
        Me.vloeschenbutton.Size = New System.Drawing.Size(80, 26)
        Me.vloeschenbutton.Text = "Löschen"
        'vaendernbutton
        Me.vaendernbutton.Location = New System.Drawing.Point(92, 6)
        Me.vaendernbutton.Name = "vaendernbutton"
        Me.vaendernbutton.Size = New System.Drawing.Size(80, 26)
        Me.vaendernbutton.Text = "Ändern"
        'vneubutton
        Me.vneubutton.Location = New System.Drawing.Point(178, 6)
        Me.vneubutton.Name = "vneubutton"
        Me.vneubutton.Size = New System.Drawing.Size(80, 26)
        Me.vneubutton.Text = "Neu"
        'vertragaktivbox
        Me.vertragaktivbox.Location = New System.Drawing.Point(264, 6)
        Me.vertragaktivbox.Name = "vertragaktivbox"
        Me.vertragaktivbox.Text = "aktiv"
        'vertragvorgaengerbutton
        Me.vertragvorgaengerbutton.Location = New System.Drawing.Point(333, 6)
        Me.vertragvorgaengerbutton.Name = "vertragvorgaengerbutton"
        Me.vertragvorgaengerbutton.Size = New System.Drawing.Size(89, 26)
        Me.vertragvorgaengerbutton.Text = "Vorgänger"
        'vertragnachfolgerbutton
        Me.vertragnachfolgerbutton.Location = New System.Drawing.Point(428, 6)
        Me.vertragnachfolgerbutton.Name = "vertragnachfolgerbutton"
        Me.vertragnachfolgerbutton.Size = New System.Drawing.Size(96, 26)
        Me.vertragnachfolgerbutton.Text = "Nachfolger"
        'vertragsrggrid
        Me.vertragsrggrid.Location = New System.Drawing.Point(6, 234)
        Me.vertragsrggrid.Name = "vertragsrggrid"
        Me.vertragsrggrid.Size = New System.Drawing.Size(1194, 190)
        Me.vertragsrggrid.AllowUserToAddRows = False
        Me.vertragsrggrid.Columns.Add("vertragsrggridSpalte1", " ")
        Me.vertragsrggrid.Columns.Add(New System.Windows.Forms.DataGridViewImageColumn())
        Me.vertragsrggrid.Columns.Add(New System.Windows.Forms.DataGridViewImageColumn())
        Me.vertragsrggrid.Columns.Add(New System.Windows.Forms.DataGridViewImageColumn())
        Me.vertragsrggrid.Columns.Add(New System.Windows.Forms.DataGridViewImageColumn())
        Me.vertragsrggrid.Columns.Add("vertragsrggridSpalte6", " ")
        Me.vertragsrggrid.Columns.Add("vertragsrggridSpalte7", " ")
        Me.vertragsrggrid.Columns.Add("vertragsrggridSpalte8", "Aufstellungsdatu")
        Me.vertragsrggrid.Columns.Add("vertragsrggridSpalte9", " ")
        Me.vertragsrggrid.Columns.Add("vertragsrggridSpalte10", " ")
        Me.vertragsrggrid.Columns.Add("vertragsrggridSpalte11", " ")
        Me.vertragsrggrid.Columns.Add("vertragsrggridSpalte12", " ")
        Me.vertragsrggrid.Columns.Add("vertragsrggridSpalte13", " ")
        Me.vertragsrggrid.Columns.Add(New System.Windows.Forms.DataGridViewCheckBoxColumn())
        Me.vertragsrggrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.kdvertraegepage.ResumeLayout(False)
        Me.kdvertraegepage.PerformLayout()
    End Sub

    Private Sub InitializeKryptonPage23()
        Me.KryptonPage23.SuspendLayout()
        'KryptonPage23
        Me.KryptonPage23.Controls.Add(Me.vertragartikelanzahlbox)
        Me.KryptonPage23.Controls.Add(Me.KryptonLabel130)
        Me.KryptonPage23.Controls.Add(Me.KryptonLabel129)
        Me.KryptonPage23.Controls.Add(Me.vertragartikelcombo)
        Me.KryptonPage23.Controls.Add(Me.vertragartikelpreisbox)
        Me.KryptonPage23.Controls.Add(Me.KryptonLabel131)
        Me.KryptonPage23.Controls.Add(Me.KryptonLabel132)
        Me.KryptonPage23.Controls.Add(Me.vertragartikelversandbox)
        Me.KryptonPage23.Controls.Add(Me.KryptonLabel133)
        Me.KryptonPage23.Controls.Add(Me.KryptonLabel142)
        Me.KryptonPage23.Controls.Add(Me.vertragartikelarabattbox)
        Me.KryptonPage23.Controls.Add(Me.KryptonLabel141)
        Me.KryptonPage23.Controls.Add(Me.KryptonLabel139)
        Me.KryptonPage23.Controls.Add(Me.vertragartikelsumlab1)
        Me.KryptonPage23.Controls.Add(Me.vertragartikelnettolabel1)
        Me.KryptonPage23.Controls.Add(Me.vertragartikelsumlab2)
        Me.KryptonPage23.Controls.Add(Me.vertragartikelnettolabel2)
        Me.KryptonPage23.Controls.Add(Me.vertragartikelsumlab3)
        Me.KryptonPage23.Controls.Add(Me.vertragartikelnettolabel3)
        Me.KryptonPage23.Controls.Add(Me.vertragartikelsumlab4)
        Me.KryptonPage23.Controls.Add(Me.KryptonLabel147)
        Me.KryptonPage23.Controls.Add(Me.vertragartikelsrabattbox)
        Me.KryptonPage23.Controls.Add(Me.KryptonLabel148)
        Me.KryptonPage23.Controls.Add(Me.vertragartikelnettolabel4)
        Me.KryptonPage23.Controls.Add(Me.vertragartikelsumlab5)
        Me.KryptonPage23.Controls.Add(Me.KryptonLabel149)
        Me.KryptonPage23.Controls.Add(Me.KryptonLabel150)
        Me.KryptonPage23.Controls.Add(Me.KryptonLabel156)
        Me.KryptonPage23.Controls.Add(Me.vertragartikelgsumlabb)
        Me.KryptonPage23.Controls.Add(Me.KryptonLabel154)
        Me.KryptonPage23.Controls.Add(Me.vertragartikelgsumlabn)
        Me.KryptonPage23.Controls.Add(Me.KryptonLabel159)
        Me.KryptonPage23.Controls.Add(Me.vertragartikelbeschreibungsbox)
        Me.KryptonPage23.Controls.Add(Me.KryptonLabel158)
        Me.KryptonPage23.Controls.Add(Me.vertragartikelnamebox)
        Me.KryptonPage23.Controls.Add(Me.vertragartikelpreviewbox)
        Me.KryptonPage23.Controls.Add(Me.KryptonLabel143)
        Me.KryptonPage23.Controls.Add(Me.vertragartikelmwstlabel)
        Me.KryptonPage23.Controls.Add(Me.vertragartikelmrabattbox)
        Me.KryptonPage23.Controls.Add(Me.vertragartikellabel)
        Me.KryptonPage23.Controls.Add(Me.vertragartikelgruppelabel)
        Me.KryptonPage23.Controls.Add(Me.vertragartikelgruppecombo)
        Me.KryptonPage23.Name = "KryptonPage23"
        Me.KryptonPage23.Text = "Artikel"
        'vertragartikelanzahlbox
        Me.vertragartikelanzahlbox.Location = New System.Drawing.Point(107, 6)
        Me.vertragartikelanzahlbox.Name = "vertragartikelanzahlbox"
        Me.vertragartikelanzahlbox.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel130
        Me.KryptonLabel130.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel130.Name = "KryptonLabel130"
        Me.KryptonLabel130.Text = "Anzahl"
        'KryptonLabel129
        Me.KryptonLabel129.Location = New System.Drawing.Point(273, 9)
        Me.KryptonLabel129.Name = "KryptonLabel129"
        Me.KryptonLabel129.Text = "Artikel"
        'vertragartikelcombo
        Me.vertragartikelcombo.Location = New System.Drawing.Point(374, 6)
        Me.vertragartikelcombo.Name = "vertragartikelcombo"
        Me.vertragartikelcombo.Size = New System.Drawing.Size(170, 21)
        Me.vertragartikelcombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        'vertragartikelpreisbox
        Me.vertragartikelpreisbox.Location = New System.Drawing.Point(651, 6)
        Me.vertragartikelpreisbox.Name = "vertragartikelpreisbox"
        Me.vertragartikelpreisbox.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel131
        Me.KryptonLabel131.Location = New System.Drawing.Point(550, 9)
        Me.KryptonLabel131.Name = "KryptonLabel131"
        Me.KryptonLabel131.Text = "Preis"
        'KryptonLabel132
        Me.KryptonLabel132.Location = New System.Drawing.Point(817, 9)
        Me.KryptonLabel132.Name = "KryptonLabel132"
        Me.KryptonLabel132.Text = "Versand"
        'vertragartikelversandbox
        Me.vertragartikelversandbox.Location = New System.Drawing.Point(918, 6)
        Me.vertragartikelversandbox.Name = "vertragartikelversandbox"
        Me.vertragartikelversandbox.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel133
        Me.KryptonLabel133.Location = New System.Drawing.Point(6, 36)
        Me.KryptonLabel133.Name = "KryptonLabel133"
        Me.KryptonLabel133.Text = "Artikelrabatt"
        'KryptonLabel142
        Me.KryptonLabel142.Name = "KryptonLabel142"
        Me.KryptonLabel142.Visible = False
        'vertragartikelarabattbox
        Me.vertragartikelarabattbox.Location = New System.Drawing.Point(107, 33)
        Me.vertragartikelarabattbox.Name = "vertragartikelarabattbox"
        Me.vertragartikelarabattbox.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel141
        Me.KryptonLabel141.Location = New System.Drawing.Point(273, 33)
        Me.KryptonLabel141.Name = "KryptonLabel141"
        Me.KryptonLabel141.AutoSize = False
        Me.KryptonLabel141.Size = New System.Drawing.Size(220, 20)
        'KryptonLabel139
        Me.KryptonLabel139.Name = "KryptonLabel139"
        Me.KryptonLabel139.Visible = False
        'vertragartikelsumlab1
        Me.vertragartikelsumlab1.Location = New System.Drawing.Point(499, 33)
        Me.vertragartikelsumlab1.Name = "vertragartikelsumlab1"
        Me.vertragartikelsumlab1.AutoSize = False
        Me.vertragartikelsumlab1.Size = New System.Drawing.Size(220, 20)
        'vertragartikelnettolabel1
        Me.vertragartikelnettolabel1.Location = New System.Drawing.Point(725, 33)
        Me.vertragartikelnettolabel1.Name = "vertragartikelnettolabel1"
        Me.vertragartikelnettolabel1.AutoSize = False
        Me.vertragartikelnettolabel1.Size = New System.Drawing.Size(220, 20)
        'vertragartikelsumlab2
        Me.vertragartikelsumlab2.Location = New System.Drawing.Point(951, 33)
        Me.vertragartikelsumlab2.Name = "vertragartikelsumlab2"
        Me.vertragartikelsumlab2.AutoSize = False
        Me.vertragartikelsumlab2.Size = New System.Drawing.Size(220, 20)
        'vertragartikelnettolabel2
        Me.vertragartikelnettolabel2.Location = New System.Drawing.Point(6, 59)
        Me.vertragartikelnettolabel2.Name = "vertragartikelnettolabel2"
        Me.vertragartikelnettolabel2.AutoSize = False
        Me.vertragartikelnettolabel2.Size = New System.Drawing.Size(220, 20)
        'vertragartikelsumlab3
        Me.vertragartikelsumlab3.Location = New System.Drawing.Point(232, 59)
        Me.vertragartikelsumlab3.Name = "vertragartikelsumlab3"
        Me.vertragartikelsumlab3.AutoSize = False
        Me.vertragartikelsumlab3.Size = New System.Drawing.Size(220, 20)
        'vertragartikelnettolabel3
        Me.vertragartikelnettolabel3.Location = New System.Drawing.Point(458, 59)
        Me.vertragartikelnettolabel3.Name = "vertragartikelnettolabel3"
        Me.vertragartikelnettolabel3.AutoSize = False
        Me.vertragartikelnettolabel3.Size = New System.Drawing.Size(220, 20)
        'vertragartikelsumlab4
        Me.vertragartikelsumlab4.Location = New System.Drawing.Point(684, 59)
        Me.vertragartikelsumlab4.Name = "vertragartikelsumlab4"
        Me.vertragartikelsumlab4.AutoSize = False
        Me.vertragartikelsumlab4.Size = New System.Drawing.Size(220, 20)
        'KryptonLabel147
        Me.KryptonLabel147.Location = New System.Drawing.Point(910, 62)
        Me.KryptonLabel147.Name = "KryptonLabel147"
        Me.KryptonLabel147.Text = "Sonderrabatt"
        'vertragartikelsrabattbox
        Me.vertragartikelsrabattbox.Location = New System.Drawing.Point(1011, 59)
        Me.vertragartikelsrabattbox.Name = "vertragartikelsrabattbox"
        Me.vertragartikelsrabattbox.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel148
        Me.KryptonLabel148.Name = "KryptonLabel148"
        Me.KryptonLabel148.Visible = False
        'vertragartikelnettolabel4
        Me.vertragartikelnettolabel4.Location = New System.Drawing.Point(6, 85)
        Me.vertragartikelnettolabel4.Name = "vertragartikelnettolabel4"
        Me.vertragartikelnettolabel4.AutoSize = False
        Me.vertragartikelnettolabel4.Size = New System.Drawing.Size(220, 20)
        'vertragartikelsumlab5
        Me.vertragartikelsumlab5.Location = New System.Drawing.Point(232, 85)
        Me.vertragartikelsumlab5.Name = "vertragartikelsumlab5"
        Me.vertragartikelsumlab5.AutoSize = False
        Me.vertragartikelsumlab5.Size = New System.Drawing.Size(220, 20)
        'KryptonLabel149
        Me.KryptonLabel149.Name = "KryptonLabel149"
        Me.KryptonLabel149.Visible = False
        'KryptonLabel150
        Me.KryptonLabel150.Name = "KryptonLabel150"
        Me.KryptonLabel150.Visible = False
        'KryptonLabel156
        Me.KryptonLabel156.Name = "KryptonLabel156"
        Me.KryptonLabel156.Visible = False
        'vertragartikelgsumlabb
        Me.vertragartikelgsumlabb.Location = New System.Drawing.Point(458, 85)
        Me.vertragartikelgsumlabb.Name = "vertragartikelgsumlabb"
        Me.vertragartikelgsumlabb.AutoSize = False
        Me.vertragartikelgsumlabb.Size = New System.Drawing.Size(150, 20)
        'KryptonLabel154
        Me.KryptonLabel154.Location = New System.Drawing.Point(614, 88)
        Me.KryptonLabel154.Name = "KryptonLabel154"
        Me.KryptonLabel154.Text = "Beschreibung"
        'vertragartikelgsumlabn
        Me.vertragartikelgsumlabn.Location = New System.Drawing.Point(981, 85)
        Me.vertragartikelgsumlabn.Name = "vertragartikelgsumlabn"
        Me.vertragartikelgsumlabn.AutoSize = False
        Me.vertragartikelgsumlabn.Size = New System.Drawing.Size(150, 20)
        'KryptonLabel159
        Me.KryptonLabel159.Location = New System.Drawing.Point(6, 114)
        Me.KryptonLabel159.Name = "KryptonLabel159"
        Me.KryptonLabel159.Text = "Name"
        'vertragartikelbeschreibungsbox
        Me.vertragartikelbeschreibungsbox.Location = New System.Drawing.Point(715, 85)
        Me.vertragartikelbeschreibungsbox.Name = "vertragartikelbeschreibungsbox"
        Me.vertragartikelbeschreibungsbox.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel158
        Me.KryptonLabel158.Name = "KryptonLabel158"
        Me.KryptonLabel158.Visible = False
        'vertragartikelnamebox
        Me.vertragartikelnamebox.Location = New System.Drawing.Point(107, 111)
        Me.vertragartikelnamebox.Name = "vertragartikelnamebox"
        Me.vertragartikelnamebox.Size = New System.Drawing.Size(260, 20)
        'vertragartikelpreviewbox
        Me.vertragartikelpreviewbox.Location = New System.Drawing.Point(373, 111)
        Me.vertragartikelpreviewbox.Name = "vertragartikelpreviewbox"
        Me.vertragartikelpreviewbox.Size = New System.Drawing.Size(100, 100)
        Me.vertragartikelpreviewbox.Image = Global.App.Resources.Resources2.keinbild
        'KryptonLabel143
        Me.KryptonLabel143.Location = New System.Drawing.Point(479, 114)
        Me.KryptonLabel143.Name = "KryptonLabel143"
        Me.KryptonLabel143.Text = "Mengenrabatt"
        'vertragartikelmwstlabel
        Me.vertragartikelmwstlabel.Location = New System.Drawing.Point(746, 111)
        Me.vertragartikelmwstlabel.Name = "vertragartikelmwstlabel"
        Me.vertragartikelmwstlabel.AutoSize = False
        Me.vertragartikelmwstlabel.Size = New System.Drawing.Size(150, 20)
        'vertragartikelmrabattbox
        Me.vertragartikelmrabattbox.Location = New System.Drawing.Point(580, 111)
        Me.vertragartikelmrabattbox.Name = "vertragartikelmrabattbox"
        Me.vertragartikelmrabattbox.Size = New System.Drawing.Size(160, 20)
        'vertragartikellabel
        Me.vertragartikellabel.Location = New System.Drawing.Point(902, 111)
        Me.vertragartikellabel.Name = "vertragartikellabel"
        Me.vertragartikellabel.AutoSize = False
        Me.vertragartikellabel.Size = New System.Drawing.Size(150, 20)
        Me.vertragartikellabel.Text = "Artikel"
        'vertragartikelgruppelabel
        Me.vertragartikelgruppelabel.Location = New System.Drawing.Point(6, 220)
        Me.vertragartikelgruppelabel.Name = "vertragartikelgruppelabel"
        Me.vertragartikelgruppelabel.Text = "Artikelgruppe"
        'vertragartikelgruppecombo
        Me.vertragartikelgruppecombo.Location = New System.Drawing.Point(107, 217)
        Me.vertragartikelgruppecombo.Name = "vertragartikelgruppecombo"
        Me.vertragartikelgruppecombo.Size = New System.Drawing.Size(170, 21)
        Me.vertragartikelgruppecombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KryptonPage23.ResumeLayout(False)
        Me.KryptonPage23.PerformLayout()
    End Sub

    Private Sub InitializeKryptonPage27()
        Me.KryptonPage27.SuspendLayout()
        'KryptonPage27
        Me.KryptonPage27.Controls.Add(Me.KryptonLabel52)
        Me.KryptonPage27.Controls.Add(Me.vertragbemerkungsbox)
        Me.KryptonPage27.Name = "KryptonPage27"
        Me.KryptonPage27.Text = "Bemerkung"
        'KryptonLabel52
        Me.KryptonLabel52.Location = New System.Drawing.Point(6, 6)
        Me.KryptonLabel52.Name = "KryptonLabel52"
        Me.KryptonLabel52.Text = "Bemerkung"
        'vertragbemerkungsbox
        Me.vertragbemerkungsbox.Location = New System.Drawing.Point(6, 28)
        Me.vertragbemerkungsbox.Name = "vertragbemerkungsbox"
        Me.vertragbemerkungsbox.Size = New System.Drawing.Size(1154, 360)
        Me.KryptonPage27.ResumeLayout(False)
        Me.KryptonPage27.PerformLayout()
    End Sub
End Class
