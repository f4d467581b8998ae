Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents KryptonTextBox57 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonTextBox38 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonGroupBox23 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents artikelaltlaufzeitloeschenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents artikelaltlaufzeitaendernbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents artikelaltlaufzeitneubutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents artikelaltlaufzeitdauerbox As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents KryptonLabel98 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel97 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents artikelaltlaufzeitpausetb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents artikelaltlaufzeitautocb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonLabel96 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel95 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents artikelaltlaufzeitnametb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents artikelaltlaufzeitgrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents KryptonGroupBox22 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents artikelaltversandbundzettelcb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents artikelaltversandloeschenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents artikelaltversandaendernbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents artikelaltversandneubutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents artikelaltversand12cb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents artikelaltversand11cb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents artikelaltversand10cb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents artikelaltversand09cb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents artikelaltversand08cb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents artikelaltversand07cb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents artikelaltversand06cb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents artikelaltversand05cb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents artikelaltversand04cb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents artikelaltversand03cb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents artikelaltversand02cb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents artikelaltversand01cb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonLabel89 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents artikelaltversandbeschreibungtb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel88 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents artikelaltversandnametb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents artikelaltversandgruppengrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents KryptonRibbonGroupTriple11 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents KryptonGroupBox26 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents via02cb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents via03cb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents via01cb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonCheckBox20 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonCheckBox21 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonGroupBox27 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents KryptonCheckBox32 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonCheckBox31 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonCheckBox28 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonCheckBox29 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonCheckBox30 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonCheckBox25 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonCheckBox26 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonCheckBox27 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox

    Private Sub CreateArtikelneupanel()
        Me.artikelneupanel = New ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup()
        Me.KryptonNavigator14 = New ComponentFactory.Krypton.Navigator.KryptonNavigator()
        Me.KryptonPage42 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonNavigator15 = New ComponentFactory.Krypton.Navigator.KryptonNavigator()
        Me.KryptonPage45 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.artikelneugrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.artikelneulistegruppecb = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.KryptonLabel330 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel340 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.artikelneulisteaktivcb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonPage46 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.artikelneugalerieaktivcb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonLabel91 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.artikelneugaleriegruppecb = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.artikelneugaleriepanel = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.artikelneugroup = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.KryptonLabel326 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.artikelneubruttoradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.artikelneunettoradio = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.artikelneuaktivcb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonLabel327 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel328 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.artikelneuversandtb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel329 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel331 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel332 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.artikelneulaufzeitgruppecb = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.artikelneuversandgruppecb = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.KryptonLabel333 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.NewArticleVatGroupComboBox = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.KryptonLabel334 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel335 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.artikelneupreistb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.artikelneumengetb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel336 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.artikelneubeschreibungtb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel337 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.artikelneunametb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.artikelneuartikelgruppecb = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.KryptonLabel338 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonGroupBox59 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.artikelneubildbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.artikelneubildpb = New System.Windows.Forms.PictureBox()
        Me.KryptonLabel339 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.artikelneubildentfernenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonLabel351 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.artikelneuartikelnummertb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel31 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.artikelneustdzahlweisecombo = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.KryptonLabel30 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.artikelneustdrglegungscombo = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.artikelneuneubutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.artikelneuloeschenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.artikelneuaendernbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.fgruppenpage = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonGroupBox22 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.artikelaltversandbundzettelcb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.artikelaltversandloeschenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.artikelaltversandaendernbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.artikelaltversandneubutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.artikelaltversand01cb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.artikelaltversand02cb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.artikelaltversand03cb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.artikelaltversand04cb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.artikelaltversand05cb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.artikelaltversand06cb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.artikelaltversand07cb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.artikelaltversand08cb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.artikelaltversand09cb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.artikelaltversand10cb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.artikelaltversand11cb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.artikelaltversand12cb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonLabel89 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.artikelaltversandbeschreibungtb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel88 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.artikelaltversandnametb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.artikelaltversandgruppengrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.KryptonGroupBox24 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.artikelaltartikelgruppenloeschenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.artikelaltartikelgruppenaendernbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.artikelaltartikelgruppenneubutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.artikelaltartikelgruppengrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.KryptonLabel94 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.artikelaltartikelgruppennametb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel99 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.artikelaltartikelgruppenmrabattcb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.artikelaltartikelgruppenarabattcb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.agruppenpage = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonGroupBox21 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.KryptonLabel93 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel92 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.ArticleTaxRateTextBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.ArticleTaxNameTextBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.ArticleTaxGrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.ArticleTaxDeleteButton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.artikelaltmwstaendernbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.ArticleTaxNewButton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonGroupBox23 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.artikelaltlaufzeitloeschenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.artikelaltlaufzeitaendernbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.artikelaltlaufzeitneubutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.artikelaltlaufzeitdauerbox = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.KryptonLabel98 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel97 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.artikelaltlaufzeitpausetb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.artikelaltlaufzeitautocb = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonLabel96 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel95 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.artikelaltlaufzeitnametb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.artikelaltlaufzeitgrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.ButtonSpecHeaderGroup19 = New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup()
        Me.DataGridViewTextBoxColumn46 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn49 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn47 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column13 = New ComponentFactory.Krypton.Toolkit.KryptonDataGridViewCheckBoxColumn()
        Me.Column14 = New ComponentFactory.Krypton.Toolkit.KryptonDataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VatColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.verlängerung = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pause = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    End Sub

    Private Sub InitializeFgruppenpage()
        Me.fgruppenpage.SuspendLayout()
        Me.KryptonGroupBox22.SuspendLayout()
        Me.KryptonGroupBox24.SuspendLayout()
        'fgruppenpage
        Me.fgruppenpage.Controls.Add(Me.KryptonGroupBox22)
        Me.fgruppenpage.Controls.Add(Me.KryptonGroupBox24)
        Me.fgruppenpage.Name = "fgruppenpage"
        Me.fgruppenpage.Text = "Gruppen"
        'KryptonGroupBox22
        Me.KryptonGroupBox22.Panel.Controls.Add(Me.artikelaltversandbundzettelcb)
        Me.KryptonGroupBox22.Panel.Controls.Add(Me.artikelaltversandloeschenbutton)
        Me.KryptonGroupBox22.Panel.Controls.Add(Me.artikelaltversandaendernbutton)
        Me.KryptonGroupBox22.Panel.Controls.Add(Me.artikelaltversandneubutton)
        Me.KryptonGroupBox22.Panel.Controls.Add(Me.artikelaltversand01cb)
        Me.KryptonGroupBox22.Panel.Controls.Add(Me.artikelaltversand02cb)
        Me.KryptonGroupBox22.Panel.Controls.Add(Me.artikelaltversand03cb)
        Me.KryptonGroupBox22.Panel.Controls.Add(Me.artikelaltversand04cb)
        Me.KryptonGroupBox22.Panel.Controls.Add(Me.artikelaltversand05cb)
        Me.KryptonGroupBox22.Panel.Controls.Add(Me.artikelaltversand06cb)
        Me.KryptonGroupBox22.Panel.Controls.Add(Me.artikelaltversand07cb)
        Me.KryptonGroupBox22.Panel.Controls.Add(Me.artikelaltversand08cb)
        Me.KryptonGroupBox22.Panel.Controls.Add(Me.artikelaltversand09cb)
        Me.KryptonGroupBox22.Panel.Controls.Add(Me.artikelaltversand10cb)
        Me.KryptonGroupBox22.Panel.Controls.Add(Me.artikelaltversand11cb)
        Me.KryptonGroupBox22.Panel.Controls.Add(Me.artikelaltversand12cb)
        Me.KryptonGroupBox22.Panel.Controls.Add(Me.KryptonLabel89)
        Me.KryptonGroupBox22.Panel.Controls.Add(Me.artikelaltversandbeschreibungtb)
        Me.KryptonGroupBox22.Panel.Controls.Add(Me.KryptonLabel88)
        Me.KryptonGroupBox22.Panel.Controls.Add(Me.artikelaltversandnametb)
        Me.KryptonGroupBox22.Panel.Controls.Add(Me.artikelaltversandgruppengrid)
        Me.KryptonGroupBox22.Location = New System.Drawing.Point(6, 6)
        Me.KryptonGroupBox22.Name = "KryptonGroupBox22"
        Me.KryptonGroupBox22.Size = New System.Drawing.Size(1214, 292)
        Me.KryptonGroupBox22.Values.Heading = "Versandgruppen"
        'artikelaltversandbundzettelcb
        Me.artikelaltversandbundzettelcb.Location = New System.Drawing.Point(6, 6)
        Me.artikelaltversandbundzettelcb.Name = "artikelaltversandbundzettelcb"
        Me.artikelaltversandbundzettelcb.Text = "Bundzettel"
        'artikelaltversandloeschenbutton
        Me.artikelaltversandloeschenbutton.Location = New System.Drawing.Point(110, 6)
        Me.artikelaltversandloeschenbutton.Name = "artikelaltversandloeschenbutton"
        Me.artikelaltversandloeschenbutton.Size = New System.Drawing.Size(80, 26)
        Me.artikelaltversandloeschenbutton.Values.Image = Global.App.Resources.Resources2.bin
        Me.artikelaltversandloeschenbutton.Text = "Löschen"
        'artikelaltversandaendernbutton
        Me.artikelaltversandaendernbutton.Location = New System.Drawing.Point(196, 6)
        Me.artikelaltversandaendernbutton.Name = "artikelaltversandaendernbutton"
        Me.artikelaltversandaendernbutton.Size = New System.Drawing.Size(80, 26)
        Me.artikelaltversandaendernbutton.Values.Image = Global.App.Resources.Resources2.disk
        Me.artikelaltversandaendernbutton.Text = "Ändern"
        'artikelaltversandneubutton
        Me.artikelaltversandneubutton.Location = New System.Drawing.Point(282, 6)
        Me.artikelaltversandneubutton.Name = "artikelaltversandneubutton"
        Me.artikelaltversandneubutton.Size = New System.Drawing.Size(80, 26)
        Me.artikelaltversandneubutton.Text = "Neu"
        'artikelaltversand01cb
        Me.artikelaltversand01cb.Location = New System.Drawing.Point(368, 6)
        Me.artikelaltversand01cb.Name = "artikelaltversand01cb"
        Me.artikelaltversand01cb.Text = "Jan"
        'artikelaltversand02cb
        Me.artikelaltversand02cb.Location = New System.Drawing.Point(423, 6)
        Me.artikelaltversand02cb.Name = "artikelaltversand02cb"
        Me.artikelaltversand02cb.Text = "Feb"
        'artikelaltversand03cb
        Me.artikelaltversand03cb.Location = New System.Drawing.Point(478, 6)
        Me.artikelaltversand03cb.Name = "artikelaltversand03cb"
        Me.artikelaltversand03cb.Text = "Mär"
        'artikelaltversand04cb
        Me.artikelaltversand04cb.Location = New System.Drawing.Point(533, 6)
        Me.artikelaltversand04cb.Name = "artikelaltversand04cb"
        Me.artikelaltversand04cb.Text = "Apr"
        'artikelaltversand05cb
        Me.artikelaltversand05cb.Location = New System.Drawing.Point(588, 6)
        Me.artikelaltversand05cb.Name = "artikelaltversand05cb"
        Me.artikelaltversand05cb.Text = "Mai"
        'artikelaltversand06cb
        Me.artikelaltversand06cb.Location = New System.Drawing.Point(643, 6)
        Me.artikelaltversand06cb.Name = "artikelaltversand06cb"
        Me.artikelaltversand06cb.Text = "Jun"
        'artikelaltversand07cb
        Me.artikelaltversand07cb.Location = New System.Drawing.Point(698, 6)
        Me.artikelaltversand07cb.Name = "artikelaltversand07cb"
        Me.artikelaltversand07cb.Text = "Jul"
        'artikelaltversand08cb
        Me.artikelaltversand08cb.Location = New System.Drawing.Point(753, 6)
        Me.artikelaltversand08cb.Name = "artikelaltversand08cb"
        Me.artikelaltversand08cb.Text = "Aug"
        'artikelaltversand09cb
        Me.artikelaltversand09cb.Location = New System.Drawing.Point(808, 6)
        Me.artikelaltversand09cb.Name = "artikelaltversand09cb"
        Me.artikelaltversand09cb.Text = "Sep"
        'artikelaltversand10cb
        Me.artikelaltversand10cb.Location = New System.Drawing.Point(863, 6)
        Me.artikelaltversand10cb.Name = "artikelaltversand10cb"
        Me.artikelaltversand10cb.Text = "Okt"
        'artikelaltversand11cb
        Me.artikelaltversand11cb.Location = New System.Drawing.Point(918, 6)
        Me.artikelaltversand11cb.Name = "artikelaltversand11cb"
        Me.artikelaltversand11cb.Text = "Nov"
        'artikelaltversand12cb
        Me.artikelaltversand12cb.Location = New System.Drawing.Point(973, 6)
        Me.artikelaltversand12cb.Name = "artikelaltversand12cb"
        Me.artikelaltversand12cb.Text = "Dez"
        'KryptonLabel89
        Me.KryptonLabel89.Location = New System.Drawing.Point(6, 41)
        Me.KryptonLabel89.Name = "KryptonLabel89"
        Me.KryptonLabel89.Text = "Beschreibung"
        'artikelaltversandbeschreibungtb
        Me.artikelaltversandbeschreibungtb.Location = New System.Drawing.Point(100, 38)
        Me.artikelaltversandbeschreibungtb.Name = "artikelaltversandbeschreibungtb"
        Me.artikelaltversandbeschreibungtb.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel88
        Me.KryptonLabel88.Location = New System.Drawing.Point(366, 41)
        Me.KryptonLabel88.Name = "KryptonLabel88"
        Me.KryptonLabel88.Text = "Name"
        'artikelaltversandnametb
        Me.artikelaltversandnametb.Location = New System.Drawing.Point(460, 38)
        Me.artikelaltversandnametb.Name = "artikelaltversandnametb"
        Me.artikelaltversandnametb.Size = New System.Drawing.Size(260, 20)
        'artikelaltversandgruppengrid
        Me.artikelaltversandgruppengrid.Location = New System.Drawing.Point(6, 64)
        Me.artikelaltversandgruppengrid.Name = "artikelaltversandgruppengrid"
        Me.artikelaltversandgruppengrid.Size = New System.Drawing.Size(1192, 190)
        Me.artikelaltversandgruppengrid.AllowUserToAddRows = False
        Me.artikelaltversandgruppengrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn46, Me.DataGridViewTextBoxColumn49, Me.DataGridViewTextBoxColumn47})
        Me.artikelaltversandgruppengrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'DataGridViewTextBoxColumn46
        Me.DataGridViewTextBoxColumn46.HeaderText = " "
        Me.DataGridViewTextBoxColumn46.Name = "DataGridViewTextBoxColumn46"
        'DataGridViewTextBoxColumn49
        Me.DataGridViewTextBoxColumn49.HeaderText = " "
        Me.DataGridViewTextBoxColumn49.Name = "DataGridViewTextBoxColumn49"
        'DataGridViewTextBoxColumn47
        Me.DataGridViewTextBoxColumn47.HeaderText = " "
        Me.DataGridViewTextBoxColumn47.Name = "DataGridViewTextBoxColumn47"
        'KryptonGroupBox24
        Me.KryptonGroupBox24.Panel.Controls.Add(Me.artikelaltartikelgruppenloeschenbutton)
        Me.KryptonGroupBox24.Panel.Controls.Add(Me.artikelaltartikelgruppenaendernbutton)
        Me.KryptonGroupBox24.Panel.Controls.Add(Me.artikelaltartikelgruppenneubutton)
        Me.KryptonGroupBox24.Panel.Controls.Add(Me.artikelaltartikelgruppengrid)
        Me.KryptonGroupBox24.Panel.Controls.Add(Me.KryptonLabel94)
        Me.KryptonGroupBox24.Panel.Controls.Add(Me.artikelaltartikelgruppennametb)
        Me.KryptonGroupBox24.Panel.Controls.Add(Me.KryptonLabel99)
        Me.KryptonGroupBox24.Panel.Controls.Add(Me.artikelaltartikelgruppenmrabattcb)
        Me.KryptonGroupBox24.Panel.Controls.Add(Me.artikelaltartikelgruppenarabattcb)
        Me.KryptonGroupBox24.Location = New System.Drawing.Point(6, 304)
        Me.KryptonGroupBox24.Name = "KryptonGroupBox24"
        Me.KryptonGroupBox24.Size = New System.Drawing.Size(1214, 266)
        Me.KryptonGroupBox24.Values.Heading = "Artikelgruppen"
        'artikelaltartikelgruppenloeschenbutton
        Me.artikelaltartikelgruppenloeschenbutton.Location = New System.Drawing.Point(6, 6)
        Me.artikelaltartikelgruppenloeschenbutton.Name = "artikelaltartikelgruppenloeschenbutton"
        Me.artikelaltartikelgruppenloeschenbutton.Size = New System.Drawing.Size(80, 26)
        Me.artikelaltartikelgruppenloeschenbutton.Values.Image = Global.App.Resources.Resources2.bin
        Me.artikelaltartikelgruppenloeschenbutton.Text = "Löschen"
        'artikelaltartikelgruppenaendernbutton
        Me.artikelaltartikelgruppenaendernbutton.Location = New System.Drawing.Point(92, 6)
        Me.artikelaltartikelgruppenaendernbutton.Name = "artikelaltartikelgruppenaendernbutton"
        Me.artikelaltartikelgruppenaendernbutton.Size = New System.Drawing.Size(80, 26)
        Me.artikelaltartikelgruppenaendernbutton.Values.Image = Global.App.Resources.Resources2.disk
        Me.artikelaltartikelgruppenaendernbutton.Text = "Ändern"
        'artikelaltartikelgruppenneubutton
        Me.artikelaltartikelgruppenneubutton.Location = New System.Drawing.Point(178, 6)
        Me.artikelaltartikelgruppenneubutton.Name = "artikelaltartikelgruppenneubutton"
        Me.artikelaltartikelgruppenneubutton.Size = New System.Drawing.Size(80, 26)
        Me.artikelaltartikelgruppenneubutton.Text = "Neu"
        'artikelaltartikelgruppengrid
        Me.artikelaltartikelgruppengrid.Location = New System.Drawing.Point(6, 38)
        Me.artikelaltartikelgruppengrid.Name = "artikelaltartikelgruppengrid"
        Me.artikelaltartikelgruppengrid.Size = New System.Drawing.Size(1192, 190)
        Me.artikelaltartikelgruppengrid.AllowUserToAddRows = False
        Me.artikelaltartikelgruppengrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn11, Me.Column13, Me.Column14})
        Me.artikelaltartikelgruppengrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'DataGridViewTextBoxColumn9
        Me.DataGridViewTextBoxColumn9.HeaderText = " "
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        'DataGridViewTextBoxColumn11
        Me.DataGridViewTextBoxColumn11.HeaderText = " "
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        'Column13
        Me.Column13.HeaderText = " "
        Me.Column13.Name = "Column13"
        'Column14
        Me.Column14.HeaderText = " "
        Me.Column14.Name = "Column14"
        'KryptonLabel94
        Me.KryptonLabel94.Location = New System.Drawing.Point(264, 9)
        Me.KryptonLabel94.Name = "KryptonLabel94"
        Me.KryptonLabel94.Text = "Artikelgruppe"
        'artikelaltartikelgruppennametb
        Me.artikelaltartikelgruppennametb.Location = New System.Drawing.Point(365, 6)
        Me.artikelaltartikelgruppennametb.Name = "artikelaltartikelgruppennametb"
        Me.artikelaltartikelgruppennametb.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel99
        Me.KryptonLabel99.Name = "KryptonLabel99"
        Me.KryptonLabel99.Visible = False
        'artikelaltartikelgruppenmrabattcb
        Me.artikelaltartikelgruppenmrabattcb.Location = New System.Drawing.Point(631, 6)
        Me.artikelaltartikelgruppenmrabattcb.Name = "artikelaltartikelgruppenmrabattcb"
        Me.artikelaltartikelgruppenmrabattcb.Text = "Mengenrabatt"
        'artikelaltartikelgruppenarabattcb
        Me.artikelaltartikelgruppenarabattcb.Location = New System.Drawing.Point(749, 6)
        Me.artikelaltartikelgruppenarabattcb.Name = "artikelaltartikelgruppenarabattcb"
        Me.artikelaltartikelgruppenarabattcb.Text = "Artikelrabatt"
        Me.KryptonGroupBox24.ResumeLayout(False)
        Me.KryptonGroupBox24.PerformLayout()
        Me.KryptonGroupBox22.ResumeLayout(False)
        Me.KryptonGroupBox22.PerformLayout()
        Me.fgruppenpage.ResumeLayout(False)
        Me.fgruppenpage.PerformLayout()
    End Sub

    Private Sub InitializeAgruppenpage()
        Me.agruppenpage.SuspendLayout()
        Me.KryptonGroupBox21.SuspendLayout()
        Me.KryptonGroupBox23.SuspendLayout()
        'agruppenpage
        Me.agruppenpage.Controls.Add(Me.KryptonGroupBox21)
        Me.agruppenpage.Controls.Add(Me.KryptonGroupBox23)
        Me.agruppenpage.Name = "agruppenpage"
        Me.agruppenpage.Text = "Steuer und Laufzeit"
        'KryptonGroupBox21
        Me.KryptonGroupBox21.Panel.Controls.Add(Me.KryptonLabel93)
        Me.KryptonGroupBox21.Panel.Controls.Add(Me.KryptonLabel92)
        Me.KryptonGroupBox21.Panel.Controls.Add(Me.ArticleTaxRateTextBox)
        Me.KryptonGroupBox21.Panel.Controls.Add(Me.ArticleTaxNameTextBox)
        Me.KryptonGroupBox21.Panel.Controls.Add(Me.ArticleTaxGrid)
        Me.KryptonGroupBox21.Panel.Controls.Add(Me.ArticleTaxDeleteButton)
        Me.KryptonGroupBox21.Panel.Controls.Add(Me.artikelaltmwstaendernbutton)
        Me.KryptonGroupBox21.Panel.Controls.Add(Me.ArticleTaxNewButton)
        Me.KryptonGroupBox21.Location = New System.Drawing.Point(6, 6)
        Me.KryptonGroupBox21.Name = "KryptonGroupBox21"
        Me.KryptonGroupBox21.Size = New System.Drawing.Size(1214, 266)
        Me.KryptonGroupBox21.Values.Heading = "Mehrwertsteuer"
        'KryptonLabel93
        Me.KryptonLabel93.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel93.Name = "KryptonLabel93"
        Me.KryptonLabel93.Text = "Steuersatz %"
        'KryptonLabel92
        Me.KryptonLabel92.Location = New System.Drawing.Point(366, 9)
        Me.KryptonLabel92.Name = "KryptonLabel92"
        Me.KryptonLabel92.Text = "Bezeichnung"
        'ArticleTaxRateTextBox
        Me.ArticleTaxRateTextBox.Location = New System.Drawing.Point(100, 6)
        Me.ArticleTaxRateTextBox.Name = "ArticleTaxRateTextBox"
        Me.ArticleTaxRateTextBox.Size = New System.Drawing.Size(260, 20)
        'ArticleTaxNameTextBox
        Me.ArticleTaxNameTextBox.Location = New System.Drawing.Point(460, 6)
        Me.ArticleTaxNameTextBox.Name = "ArticleTaxNameTextBox"
        Me.ArticleTaxNameTextBox.Size = New System.Drawing.Size(260, 20)
        'ArticleTaxGrid
        Me.ArticleTaxGrid.Location = New System.Drawing.Point(6, 38)
        Me.ArticleTaxGrid.Name = "ArticleTaxGrid"
        Me.ArticleTaxGrid.Size = New System.Drawing.Size(1192, 190)
        Me.ArticleTaxGrid.AllowUserToAddRows = False
        Me.ArticleTaxGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn10, Me.VatColumn, Me.DataGridViewTextBoxColumn12})
        Me.ArticleTaxGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'DataGridViewTextBoxColumn10
        Me.DataGridViewTextBoxColumn10.HeaderText = " "
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        'VatColumn
        Me.VatColumn.HeaderText = " "
        Me.VatColumn.Name = "VatColumn"
        'DataGridViewTextBoxColumn12
        Me.DataGridViewTextBoxColumn12.HeaderText = " "
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        'ArticleTaxDeleteButton
        Me.ArticleTaxDeleteButton.Location = New System.Drawing.Point(726, 6)
        Me.ArticleTaxDeleteButton.Name = "ArticleTaxDeleteButton"
        Me.ArticleTaxDeleteButton.Size = New System.Drawing.Size(80, 26)
        Me.ArticleTaxDeleteButton.Values.Image = Global.App.Resources.Resources2.bin
        Me.ArticleTaxDeleteButton.Text = "Löschen"
        'artikelaltmwstaendernbutton
        Me.artikelaltmwstaendernbutton.Location = New System.Drawing.Point(812, 6)
        Me.artikelaltmwstaendernbutton.Name = "artikelaltmwstaendernbutton"
        Me.artikelaltmwstaendernbutton.Size = New System.Drawing.Size(80, 26)
        Me.artikelaltmwstaendernbutton.Values.Image = Global.App.Resources.Resources2.disk
        Me.artikelaltmwstaendernbutton.Text = "Ändern"
        'ArticleTaxNewButton
        Me.ArticleTaxNewButton.Location = New System.Drawing.Point(898, 6)
        Me.ArticleTaxNewButton.Name = "ArticleTaxNewButton"
        Me.ArticleTaxNewButton.Size = New System.Drawing.Size(80, 26)
        Me.ArticleTaxNewButton.Text = "Neu"
        'KryptonGroupBox23
        Me.KryptonGroupBox23.Panel.Controls.Add(Me.artikelaltlaufzeitloeschenbutton)
        Me.KryptonGroupBox23.Panel.Controls.Add(Me.artikelaltlaufzeitaendernbutton)
        Me.KryptonGroupBox23.Panel.Controls.Add(Me.artikelaltlaufzeitneubutton)
        Me.KryptonGroupBox23.Panel.Controls.Add(Me.artikelaltlaufzeitdauerbox)
        Me.KryptonGroupBox23.Panel.Controls.Add(Me.KryptonLabel98)
        Me.KryptonGroupBox23.Panel.Controls.Add(Me.KryptonLabel97)
        Me.KryptonGroupBox23.Panel.Controls.Add(Me.artikelaltlaufzeitpausetb)
        Me.KryptonGroupBox23.Panel.Controls.Add(Me.artikelaltlaufzeitautocb)
        Me.KryptonGroupBox23.Panel.Controls.Add(Me.KryptonLabel96)
        Me.KryptonGroupBox23.Panel.Controls.Add(Me.KryptonLabel95)
        Me.KryptonGroupBox23.Panel.Controls.Add(Me.artikelaltlaufzeitnametb)
        Me.KryptonGroupBox23.Panel.Controls.Add(Me.artikelaltlaufzeitgrid)
        Me.KryptonGroupBox23.Location = New System.Drawing.Point(6, 278)
        Me.KryptonGroupBox23.Name = "KryptonGroupBox23"
        Me.KryptonGroupBox23.Size = New System.Drawing.Size(1214, 292)
        Me.KryptonGroupBox23.Values.Heading = "Laufzeiten"
        'artikelaltlaufzeitloeschenbutton
        Me.artikelaltlaufzeitloeschenbutton.Location = New System.Drawing.Point(6, 6)
        Me.artikelaltlaufzeitloeschenbutton.Name = "artikelaltlaufzeitloeschenbutton"
        Me.artikelaltlaufzeitloeschenbutton.Size = New System.Drawing.Size(80, 26)
        Me.artikelaltlaufzeitloeschenbutton.Values.Image = Global.App.Resources.Resources2.bin
        Me.artikelaltlaufzeitloeschenbutton.Text = "Löschen"
        'artikelaltlaufzeitaendernbutton
        Me.artikelaltlaufzeitaendernbutton.Location = New System.Drawing.Point(92, 6)
        Me.artikelaltlaufzeitaendernbutton.Name = "artikelaltlaufzeitaendernbutton"
        Me.artikelaltlaufzeitaendernbutton.Size = New System.Drawing.Size(80, 26)
        Me.artikelaltlaufzeitaendernbutton.Values.Image = Global.App.Resources.Resources2.disk
        Me.artikelaltlaufzeitaendernbutton.Text = "Ändern"
        'artikelaltlaufzeitneubutton
        Me.artikelaltlaufzeitneubutton.Location = New System.Drawing.Point(178, 6)
        Me.artikelaltlaufzeitneubutton.Name = "artikelaltlaufzeitneubutton"
        Me.artikelaltlaufzeitneubutton.Size = New System.Drawing.Size(80, 26)
        Me.artikelaltlaufzeitneubutton.Text = "Neu"
        'artikelaltlaufzeitdauerbox
        Me.artikelaltlaufzeitdauerbox.Location = New System.Drawing.Point(372, 6)
        Me.artikelaltlaufzeitdauerbox.Name = "artikelaltlaufzeitdauerbox"
        Me.artikelaltlaufzeitdauerbox.Size = New System.Drawing.Size(170, 21)
        Me.artikelaltlaufzeitdauerbox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.artikelaltlaufzeitdauerbox.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50", "51", "52", "53", "54", "55", "56", "57", "58", "59", "60"})
        'KryptonLabel98
        Me.KryptonLabel98.Location = New System.Drawing.Point(264, 9)
        Me.KryptonLabel98.Name = "KryptonLabel98"
        Me.KryptonLabel98.Text = "Dauer (Monate)"
        'KryptonLabel97
        Me.KryptonLabel97.Location = New System.Drawing.Point(548, 9)
        Me.KryptonLabel97.Name = "KryptonLabel97"
        Me.KryptonLabel97.Text = "Pause"
        'artikelaltlaufzeitpausetb
        Me.artikelaltlaufzeitpausetb.Location = New System.Drawing.Point(656, 6)
        Me.artikelaltlaufzeitpausetb.Name = "artikelaltlaufzeitpausetb"
        Me.artikelaltlaufzeitpausetb.Size = New System.Drawing.Size(160, 20)
        'artikelaltlaufzeitautocb
        Me.artikelaltlaufzeitautocb.Location = New System.Drawing.Point(822, 6)
        Me.artikelaltlaufzeitautocb.Name = "artikelaltlaufzeitautocb"
        Me.artikelaltlaufzeitautocb.Text = "automatisch verlängern"
        'KryptonLabel96
        Me.KryptonLabel96.Location = New System.Drawing.Point(6, 41)
        Me.KryptonLabel96.Name = "KryptonLabel96"
        Me.KryptonLabel96.Text = "Name"
        'KryptonLabel95
        Me.KryptonLabel95.Name = "KryptonLabel95"
        Me.KryptonLabel95.Visible = False
        'artikelaltlaufzeitnametb
        Me.artikelaltlaufzeitnametb.Location = New System.Drawing.Point(114, 38)
        Me.artikelaltlaufzeitnametb.Name = "artikelaltlaufzeitnametb"
        Me.artikelaltlaufzeitnametb.Size = New System.Drawing.Size(260, 20)
        'artikelaltlaufzeitgrid
        Me.artikelaltlaufzeitgrid.Location = New System.Drawing.Point(6, 64)
        Me.artikelaltlaufzeitgrid.Name = "artikelaltlaufzeitgrid"
        Me.artikelaltlaufzeitgrid.Size = New System.Drawing.Size(1192, 190)
        Me.artikelaltlaufzeitgrid.AllowUserToAddRows = False
        Me.artikelaltlaufzeitgrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn13, Me.DataGridViewTextBoxColumn14, Me.verlängerung, Me.pause, Me.DataGridViewTextBoxColumn15})
        Me.artikelaltlaufzeitgrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'DataGridViewTextBoxColumn13
        Me.DataGridViewTextBoxColumn13.HeaderText = " "
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        'DataGridViewTextBoxColumn14
        Me.DataGridViewTextBoxColumn14.HeaderText = " "
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        'verlängerung
        Me.verlängerung.HeaderText = " "
        Me.verlängerung.Name = "verlängerung"
        'pause
        Me.pause.HeaderText = " "
        Me.pause.Name = "pause"
        'DataGridViewTextBoxColumn15
        Me.DataGridViewTextBoxColumn15.HeaderText = " "
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.KryptonGroupBox23.ResumeLayout(False)
        Me.KryptonGroupBox23.PerformLayout()
        Me.KryptonGroupBox21.ResumeLayout(False)
        Me.KryptonGroupBox21.PerformLayout()
        Me.agruppenpage.ResumeLayout(False)
        Me.agruppenpage.PerformLayout()
    End Sub
End Class
