Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents KryptonPage52 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonLabel219 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents BottomNoteTextBox As ComponentFactory.Krypton.Toolkit.KryptonRichTextBox
    Friend WithEvents KryptonLabel220 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents TopNoteTextBox As ComponentFactory.Krypton.Toolkit.KryptonRichTextBox
    Friend WithEvents KryptonGroupBox20 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents KryptonLabel234 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents BackupPathTextBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonButton92 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents cpfadbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents cpfadlabel As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents PathTextBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents sicherungspanel As ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
    Friend WithEvents ButtonSpecHeaderGroup17 As ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup
    Friend WithEvents KryptonButton96 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents sicherungsgrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents KryptonButton93 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonLabel235 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel221 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents DataGridViewTextBoxColumn106 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn108 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KryptonWrapLabel1 As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents dbkonfigpanel As ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
    Friend WithEvents ButtonSpecHeaderGroup18 As ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup
    Friend WithEvents KryptonLabel23 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dbkonfiggrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents KryptonRibbonGroupTriple19 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents ribdbkonfig As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents dbkentfernenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents dbkstandardkonfbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents dbkallepruefenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents dbkloeschenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton99 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonGroupBox28 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents KryptonLabel236 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dbkbeschreibungtb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel24 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents DatabaseNameTextBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel243 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents DatabasePasswordTextBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel244 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents DatabaseUserTextBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel242 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dbkdatabasetb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel241 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dbkservertb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents dbkstandardcb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents dbkprogressbar As System.Windows.Forms.ProgressBar
    Friend WithEvents dbkspeichernbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents dbkanlegenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents dbktestbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents dbkneubutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonLabel245 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonButton105 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton104 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents dbkupdatebutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonLabel246 As ComponentFactory.Krypton.Toolkit.KryptonLabel

    Private Sub CreateSicherungspanel()
        Me.sicherungspanel = New ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup()
        Me.KryptonButton96 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.sicherungsgrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.KryptonButton93 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonLabel235 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel221 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonWrapLabel1 = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.ButtonSpecHeaderGroup17 = New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup()
        Me.DataGridViewTextBoxColumn106 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn108 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    End Sub

    Private Sub CreateDbkonfigpanel()
        Me.dbkonfigpanel = New ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup()
        Me.KryptonLabel23 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dbkonfiggrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.dbkentfernenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.dbkstandardkonfbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.dbkallepruefenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.dbkloeschenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton99 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonGroupBox28 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.KryptonLabel236 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dbkbeschreibungtb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel24 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.DatabaseNameTextBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel243 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.DatabasePasswordTextBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel244 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.DatabaseUserTextBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel242 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dbkdatabasetb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel241 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dbkservertb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.dbkstandardcb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.dbkspeichernbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.dbkanlegenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.dbktestbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.dbkprogressbar = New System.Windows.Forms.ProgressBar()
        Me.dbkneubutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonLabel245 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.dbkupdatebutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.ButtonSpecHeaderGroup18 = New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup()
        Me.Column24 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column60 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewTextBoxColumn101 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn102 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column61 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column62 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column64 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column63 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    End Sub

    Private Sub InitializeKryptonPage52()
        Me.KryptonPage52.SuspendLayout()
        'KryptonPage52
        Me.KryptonPage52.Controls.Add(Me.KryptonLabel219)
        Me.KryptonPage52.Controls.Add(Me.BottomNoteTextBox)
        Me.KryptonPage52.Controls.Add(Me.KryptonLabel220)
        Me.KryptonPage52.Controls.Add(Me.TopNoteTextBox)
        Me.KryptonPage52.Name = "KryptonPage52"
        Me.KryptonPage52.Text = "Notiz"
        'KryptonLabel219
        Me.KryptonLabel219.Location = New System.Drawing.Point(6, 6)
        Me.KryptonLabel219.Name = "KryptonLabel219"
        Me.KryptonLabel219.Text = "Notiz unten"
        'BottomNoteTextBox
        Me.BottomNoteTextBox.Location = New System.Drawing.Point(6, 28)
        Me.BottomNoteTextBox.Name = "BottomNoteTextBox"
        Me.BottomNoteTextBox.Size = New System.Drawing.Size(560, 110)
        'KryptonLabel220
        Me.KryptonLabel220.Location = New System.Drawing.Point(6, 144)
        Me.KryptonLabel220.Name = "KryptonLabel220"
        Me.KryptonLabel220.Text = "Notiz oben"
        'TopNoteTextBox
        Me.TopNoteTextBox.Location = New System.Drawing.Point(6, 166)
        Me.TopNoteTextBox.Name = "TopNoteTextBox"
        Me.TopNoteTextBox.Size = New System.Drawing.Size(560, 404)
        Me.KryptonPage52.ResumeLayout(False)
        Me.KryptonPage52.PerformLayout()
    End Sub

    Private Sub InitializeSicherungspanel()
        Me.sicherungspanel.SuspendLayout()
        'sicherungspanel
        Me.sicherungspanel.Panel.Controls.Add(Me.KryptonButton96)
        Me.sicherungspanel.Panel.Controls.Add(Me.sicherungsgrid)
        Me.sicherungspanel.Panel.Controls.Add(Me.KryptonButton93)
        Me.sicherungspanel.Panel.Controls.Add(Me.KryptonLabel235)
        Me.sicherungspanel.Panel.Controls.Add(Me.KryptonLabel221)
        Me.sicherungspanel.Panel.Controls.Add(Me.KryptonWrapLabel1)
        Me.sicherungspanel.Panel.Controls.Add(Me.PictureBox6)
        Me.sicherungspanel.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup() {Me.ButtonSpecHeaderGroup17})
        Me.sicherungspanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sicherungspanel.Name = "sicherungspanel"
        Me.sicherungspanel.Size = New System.Drawing.Size(1248, 728)
        Me.sicherungspanel.ValuesPrimary.Heading = "Rücksicherung"
        Me.sicherungspanel.Visible = False
        'KryptonButton96
        Me.KryptonButton96.Location = New System.Drawing.Point(6, 6)
        Me.KryptonButton96.Name = "KryptonButton96"
        Me.KryptonButton96.Size = New System.Drawing.Size(117, 26)
        Me.KryptonButton96.Text = "Zurücksichern"
        'sicherungsgrid
        Me.sicherungsgrid.Location = New System.Drawing.Point(6, 38)
        Me.sicherungsgrid.Name = "sicherungsgrid"
        Me.sicherungsgrid.Size = New System.Drawing.Size(1234, 640)
        Me.sicherungsgrid.AllowUserToAddRows = False
        Me.sicherungsgrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn106, Me.DataGridViewTextBoxColumn108})
        Me.sicherungsgrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'DataGridViewTextBoxColumn106
        Me.DataGridViewTextBoxColumn106.HeaderText = " "
        Me.DataGridViewTextBoxColumn106.Name = "DataGridViewTextBoxColumn106"
        'DataGridViewTextBoxColumn108
        Me.DataGridViewTextBoxColumn108.HeaderText = " "
        Me.DataGridViewTextBoxColumn108.Name = "DataGridViewTextBoxColumn108"
        'KryptonButton93
        Me.KryptonButton93.Location = New System.Drawing.Point(129, 6)
        Me.KryptonButton93.Name = "KryptonButton93"
        Me.KryptonButton93.Size = New System.Drawing.Size(80, 26)
        Me.KryptonButton93.Text = "Löschen"
        'KryptonLabel235
        Me.KryptonLabel235.Name = "KryptonLabel235"
        Me.KryptonLabel235.Visible = False
        'KryptonLabel221
        Me.KryptonLabel221.Name = "KryptonLabel221"
        Me.KryptonLabel221.Visible = False
        'KryptonWrapLabel1
        Me.KryptonWrapLabel1.Location = New System.Drawing.Point(215, 6)
        Me.KryptonWrapLabel1.Name = "KryptonWrapLabel1"
        Me.KryptonWrapLabel1.Size = New System.Drawing.Size(220, 20)
        'PictureBox6
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Visible = False
        Me.sicherungspanel.ResumeLayout(False)
        Me.sicherungspanel.PerformLayout()
        'ButtonSpecHeaderGroup17
        Me.ButtonSpecHeaderGroup17.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.Close
        Me.ButtonSpecHeaderGroup17.UniqueName = "ButtonSpecHeaderGroup17"
    End Sub

    Private Sub InitializeDbkonfigpanel()
        Me.dbkonfigpanel.SuspendLayout()
        Me.KryptonGroupBox28.SuspendLayout()
        'dbkonfigpanel
        Me.dbkonfigpanel.Panel.Controls.Add(Me.KryptonLabel23)
        Me.dbkonfigpanel.Panel.Controls.Add(Me.dbkonfiggrid)
        Me.dbkonfigpanel.Panel.Controls.Add(Me.dbkentfernenbutton)
        Me.dbkonfigpanel.Panel.Controls.Add(Me.dbkstandardkonfbutton)
        Me.dbkonfigpanel.Panel.Controls.Add(Me.dbkallepruefenbutton)
        Me.dbkonfigpanel.Panel.Controls.Add(Me.dbkloeschenbutton)
        Me.dbkonfigpanel.Panel.Controls.Add(Me.KryptonButton99)
        Me.dbkonfigpanel.Panel.Controls.Add(Me.KryptonGroupBox28)
        Me.dbkonfigpanel.Panel.Controls.Add(Me.dbkprogressbar)
        Me.dbkonfigpanel.Panel.Controls.Add(Me.dbkneubutton)
        Me.dbkonfigpanel.Panel.Controls.Add(Me.KryptonLabel245)
        Me.dbkonfigpanel.Panel.Controls.Add(Me.dbkupdatebutton)
        Me.dbkonfigpanel.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup() {Me.ButtonSpecHeaderGroup18})
        Me.dbkonfigpanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dbkonfigpanel.Name = "dbkonfigpanel"
        Me.dbkonfigpanel.Size = New System.Drawing.Size(1248, 728)
        Me.dbkonfigpanel.ValuesPrimary.Heading = "Datenbank-Konfiguration"
        Me.dbkonfigpanel.Visible = False
        'KryptonLabel23
        Me.KryptonLabel23.Name = "KryptonLabel23"
        Me.KryptonLabel23.Visible = False
        'dbkonfiggrid
        Me.dbkonfiggrid.Location = New System.Drawing.Point(6, 308)
        Me.dbkonfiggrid.Name = "dbkonfiggrid"
        Me.dbkonfiggrid.Size = New System.Drawing.Size(1234, 370)
        Me.dbkonfiggrid.AllowUserToAddRows = False
        Me.dbkonfiggrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column24, Me.Column60, Me.DataGridViewTextBoxColumn101, Me.DataGridViewTextBoxColumn102, Me.Column61, Me.Column62, Me.Column64, Me.Column63})
        Me.dbkonfiggrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'Column24
        Me.Column24.HeaderText = " "
        Me.Column24.Name = "Column24"
        'Column60
        Me.Column60.HeaderText = " "
        Me.Column60.Name = "Column60"
        'DataGridViewTextBoxColumn101
        Me.DataGridViewTextBoxColumn101.HeaderText = " "
        Me.DataGridViewTextBoxColumn101.Name = "DataGridViewTextBoxColumn101"
        'DataGridViewTextBoxColumn102
        Me.DataGridViewTextBoxColumn102.HeaderText = " "
        Me.DataGridViewTextBoxColumn102.Name = "DataGridViewTextBoxColumn102"
        'Column61
        Me.Column61.HeaderText = " "
        Me.Column61.Name = "Column61"
        'Column62
        Me.Column62.HeaderText = " "
        Me.Column62.Name = "Column62"
        'Column64
        Me.Column64.HeaderText = " "
        Me.Column64.Name = "Column64"
        'Column63
        Me.Column63.HeaderText = " "
        Me.Column63.Name = "Column63"
        'dbkentfernenbutton
        Me.dbkentfernenbutton.Location = New System.Drawing.Point(6, 6)
        Me.dbkentfernenbutton.Name = "dbkentfernenbutton"
        Me.dbkentfernenbutton.Size = New System.Drawing.Size(89, 26)
        Me.dbkentfernenbutton.Text = "Entfernen"
        'dbkstandardkonfbutton
        Me.dbkstandardkonfbutton.Location = New System.Drawing.Point(101, 6)
        Me.dbkstandardkonfbutton.Name = "dbkstandardkonfbutton"
        Me.dbkstandardkonfbutton.Size = New System.Drawing.Size(110, 26)
        Me.dbkstandardkonfbutton.Text = "Als Standard"
        'dbkallepruefenbutton
        Me.dbkallepruefenbutton.Location = New System.Drawing.Point(217, 6)
        Me.dbkallepruefenbutton.Name = "dbkallepruefenbutton"
        Me.dbkallepruefenbutton.Size = New System.Drawing.Size(103, 26)
        Me.dbkallepruefenbutton.Text = "Alle prüfen"
        'dbkloeschenbutton
        Me.dbkloeschenbutton.Location = New System.Drawing.Point(326, 6)
        Me.dbkloeschenbutton.Name = "dbkloeschenbutton"
        Me.dbkloeschenbutton.Size = New System.Drawing.Size(145, 26)
        Me.dbkloeschenbutton.Text = "Datenbank löschen"
        'KryptonButton99
        Me.KryptonButton99.Location = New System.Drawing.Point(477, 6)
        Me.KryptonButton99.Name = "KryptonButton99"
        Me.KryptonButton99.Size = New System.Drawing.Size(89, 26)
        Me.KryptonButton99.Text = "Verbinden"
        'KryptonGroupBox28
        Me.KryptonGroupBox28.Panel.Controls.Add(Me.KryptonLabel236)
        Me.KryptonGroupBox28.Panel.Controls.Add(Me.dbkbeschreibungtb)
        Me.KryptonGroupBox28.Panel.Controls.Add(Me.KryptonLabel24)
        Me.KryptonGroupBox28.Panel.Controls.Add(Me.DatabaseNameTextBox)
        Me.KryptonGroupBox28.Panel.Controls.Add(Me.KryptonLabel243)
        Me.KryptonGroupBox28.Panel.Controls.Add(Me.DatabasePasswordTextBox)
        Me.KryptonGroupBox28.Panel.Controls.Add(Me.KryptonLabel244)
        Me.KryptonGroupBox28.Panel.Controls.Add(Me.DatabaseUserTextBox)
        Me.KryptonGroupBox28.Panel.Controls.Add(Me.KryptonLabel242)
        Me.KryptonGroupBox28.Panel.Controls.Add(Me.dbkdatabasetb)
        Me.KryptonGroupBox28.Panel.Controls.Add(Me.KryptonLabel241)
        Me.KryptonGroupBox28.Panel.Controls.Add(Me.dbkservertb)
        Me.KryptonGroupBox28.Panel.Controls.Add(Me.dbkstandardcb)
        Me.KryptonGroupBox28.Panel.Controls.Add(Me.dbkspeichernbutton)
        Me.KryptonGroupBox28.Panel.Controls.Add(Me.dbkanlegenbutton)
        Me.KryptonGroupBox28.Panel.Controls.Add(Me.dbktestbutton)
        Me.KryptonGroupBox28.Location = New System.Drawing.Point(6, 70)
        Me.KryptonGroupBox28.Name = "KryptonGroupBox28"
        Me.KryptonGroupBox28.Size = New System.Drawing.Size(561, 232)
        Me.KryptonGroupBox28.Values.Heading = "Datenbank"
        'KryptonLabel236
        Me.KryptonLabel236.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel236.Name = "KryptonLabel236"
        Me.KryptonLabel236.Text = "Beschreibung"
        'dbkbeschreibungtb
        Me.dbkbeschreibungtb.Location = New System.Drawing.Point(100, 6)
        Me.dbkbeschreibungtb.Name = "dbkbeschreibungtb"
        Me.dbkbeschreibungtb.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel24
        Me.KryptonLabel24.Location = New System.Drawing.Point(6, 35)
        Me.KryptonLabel24.Name = "KryptonLabel24"
        Me.KryptonLabel24.Text = "Name"
        'DatabaseNameTextBox
        Me.DatabaseNameTextBox.Location = New System.Drawing.Point(100, 32)
        Me.DatabaseNameTextBox.Name = "DatabaseNameTextBox"
        Me.DatabaseNameTextBox.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel243
        Me.KryptonLabel243.Location = New System.Drawing.Point(6, 61)
        Me.KryptonLabel243.Name = "KryptonLabel243"
        Me.KryptonLabel243.Text = "Passwort"
        'DatabasePasswordTextBox
        Me.DatabasePasswordTextBox.Location = New System.Drawing.Point(100, 58)
        Me.DatabasePasswordTextBox.Name = "DatabasePasswordTextBox"
        Me.DatabasePasswordTextBox.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel244
        Me.KryptonLabel244.Location = New System.Drawing.Point(6, 87)
        Me.KryptonLabel244.Name = "KryptonLabel244"
        Me.KryptonLabel244.Text = "Benutzer"
        'DatabaseUserTextBox
        Me.DatabaseUserTextBox.Location = New System.Drawing.Point(100, 84)
        Me.DatabaseUserTextBox.Name = "DatabaseUserTextBox"
        Me.DatabaseUserTextBox.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel242
        Me.KryptonLabel242.Location = New System.Drawing.Point(6, 113)
        Me.KryptonLabel242.Name = "KryptonLabel242"
        Me.KryptonLabel242.Text = "Datenbank"
        'dbkdatabasetb
        Me.dbkdatabasetb.Location = New System.Drawing.Point(100, 110)
        Me.dbkdatabasetb.Name = "dbkdatabasetb"
        Me.dbkdatabasetb.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel241
        Me.KryptonLabel241.Location = New System.Drawing.Point(6, 139)
        Me.KryptonLabel241.Name = "KryptonLabel241"
        Me.KryptonLabel241.Text = "Server"
        'dbkservertb
        Me.dbkservertb.Location = New System.Drawing.Point(100, 136)
        Me.dbkservertb.Name = "dbkservertb"
        Me.dbkservertb.Size = New System.Drawing.Size(260, 20)
        'dbkstandardcb
        Me.dbkstandardcb.Location = New System.Drawing.Point(366, 136)
        Me.dbkstandardcb.Name = "dbkstandardcb"
        Me.dbkstandardcb.Text = "Standard"
        'dbkspeichernbutton
        Me.dbkspeichernbutton.Location = New System.Drawing.Point(456, 136)
        Me.dbkspeichernbutton.Name = "dbkspeichernbutton"
        Me.dbkspeichernbutton.Size = New System.Drawing.Size(89, 26)
        Me.dbkspeichernbutton.Text = "Speichern"
        'dbkanlegenbutton
        Me.dbkanlegenbutton.Location = New System.Drawing.Point(6, 168)
        Me.dbkanlegenbutton.Name = "dbkanlegenbutton"
        Me.dbkanlegenbutton.Size = New System.Drawing.Size(80, 26)
        Me.dbkanlegenbutton.Text = "Anlegen"
        'dbktestbutton
        Me.dbktestbutton.Location = New System.Drawing.Point(92, 168)
        Me.dbktestbutton.Name = "dbktestbutton"
        Me.dbktestbutton.Size = New System.Drawing.Size(80, 26)
        Me.dbktestbutton.Text = "Testen"
        'dbkprogressbar
        Me.dbkprogressbar.Location = New System.Drawing.Point(572, 6)
        Me.dbkprogressbar.Name = "dbkprogressbar"
        Me.dbkprogressbar.Size = New System.Drawing.Size(260, 20)
        'dbkneubutton
        Me.dbkneubutton.Location = New System.Drawing.Point(838, 6)
        Me.dbkneubutton.Name = "dbkneubutton"
        Me.dbkneubutton.Size = New System.Drawing.Size(80, 26)
        Me.dbkneubutton.Text = "Neu"
        'KryptonLabel245
        Me.KryptonLabel245.Location = New System.Drawing.Point(924, 6)
        Me.KryptonLabel245.Name = "KryptonLabel245"
        Me.KryptonLabel245.AutoSize = False
        Me.KryptonLabel245.Size = New System.Drawing.Size(220, 20)
        'dbkupdatebutton
        Me.dbkupdatebutton.Location = New System.Drawing.Point(6, 38)
        Me.dbkupdatebutton.Name = "dbkupdatebutton"
        Me.dbkupdatebutton.Size = New System.Drawing.Size(117, 26)
        Me.dbkupdatebutton.Text = "Aktualisieren"
        Me.KryptonGroupBox28.ResumeLayout(False)
        Me.KryptonGroupBox28.PerformLayout()
        Me.dbkonfigpanel.ResumeLayout(False)
        Me.dbkonfigpanel.PerformLayout()
        'ButtonSpecHeaderGroup18
        Me.ButtonSpecHeaderGroup18.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.Generic
        Me.ButtonSpecHeaderGroup18.UniqueName = "ButtonSpecHeaderGroup18"
    End Sub
End Class
