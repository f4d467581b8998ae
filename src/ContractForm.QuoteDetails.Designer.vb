Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents KryptonLabel346 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents AccountTextBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel347 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents agkbemerkungentb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel365 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents agkdatumpicker As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents KryptonGroupBox58 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents agkskontolab3 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents agkskontolab1 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents agkskontoprozenttb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents agkskontoradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents agkkeinskontoradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents agkskontolab2 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents agkskontotagetb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonGroupBox63 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents agkkundennummerlab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents agkanschriftaendernbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents agkortlab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents agkanschriftlab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents agkvornamelab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents agknamelab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents agkposneubutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents PositionGrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents agkposuntengroup As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents agkposartikelgruppecombo As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents KryptonLabel374 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents PositionPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents PositionQuantityTextBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel375 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel376 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents agkposbeschreibungtb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents PositionUnitPriceTextBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel377 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel378 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents NameTextBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents DiscountPercentTextBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents agkposloeschenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonLabel379 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents OrderDiscountPercentTextBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel380 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel381 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents agkposartikelnummercombo As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents KryptonLabel382 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel383 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents DeliveryDiscountPercentTextBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel384 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel385 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel386 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents VatPercentTextBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel387 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel388 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents GrossTotalTextBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel389 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents agkaberzeugenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton

    Private Sub InitializeKryptonPage60()
        Me.KryptonPage60.SuspendLayout()
        Me.KryptonGroupBox58.SuspendLayout()
        Me.KryptonGroupBox63.SuspendLayout()
        'KryptonPage60
        Me.KryptonPage60.Controls.Add(Me.KryptonLabel346)
        Me.KryptonPage60.Controls.Add(Me.AccountTextBox)
        Me.KryptonPage60.Controls.Add(Me.KryptonLabel347)
        Me.KryptonPage60.Controls.Add(Me.agkbemerkungentb)
        Me.KryptonPage60.Controls.Add(Me.KryptonLabel365)
        Me.KryptonPage60.Controls.Add(Me.agkdatumpicker)
        Me.KryptonPage60.Controls.Add(Me.KryptonGroupBox58)
        Me.KryptonPage60.Controls.Add(Me.KryptonGroupBox63)
        Me.KryptonPage60.Name = "KryptonPage60"
        Me.KryptonPage60.Text = "Angebot"
        'KryptonLabel346
        Me.KryptonLabel346.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel346.Name = "KryptonLabel346"
        Me.KryptonLabel346.Text = "Konto"
        'AccountTextBox
        Me.AccountTextBox.Location = New System.Drawing.Point(93, 6)
        Me.AccountTextBox.Name = "AccountTextBox"
        Me.AccountTextBox.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel347
        Me.KryptonLabel347.Location = New System.Drawing.Point(359, 9)
        Me.KryptonLabel347.Name = "KryptonLabel347"
        Me.KryptonLabel347.Text = "Bemerkungen"
        'agkbemerkungentb
        Me.agkbemerkungentb.Location = New System.Drawing.Point(446, 6)
        Me.agkbemerkungentb.Name = "agkbemerkungentb"
        Me.agkbemerkungentb.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel365
        Me.KryptonLabel365.Location = New System.Drawing.Point(712, 9)
        Me.KryptonLabel365.Name = "KryptonLabel365"
        Me.KryptonLabel365.Text = "Datum"
        'agkdatumpicker
        Me.agkdatumpicker.Location = New System.Drawing.Point(799, 6)
        Me.agkdatumpicker.Name = "agkdatumpicker"
        Me.agkdatumpicker.Size = New System.Drawing.Size(140, 20)
        'KryptonGroupBox58
        Me.KryptonGroupBox58.Panel.Controls.Add(Me.agkskontolab1)
        Me.KryptonGroupBox58.Panel.Controls.Add(Me.agkskontolab2)
        Me.KryptonGroupBox58.Panel.Controls.Add(Me.agkskontoprozenttb)
        Me.KryptonGroupBox58.Panel.Controls.Add(Me.agkskontoradio)
        Me.KryptonGroupBox58.Panel.Controls.Add(Me.agkkeinskontoradio)
        Me.KryptonGroupBox58.Panel.Controls.Add(Me.agkskontolab3)
        Me.KryptonGroupBox58.Panel.Controls.Add(Me.agkskontotagetb)
        Me.KryptonGroupBox58.Location = New System.Drawing.Point(6, 32)
        Me.KryptonGroupBox58.Name = "KryptonGroupBox58"
        Me.KryptonGroupBox58.Size = New System.Drawing.Size(440, 92)
        Me.KryptonGroupBox58.Values.Heading = "Skonto"
        'agkskontolab1
        Me.agkskontolab1.Location = New System.Drawing.Point(6, 9)
        Me.agkskontolab1.Name = "agkskontolab1"
        Me.agkskontolab1.Text = "Skonto"
        'agkskontolab2
        Me.agkskontolab2.Location = New System.Drawing.Point(224, 6)
        Me.agkskontolab2.Name = "agkskontolab2"
        Me.agkskontolab2.Text = "%"
        'agkskontoprozenttb
        Me.agkskontoprozenttb.Location = New System.Drawing.Point(58, 6)
        Me.agkskontoprozenttb.Name = "agkskontoprozenttb"
        Me.agkskontoprozenttb.Size = New System.Drawing.Size(160, 20)
        'agkskontoradio
        Me.agkskontoradio.Location = New System.Drawing.Point(243, 6)
        Me.agkskontoradio.Name = "agkskontoradio"
        Me.agkskontoradio.AutoSize = False
        Me.agkskontoradio.Size = New System.Drawing.Size(70, 22)
        Me.agkskontoradio.Text = "Skonto"
        'agkkeinskontoradio
        Me.agkkeinskontoradio.Location = New System.Drawing.Point(319, 6)
        Me.agkkeinskontoradio.Name = "agkkeinskontoradio"
        Me.agkkeinskontoradio.AutoSize = False
        Me.agkkeinskontoradio.Size = New System.Drawing.Size(105, 22)
        Me.agkkeinskontoradio.Text = "kein Skonto"
        'agkskontolab3
        Me.agkskontolab3.Location = New System.Drawing.Point(6, 37)
        Me.agkskontolab3.Name = "agkskontolab3"
        Me.agkskontolab3.Text = "Tage"
        'agkskontotagetb
        Me.agkskontotagetb.Location = New System.Drawing.Point(58, 34)
        Me.agkskontotagetb.Name = "agkskontotagetb"
        Me.agkskontotagetb.Size = New System.Drawing.Size(160, 20)
        'KryptonGroupBox63
        Me.KryptonGroupBox63.Panel.Controls.Add(Me.agkkundennummerlab)
        Me.KryptonGroupBox63.Panel.Controls.Add(Me.agkanschriftaendernbutton)
        Me.KryptonGroupBox63.Panel.Controls.Add(Me.agkortlab)
        Me.KryptonGroupBox63.Panel.Controls.Add(Me.agkanschriftlab)
        Me.KryptonGroupBox63.Panel.Controls.Add(Me.agkvornamelab)
        Me.KryptonGroupBox63.Panel.Controls.Add(Me.agknamelab)
        Me.KryptonGroupBox63.Location = New System.Drawing.Point(452, 32)
        Me.KryptonGroupBox63.Name = "KryptonGroupBox63"
        Me.KryptonGroupBox63.Size = New System.Drawing.Size(542, 122)
        Me.KryptonGroupBox63.Values.Heading = "Kunde"
        'agkkundennummerlab
        Me.agkkundennummerlab.Location = New System.Drawing.Point(6, 6)
        Me.agkkundennummerlab.Name = "agkkundennummerlab"
        Me.agkkundennummerlab.AutoSize = False
        Me.agkkundennummerlab.Size = New System.Drawing.Size(150, 20)
        'agkanschriftaendernbutton
        Me.agkanschriftaendernbutton.Location = New System.Drawing.Point(162, 6)
        Me.agkanschriftaendernbutton.Name = "agkanschriftaendernbutton"
        Me.agkanschriftaendernbutton.Size = New System.Drawing.Size(138, 26)
        Me.agkanschriftaendernbutton.Text = "Anschrift ändern"
        'agkortlab
        Me.agkortlab.Location = New System.Drawing.Point(306, 6)
        Me.agkortlab.Name = "agkortlab"
        Me.agkortlab.AutoSize = False
        Me.agkortlab.Size = New System.Drawing.Size(220, 20)
        'agkanschriftlab
        Me.agkanschriftlab.Location = New System.Drawing.Point(6, 38)
        Me.agkanschriftlab.Name = "agkanschriftlab"
        Me.agkanschriftlab.AutoSize = False
        Me.agkanschriftlab.Size = New System.Drawing.Size(220, 20)
        'agkvornamelab
        Me.agkvornamelab.Location = New System.Drawing.Point(232, 38)
        Me.agkvornamelab.Name = "agkvornamelab"
        Me.agkvornamelab.AutoSize = False
        Me.agkvornamelab.Size = New System.Drawing.Size(220, 20)
        'agknamelab
        Me.agknamelab.Location = New System.Drawing.Point(6, 64)
        Me.agknamelab.Name = "agknamelab"
        Me.agknamelab.AutoSize = False
        Me.agknamelab.Size = New System.Drawing.Size(220, 20)
        Me.KryptonGroupBox63.ResumeLayout(False)
        Me.KryptonGroupBox63.PerformLayout()
        Me.KryptonGroupBox58.ResumeLayout(False)
        Me.KryptonGroupBox58.PerformLayout()
        Me.KryptonPage60.ResumeLayout(False)
        Me.KryptonPage60.PerformLayout()
    End Sub

    Private Sub InitializeKryptonPage61()
        Me.KryptonPage61.SuspendLayout()
        Me.agkposuntengroup.SuspendLayout()
        'KryptonPage61
        Me.KryptonPage61.Controls.Add(Me.agkposneubutton)
        Me.KryptonPage61.Controls.Add(Me.PositionGrid)
        Me.KryptonPage61.Controls.Add(Me.agkposuntengroup)
        Me.KryptonPage61.Controls.Add(Me.agkposloeschenbutton)
        Me.KryptonPage61.Name = "KryptonPage61"
        Me.KryptonPage61.AutoScroll = True
        Me.KryptonPage61.Text = "Positionen"
        'agkposneubutton
        Me.agkposneubutton.Location = New System.Drawing.Point(6, 6)
        Me.agkposneubutton.Name = "agkposneubutton"
        Me.agkposneubutton.Size = New System.Drawing.Size(117, 26)
        Me.agkposneubutton.Text = "Neue Position"
        'PositionGrid
        Me.PositionGrid.Location = New System.Drawing.Point(6, 475)
        Me.PositionGrid.Name = "PositionGrid"
        Me.PositionGrid.Size = New System.Drawing.Size(1154, 190)
        Me.PositionGrid.AllowUserToAddRows = False
        Me.PositionGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn237, Me.DataGridViewTextBoxColumn238, Me.DataGridViewTextBoxColumn239, Me.DataGridViewTextBoxColumn240, Me.DataGridViewTextBoxColumn241, Me.DataGridViewTextBoxColumn242, Me.DataGridViewTextBoxColumn243, Me.DataGridViewTextBoxColumn244, Me.DataGridViewTextBoxColumn245, Me.DataGridViewTextBoxColumn246, Me.DataGridViewTextBoxColumn247, Me.DataGridViewTextBoxColumn248, Me.DataGridViewTextBoxColumn249})
        Me.PositionGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'DataGridViewTextBoxColumn237
        Me.DataGridViewTextBoxColumn237.HeaderText = " "
        Me.DataGridViewTextBoxColumn237.Name = "DataGridViewTextBoxColumn237"
        'DataGridViewTextBoxColumn238
        Me.DataGridViewTextBoxColumn238.HeaderText = " "
        Me.DataGridViewTextBoxColumn238.Name = "DataGridViewTextBoxColumn238"
        'DataGridViewTextBoxColumn239
        Me.DataGridViewTextBoxColumn239.HeaderText = " "
        Me.DataGridViewTextBoxColumn239.Name = "DataGridViewTextBoxColumn239"
        'DataGridViewTextBoxColumn240
        Me.DataGridViewTextBoxColumn240.HeaderText = " "
        Me.DataGridViewTextBoxColumn240.Name = "DataGridViewTextBoxColumn240"
        'DataGridViewTextBoxColumn241
        Me.DataGridViewTextBoxColumn241.HeaderText = " "
        Me.DataGridViewTextBoxColumn241.Name = "DataGridViewTextBoxColumn241"
        'DataGridViewTextBoxColumn242
        Me.DataGridViewTextBoxColumn242.HeaderText = " "
        Me.DataGridViewTextBoxColumn242.Name = "DataGridViewTextBoxColumn242"
        'DataGridViewTextBoxColumn243
        Me.DataGridViewTextBoxColumn243.HeaderText = " "
        Me.DataGridViewTextBoxColumn243.Name = "DataGridViewTextBoxColumn243"
        'DataGridViewTextBoxColumn244
        Me.DataGridViewTextBoxColumn244.HeaderText = " "
        Me.DataGridViewTextBoxColumn244.Name = "DataGridViewTextBoxColumn244"
        'DataGridViewTextBoxColumn245
        Me.DataGridViewTextBoxColumn245.HeaderText = " "
        Me.DataGridViewTextBoxColumn245.Name = "DataGridViewTextBoxColumn245"
        'DataGridViewTextBoxColumn246
        Me.DataGridViewTextBoxColumn246.HeaderText = " "
        Me.DataGridViewTextBoxColumn246.Name = "DataGridViewTextBoxColumn246"
        'DataGridViewTextBoxColumn247
        Me.DataGridViewTextBoxColumn247.HeaderText = " "
        Me.DataGridViewTextBoxColumn247.Name = "DataGridViewTextBoxColumn247"
        'DataGridViewTextBoxColumn248
        Me.DataGridViewTextBoxColumn248.HeaderText = " "
        Me.DataGridViewTextBoxColumn248.Name = "DataGridViewTextBoxColumn248"
        'DataGridViewTextBoxColumn249
        Me.DataGridViewTextBoxColumn249.HeaderText = " "
        Me.DataGridViewTextBoxColumn249.Name = "DataGridViewTextBoxColumn249"
        'agkposuntengroup
        Me.agkposuntengroup.Panel.Controls.Add(Me.agkposartikelgruppecombo)
        Me.agkposuntengroup.Panel.Controls.Add(Me.KryptonLabel374)
        Me.agkposuntengroup.Panel.Controls.Add(Me.PositionPictureBox)
        Me.agkposuntengroup.Panel.Controls.Add(Me.PositionQuantityTextBox)
        Me.agkposuntengroup.Panel.Controls.Add(Me.KryptonLabel375)
        Me.agkposuntengroup.Panel.Controls.Add(Me.KryptonLabel376)
        Me.agkposuntengroup.Panel.Controls.Add(Me.agkposbeschreibungtb)
        Me.agkposuntengroup.Panel.Controls.Add(Me.PositionUnitPriceTextBox)
        Me.agkposuntengroup.Panel.Controls.Add(Me.KryptonLabel377)
        Me.agkposuntengroup.Panel.Controls.Add(Me.KryptonLabel378)
        Me.agkposuntengroup.Panel.Controls.Add(Me.NameTextBox)
        Me.agkposuntengroup.Panel.Controls.Add(Me.KryptonLabel355)
        Me.agkposuntengroup.Panel.Controls.Add(Me.DiscountPercentTextBox)
        Me.agkposuntengroup.Panel.Controls.Add(Me.KryptonLabel379)
        Me.agkposuntengroup.Panel.Controls.Add(Me.OrderDiscountPercentTextBox)
        Me.agkposuntengroup.Panel.Controls.Add(Me.KryptonLabel380)
        Me.agkposuntengroup.Panel.Controls.Add(Me.KryptonLabel381)
        Me.agkposuntengroup.Panel.Controls.Add(Me.agkposartikelnummercombo)
        Me.agkposuntengroup.Panel.Controls.Add(Me.KryptonLabel382)
        Me.agkposuntengroup.Panel.Controls.Add(Me.KryptonLabel383)
        Me.agkposuntengroup.Panel.Controls.Add(Me.DeliveryDiscountPercentTextBox)
        Me.agkposuntengroup.Panel.Controls.Add(Me.KryptonLabel384)
        Me.agkposuntengroup.Panel.Controls.Add(Me.KryptonLabel385)
        Me.agkposuntengroup.Panel.Controls.Add(Me.KryptonLabel386)
        Me.agkposuntengroup.Panel.Controls.Add(Me.VatPercentTextBox)
        Me.agkposuntengroup.Panel.Controls.Add(Me.KryptonLabel387)
        Me.agkposuntengroup.Panel.Controls.Add(Me.KryptonLabel388)
        Me.agkposuntengroup.Panel.Controls.Add(Me.GrossTotalTextBox)
        Me.agkposuntengroup.Panel.Controls.Add(Me.KryptonLabel389)
        Me.agkposuntengroup.Location = New System.Drawing.Point(6, 38)
        Me.agkposuntengroup.Name = "agkposuntengroup"
        Me.agkposuntengroup.Size = New System.Drawing.Size(399, 431)
        Me.agkposuntengroup.Values.Heading = "Position"
        'agkposartikelgruppecombo
        Me.agkposartikelgruppecombo.Location = New System.Drawing.Point(107, 6)
        Me.agkposartikelgruppecombo.Name = "agkposartikelgruppecombo"
        Me.agkposartikelgruppecombo.Size = New System.Drawing.Size(170, 21)
        Me.agkposartikelgruppecombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        'KryptonLabel374
        Me.KryptonLabel374.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel374.Name = "KryptonLabel374"
        Me.KryptonLabel374.Text = "Artikelgruppe"
        'PositionPictureBox
        Me.PositionPictureBox.Location = New System.Drawing.Point(283, 6)
        Me.PositionPictureBox.Name = "PositionPictureBox"
        Me.PositionPictureBox.Size = New System.Drawing.Size(100, 100)
        Me.PositionPictureBox.Image = Global.App.Resources.Resources2.keinbild
        'PositionQuantityTextBox
        Me.PositionQuantityTextBox.Location = New System.Drawing.Point(107, 112)
        Me.PositionQuantityTextBox.Name = "PositionQuantityTextBox"
        Me.PositionQuantityTextBox.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel375
        Me.KryptonLabel375.Location = New System.Drawing.Point(6, 115)
        Me.KryptonLabel375.Name = "KryptonLabel375"
        Me.KryptonLabel375.Text = "Menge"
        'KryptonLabel376
        Me.KryptonLabel376.Location = New System.Drawing.Point(6, 141)
        Me.KryptonLabel376.Name = "KryptonLabel376"
        Me.KryptonLabel376.Text = "Beschreibung"
        'agkposbeschreibungtb
        Me.agkposbeschreibungtb.Location = New System.Drawing.Point(107, 138)
        Me.agkposbeschreibungtb.Name = "agkposbeschreibungtb"
        Me.agkposbeschreibungtb.Size = New System.Drawing.Size(260, 20)
        'PositionUnitPriceTextBox
        Me.PositionUnitPriceTextBox.Location = New System.Drawing.Point(107, 164)
        Me.PositionUnitPriceTextBox.Name = "PositionUnitPriceTextBox"
        Me.PositionUnitPriceTextBox.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel377
        Me.KryptonLabel377.Location = New System.Drawing.Point(6, 167)
        Me.KryptonLabel377.Name = "KryptonLabel377"
        Me.KryptonLabel377.Text = "Einzelpreis"
        'KryptonLabel378
        Me.KryptonLabel378.Location = New System.Drawing.Point(6, 193)
        Me.KryptonLabel378.Name = "KryptonLabel378"
        Me.KryptonLabel378.Text = "Name"
        'NameTextBox
        Me.NameTextBox.Location = New System.Drawing.Point(107, 190)
        Me.NameTextBox.Name = "NameTextBox"
        Me.NameTextBox.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel355
        Me.KryptonLabel355.Location = New System.Drawing.Point(6, 219)
        Me.KryptonLabel355.Name = "KryptonLabel355"
        Me.KryptonLabel355.Text = "Rabatt %"
        'DiscountPercentTextBox
        Me.DiscountPercentTextBox.Location = New System.Drawing.Point(107, 216)
        Me.DiscountPercentTextBox.Name = "DiscountPercentTextBox"
        Me.DiscountPercentTextBox.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel379
        Me.KryptonLabel379.Location = New System.Drawing.Point(6, 242)
        Me.KryptonLabel379.Name = "KryptonLabel379"
        Me.KryptonLabel379.AutoSize = False
        Me.KryptonLabel379.Size = New System.Drawing.Size(220, 20)
        'OrderDiscountPercentTextBox
        Me.OrderDiscountPercentTextBox.Location = New System.Drawing.Point(107, 268)
        Me.OrderDiscountPercentTextBox.Name = "OrderDiscountPercentTextBox"
        Me.OrderDiscountPercentTextBox.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel380
        Me.KryptonLabel380.Location = New System.Drawing.Point(6, 271)
        Me.KryptonLabel380.Name = "KryptonLabel380"
        Me.KryptonLabel380.Text = "Rabatt 1 %"
        'KryptonLabel381
        Me.KryptonLabel381.Location = New System.Drawing.Point(6, 297)
        Me.KryptonLabel381.Name = "KryptonLabel381"
        Me.KryptonLabel381.Text = "Artikel-Nr."
        'agkposartikelnummercombo
        Me.agkposartikelnummercombo.Location = New System.Drawing.Point(107, 294)
        Me.agkposartikelnummercombo.Name = "agkposartikelnummercombo"
        Me.agkposartikelnummercombo.Size = New System.Drawing.Size(170, 21)
        Me.agkposartikelnummercombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        'KryptonLabel382
        Me.KryptonLabel382.Location = New System.Drawing.Point(6, 324)
        Me.KryptonLabel382.Name = "KryptonLabel382"
        Me.KryptonLabel382.Text = "Zuschlag %"
        'KryptonLabel383
        Me.KryptonLabel383.Name = "KryptonLabel383"
        Me.KryptonLabel383.Visible = False
        'DeliveryDiscountPercentTextBox
        Me.DeliveryDiscountPercentTextBox.Location = New System.Drawing.Point(107, 321)
        Me.DeliveryDiscountPercentTextBox.Name = "DeliveryDiscountPercentTextBox"
        Me.DeliveryDiscountPercentTextBox.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel384
        Me.KryptonLabel384.Location = New System.Drawing.Point(6, 350)
        Me.KryptonLabel384.Name = "KryptonLabel384"
        Me.KryptonLabel384.Text = "Rabatt 2 %"
        'KryptonLabel385
        Me.KryptonLabel385.Name = "KryptonLabel385"
        Me.KryptonLabel385.Visible = False
        'KryptonLabel386
        Me.KryptonLabel386.Name = "KryptonLabel386"
        Me.KryptonLabel386.Visible = False
        'VatPercentTextBox
        Me.VatPercentTextBox.Location = New System.Drawing.Point(107, 347)
        Me.VatPercentTextBox.Name = "VatPercentTextBox"
        Me.VatPercentTextBox.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel387
        Me.KryptonLabel387.Location = New System.Drawing.Point(6, 376)
        Me.KryptonLabel387.Name = "KryptonLabel387"
        Me.KryptonLabel387.Text = "Netto"
        'KryptonLabel388
        Me.KryptonLabel388.Name = "KryptonLabel388"
        Me.KryptonLabel388.Visible = False
        'GrossTotalTextBox
        Me.GrossTotalTextBox.Location = New System.Drawing.Point(107, 373)
        Me.GrossTotalTextBox.Name = "GrossTotalTextBox"
        Me.GrossTotalTextBox.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel389
        Me.KryptonLabel389.Name = "KryptonLabel389"
        Me.KryptonLabel389.Visible = False
        'agkposloeschenbutton
        Me.agkposloeschenbutton.Location = New System.Drawing.Point(129, 6)
        Me.agkposloeschenbutton.Name = "agkposloeschenbutton"
        Me.agkposloeschenbutton.Size = New System.Drawing.Size(138, 26)
        Me.agkposloeschenbutton.Text = "Position löschen"
        Me.agkposuntengroup.ResumeLayout(False)
        Me.agkposuntengroup.PerformLayout()
        Me.KryptonPage61.ResumeLayout(False)
        Me.KryptonPage61.PerformLayout()
    End Sub
End Class
