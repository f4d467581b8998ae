Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents KryptonGroupBox16 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents abskontolab3 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents abskontolab1 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents abskontoprozenttb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents abskontoradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents abkeinskontoradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents abskontolab2 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents abskontotagetb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonGroupBox62 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents abkundennummerlab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents abanschriftaendernbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents abortlab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents abanschriftlab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents abvornamelab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents abnamelab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents abposartikelgruppecombo As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents PosPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents KryptonLabel348 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents abposbeschreibungtb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel349 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents abposnametb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents abposloeschenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents abposneubutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonLabel350 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents abposartikelnummercombo As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents KryptonLabel352 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel353 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel354 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel355 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents abpostb7 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel356 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel357 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents abpostb6 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel358 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents abpostb5 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel359 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel360 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents abpostb4 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel361 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents abpostb3 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel362 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents abpostb2 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel363 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents abpostb1 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel364 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents abposgrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents abposuntengroup As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents KryptonLabel116 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents abdatumpicker As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents KryptonLabel117 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents abtexttb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel118 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents abbemerkungentb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents DataGridViewTextBoxColumn212 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn213 As System.Windows.Forms.DataGridViewTextBoxColumn

    Private Sub InitializeKryptonPage56()
        Me.KryptonPage56.SuspendLayout()
        Me.KryptonGroupBox16.SuspendLayout()
        Me.KryptonGroupBox62.SuspendLayout()
        'KryptonPage56
        Me.KryptonPage56.Controls.Add(Me.KryptonGroupBox16)
        Me.KryptonPage56.Controls.Add(Me.KryptonGroupBox62)
        Me.KryptonPage56.Controls.Add(Me.KryptonLabel116)
        Me.KryptonPage56.Controls.Add(Me.abdatumpicker)
        Me.KryptonPage56.Controls.Add(Me.KryptonLabel117)
        Me.KryptonPage56.Controls.Add(Me.abtexttb)
        Me.KryptonPage56.Controls.Add(Me.KryptonLabel118)
        Me.KryptonPage56.Controls.Add(Me.abbemerkungentb)
        Me.KryptonPage56.Name = "KryptonPage56"
        Me.KryptonPage56.Text = "Auftrag"
        'KryptonGroupBox16
        Me.KryptonGroupBox16.Panel.Controls.Add(Me.abskontolab1)
        Me.KryptonGroupBox16.Panel.Controls.Add(Me.abskontolab2)
        Me.KryptonGroupBox16.Panel.Controls.Add(Me.abskontoprozenttb)
        Me.KryptonGroupBox16.Panel.Controls.Add(Me.abskontoradio)
        Me.KryptonGroupBox16.Panel.Controls.Add(Me.abkeinskontoradio)
        Me.KryptonGroupBox16.Panel.Controls.Add(Me.abskontolab3)
        Me.KryptonGroupBox16.Panel.Controls.Add(Me.abskontotagetb)
        Me.KryptonGroupBox16.Location = New System.Drawing.Point(6, 32)
        Me.KryptonGroupBox16.Name = "KryptonGroupBox16"
        Me.KryptonGroupBox16.Size = New System.Drawing.Size(440, 92)
        Me.KryptonGroupBox16.Values.Heading = "Skonto"
        'abskontolab1
        Me.abskontolab1.Location = New System.Drawing.Point(6, 9)
        Me.abskontolab1.Name = "abskontolab1"
        Me.abskontolab1.Text = "Skonto"
        'abskontolab2
        Me.abskontolab2.Location = New System.Drawing.Point(224, 6)
        Me.abskontolab2.Name = "abskontolab2"
        Me.abskontolab2.Text = "%"
        'abskontoprozenttb
        Me.abskontoprozenttb.Location = New System.Drawing.Point(58, 6)
        Me.abskontoprozenttb.Name = "abskontoprozenttb"
        Me.abskontoprozenttb.Size = New System.Drawing.Size(160, 20)
        'abskontoradio
        Me.abskontoradio.Location = New System.Drawing.Point(243, 6)
        Me.abskontoradio.Name = "abskontoradio"
        Me.abskontoradio.AutoSize = False
        Me.abskontoradio.Size = New System.Drawing.Size(70, 22)
        Me.abskontoradio.Text = "Skonto"
        'abkeinskontoradio
        Me.abkeinskontoradio.Location = New System.Drawing.Point(319, 6)
        Me.abkeinskontoradio.Name = "abkeinskontoradio"
        Me.abkeinskontoradio.AutoSize = False
        Me.abkeinskontoradio.Size = New System.Drawing.Size(105, 22)
        Me.abkeinskontoradio.Text = "kein Skonto"
        'abskontolab3
        Me.abskontolab3.Location = New System.Drawing.Point(6, 37)
        Me.abskontolab3.Name = "abskontolab3"
        Me.abskontolab3.Text = "Tage"
        'abskontotagetb
        Me.abskontotagetb.Location = New System.Drawing.Point(58, 34)
        Me.abskontotagetb.Name = "abskontotagetb"
        Me.abskontotagetb.Size = New System.Drawing.Size(160, 20)
        'KryptonGroupBox62
        Me.KryptonGroupBox62.Panel.Controls.Add(Me.abkundennummerlab)
        Me.KryptonGroupBox62.Panel.Controls.Add(Me.abanschriftaendernbutton)
        Me.KryptonGroupBox62.Panel.Controls.Add(Me.abortlab)
        Me.KryptonGroupBox62.Panel.Controls.Add(Me.abanschriftlab)
        Me.KryptonGroupBox62.Panel.Controls.Add(Me.abvornamelab)
        Me.KryptonGroupBox62.Panel.Controls.Add(Me.abnamelab)
        Me.KryptonGroupBox62.Location = New System.Drawing.Point(452, 32)
        Me.KryptonGroupBox62.Name = "KryptonGroupBox62"
        Me.KryptonGroupBox62.Size = New System.Drawing.Size(542, 122)
        Me.KryptonGroupBox62.Values.Heading = "Kunde"
        'abkundennummerlab
        Me.abkundennummerlab.Location = New System.Drawing.Point(6, 6)
        Me.abkundennummerlab.Name = "abkundennummerlab"
        Me.abkundennummerlab.AutoSize = False
        Me.abkundennummerlab.Size = New System.Drawing.Size(150, 20)
        'abanschriftaendernbutton
        Me.abanschriftaendernbutton.Location = New System.Drawing.Point(162, 6)
        Me.abanschriftaendernbutton.Name = "abanschriftaendernbutton"
        Me.abanschriftaendernbutton.Size = New System.Drawing.Size(138, 26)
        Me.abanschriftaendernbutton.Text = "Anschrift ändern"
        'abortlab
        Me.abortlab.Location = New System.Drawing.Point(306, 6)
        Me.abortlab.Name = "abortlab"
        Me.abortlab.AutoSize = False
        Me.abortlab.Size = New System.Drawing.Size(220, 20)
        'abanschriftlab
        Me.abanschriftlab.Location = New System.Drawing.Point(6, 38)
        Me.abanschriftlab.Name = "abanschriftlab"
        Me.abanschriftlab.AutoSize = False
        Me.abanschriftlab.Size = New System.Drawing.Size(220, 20)
        'abvornamelab
        Me.abvornamelab.Location = New System.Drawing.Point(232, 38)
        Me.abvornamelab.Name = "abvornamelab"
        Me.abvornamelab.AutoSize = False
        Me.abvornamelab.Size = New System.Drawing.Size(220, 20)
        'abnamelab
        Me.abnamelab.Location = New System.Drawing.Point(6, 64)
        Me.abnamelab.Name = "abnamelab"
        Me.abnamelab.AutoSize = False
        Me.abnamelab.Size = New System.Drawing.Size(220, 20)
        'KryptonLabel116
        Me.KryptonLabel116.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel116.Name = "KryptonLabel116"
        Me.KryptonLabel116.Text = "Datum"
        'abdatumpicker
        Me.abdatumpicker.Location = New System.Drawing.Point(93, 6)
        Me.abdatumpicker.Name = "abdatumpicker"
        Me.abdatumpicker.Size = New System.Drawing.Size(140, 20)
        'KryptonLabel117
        Me.KryptonLabel117.Location = New System.Drawing.Point(239, 9)
        Me.KryptonLabel117.Name = "KryptonLabel117"
        Me.KryptonLabel117.Text = "Text"
        'abtexttb
        Me.abtexttb.Location = New System.Drawing.Point(326, 6)
        Me.abtexttb.Name = "abtexttb"
        Me.abtexttb.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel118
        Me.KryptonLabel118.Location = New System.Drawing.Point(592, 9)
        Me.KryptonLabel118.Name = "KryptonLabel118"
        Me.KryptonLabel118.Text = "Bemerkungen"
        'abbemerkungentb
        Me.abbemerkungentb.Location = New System.Drawing.Point(679, 6)
        Me.abbemerkungentb.Name = "abbemerkungentb"
        Me.abbemerkungentb.Size = New System.Drawing.Size(260, 20)
        Me.KryptonGroupBox62.ResumeLayout(False)
        Me.KryptonGroupBox62.PerformLayout()
        Me.KryptonGroupBox16.ResumeLayout(False)
        Me.KryptonGroupBox16.PerformLayout()
        Me.KryptonPage56.ResumeLayout(False)
        Me.KryptonPage56.PerformLayout()
    End Sub

    Private Sub InitializeKryptonPage57()
        Me.KryptonPage57.SuspendLayout()
        Me.abposuntengroup.SuspendLayout()
        'KryptonPage57
        Me.KryptonPage57.Controls.Add(Me.abposloeschenbutton)
        Me.KryptonPage57.Controls.Add(Me.abposneubutton)
        Me.KryptonPage57.Controls.Add(Me.abposgrid)
        Me.KryptonPage57.Controls.Add(Me.abposuntengroup)
        Me.KryptonPage57.Name = "KryptonPage57"
        Me.KryptonPage57.AutoScroll = True
        Me.KryptonPage57.Text = "Positionen"
        'abposloeschenbutton
        Me.abposloeschenbutton.Location = New System.Drawing.Point(6, 6)
        Me.abposloeschenbutton.Name = "abposloeschenbutton"
        Me.abposloeschenbutton.Size = New System.Drawing.Size(138, 26)
        Me.abposloeschenbutton.Text = "Position löschen"
        'abposneubutton
        Me.abposneubutton.Location = New System.Drawing.Point(150, 6)
        Me.abposneubutton.Name = "abposneubutton"
        Me.abposneubutton.Size = New System.Drawing.Size(117, 26)
        Me.abposneubutton.Text = "Neue Position"
        'abposgrid
        Me.abposgrid.Location = New System.Drawing.Point(6, 371)
        Me.abposgrid.Name = "abposgrid"
        Me.abposgrid.Size = New System.Drawing.Size(1154, 190)
        Me.abposgrid.AllowUserToAddRows = False
        Me.abposgrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn212, Me.DataGridViewTextBoxColumn213, Me.DataGridViewTextBoxColumn214, Me.DataGridViewTextBoxColumn215, Me.DataGridViewTextBoxColumn216, Me.DataGridViewTextBoxColumn217, Me.Column68, Me.DataGridViewTextBoxColumn218, Me.DataGridViewTextBoxColumn219, Me.DataGridViewTextBoxColumn220, Me.DataGridViewTextBoxColumn221, Me.DataGridViewTextBoxColumn222, Me.DataGridViewTextBoxColumn223})
        Me.abposgrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'DataGridViewTextBoxColumn212
        Me.DataGridViewTextBoxColumn212.HeaderText = " "
        Me.DataGridViewTextBoxColumn212.Name = "DataGridViewTextBoxColumn212"
        'DataGridViewTextBoxColumn213
        Me.DataGridViewTextBoxColumn213.HeaderText = " "
        Me.DataGridViewTextBoxColumn213.Name = "DataGridViewTextBoxColumn213"
        'DataGridViewTextBoxColumn214
        Me.DataGridViewTextBoxColumn214.HeaderText = " "
        Me.DataGridViewTextBoxColumn214.Name = "DataGridViewTextBoxColumn214"
        'DataGridViewTextBoxColumn215
        Me.DataGridViewTextBoxColumn215.HeaderText = " "
        Me.DataGridViewTextBoxColumn215.Name = "DataGridViewTextBoxColumn215"
        'DataGridViewTextBoxColumn216
        Me.DataGridViewTextBoxColumn216.HeaderText = " "
        Me.DataGridViewTextBoxColumn216.Name = "DataGridViewTextBoxColumn216"
        'DataGridViewTextBoxColumn217
        Me.DataGridViewTextBoxColumn217.HeaderText = " "
        Me.DataGridViewTextBoxColumn217.Name = "DataGridViewTextBoxColumn217"
        'Column68
        Me.Column68.HeaderText = " "
        Me.Column68.Name = "Column68"
        'DataGridViewTextBoxColumn218
        Me.DataGridViewTextBoxColumn218.HeaderText = " "
        Me.DataGridViewTextBoxColumn218.Name = "DataGridViewTextBoxColumn218"
        'DataGridViewTextBoxColumn219
        Me.DataGridViewTextBoxColumn219.HeaderText = " "
        Me.DataGridViewTextBoxColumn219.Name = "DataGridViewTextBoxColumn219"
        'DataGridViewTextBoxColumn220
        Me.DataGridViewTextBoxColumn220.HeaderText = " "
        Me.DataGridViewTextBoxColumn220.Name = "DataGridViewTextBoxColumn220"
        'DataGridViewTextBoxColumn221
        Me.DataGridViewTextBoxColumn221.HeaderText = " "
        Me.DataGridViewTextBoxColumn221.Name = "DataGridViewTextBoxColumn221"
        'DataGridViewTextBoxColumn222
        Me.DataGridViewTextBoxColumn222.HeaderText = " "
        Me.DataGridViewTextBoxColumn222.Name = "DataGridViewTextBoxColumn222"
        'DataGridViewTextBoxColumn223
        Me.DataGridViewTextBoxColumn223.HeaderText = " "
        Me.DataGridViewTextBoxColumn223.Name = "DataGridViewTextBoxColumn223"
        'abposuntengroup
        Me.abposuntengroup.Panel.Controls.Add(Me.KryptonLabel352)
        Me.abposuntengroup.Panel.Controls.Add(Me.abposartikelgruppecombo)
        Me.abposuntengroup.Panel.Controls.Add(Me.PosPictureBox)
        Me.abposuntengroup.Panel.Controls.Add(Me.KryptonLabel348)
        Me.abposuntengroup.Panel.Controls.Add(Me.abposbeschreibungtb)
        Me.abposuntengroup.Panel.Controls.Add(Me.KryptonLabel349)
        Me.abposuntengroup.Panel.Controls.Add(Me.abposnametb)
        Me.abposuntengroup.Panel.Controls.Add(Me.KryptonLabel350)
        Me.abposuntengroup.Panel.Controls.Add(Me.abposartikelnummercombo)
        Me.abposuntengroup.Panel.Controls.Add(Me.KryptonLabel353)
        Me.abposuntengroup.Panel.Controls.Add(Me.abpostb1)
        Me.abposuntengroup.Panel.Controls.Add(Me.KryptonLabel356)
        Me.abposuntengroup.Panel.Controls.Add(Me.KryptonLabel357)
        Me.abposuntengroup.Panel.Controls.Add(Me.abpostb2)
        Me.abposuntengroup.Panel.Controls.Add(Me.abpostb3)
        Me.abposuntengroup.Panel.Controls.Add(Me.KryptonLabel359)
        Me.abposuntengroup.Panel.Controls.Add(Me.KryptonLabel360)
        Me.abposuntengroup.Panel.Controls.Add(Me.abpostb4)
        Me.abposuntengroup.Panel.Controls.Add(Me.KryptonLabel361)
        Me.abposuntengroup.Panel.Controls.Add(Me.abpostb5)
        Me.abposuntengroup.Panel.Controls.Add(Me.KryptonLabel362)
        Me.abposuntengroup.Panel.Controls.Add(Me.abpostb6)
        Me.abposuntengroup.Panel.Controls.Add(Me.KryptonLabel363)
        Me.abposuntengroup.Panel.Controls.Add(Me.abpostb7)
        Me.abposuntengroup.Location = New System.Drawing.Point(6, 38)
        Me.abposuntengroup.Name = "abposuntengroup"
        Me.abposuntengroup.Size = New System.Drawing.Size(560, 327)
        Me.abposuntengroup.Values.Heading = "Position"
        'KryptonLabel352
        Me.KryptonLabel352.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel352.Name = "KryptonLabel352"
        Me.KryptonLabel352.Text = "Artikelgruppe"
        'abposartikelgruppecombo
        Me.abposartikelgruppecombo.Location = New System.Drawing.Point(107, 6)
        Me.abposartikelgruppecombo.Name = "abposartikelgruppecombo"
        Me.abposartikelgruppecombo.Size = New System.Drawing.Size(170, 21)
        Me.abposartikelgruppecombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        'PosPictureBox
        Me.PosPictureBox.Location = New System.Drawing.Point(283, 6)
        Me.PosPictureBox.Name = "PosPictureBox"
        Me.PosPictureBox.Size = New System.Drawing.Size(100, 100)
        Me.PosPictureBox.Image = Global.App.Resources.Resources2.keinbild
        'KryptonLabel348
        Me.KryptonLabel348.Location = New System.Drawing.Point(6, 115)
        Me.KryptonLabel348.Name = "KryptonLabel348"
        Me.KryptonLabel348.Text = "Beschreibung"
        'abposbeschreibungtb
        Me.abposbeschreibungtb.Location = New System.Drawing.Point(107, 112)
        Me.abposbeschreibungtb.Name = "abposbeschreibungtb"
        Me.abposbeschreibungtb.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel349
        Me.KryptonLabel349.Location = New System.Drawing.Point(6, 141)
        Me.KryptonLabel349.Name = "KryptonLabel349"
        Me.KryptonLabel349.Text = "Name"
        'abposnametb
        Me.abposnametb.Location = New System.Drawing.Point(107, 138)
        Me.abposnametb.Name = "abposnametb"
        Me.abposnametb.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel350
        Me.KryptonLabel350.Location = New System.Drawing.Point(6, 167)
        Me.KryptonLabel350.Name = "KryptonLabel350"
        Me.KryptonLabel350.Text = "Artikel-Nr."
        'abposartikelnummercombo
        Me.abposartikelnummercombo.Location = New System.Drawing.Point(107, 164)
        Me.abposartikelnummercombo.Name = "abposartikelnummercombo"
        Me.abposartikelnummercombo.Size = New System.Drawing.Size(170, 21)
        Me.abposartikelnummercombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        'KryptonLabel353
        Me.KryptonLabel353.Location = New System.Drawing.Point(283, 167)
        Me.KryptonLabel353.Name = "KryptonLabel353"
        Me.KryptonLabel353.Text = "Feld 7"
        'abpostb1
        Me.abpostb1.Location = New System.Drawing.Point(107, 269)
        Me.abpostb1.Name = "abpostb1"
        Me.abpostb1.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel356
        Me.KryptonLabel356.Location = New System.Drawing.Point(6, 194)
        Me.KryptonLabel356.Name = "KryptonLabel356"
        Me.KryptonLabel356.Text = "Feld 6"
        'KryptonLabel357
        Me.KryptonLabel357.Location = New System.Drawing.Point(273, 194)
        Me.KryptonLabel357.Name = "KryptonLabel357"
        Me.KryptonLabel357.Text = "Feld 5"
        'abpostb2
        Me.abpostb2.Location = New System.Drawing.Point(333, 243)
        Me.abpostb2.Name = "abpostb2"
        Me.abpostb2.Size = New System.Drawing.Size(160, 20)
        'abpostb3
        Me.abpostb3.Location = New System.Drawing.Point(374, 217)
        Me.abpostb3.Name = "abpostb3"
        Me.abpostb3.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel359
        Me.KryptonLabel359.Location = New System.Drawing.Point(6, 220)
        Me.KryptonLabel359.Name = "KryptonLabel359"
        Me.KryptonLabel359.Text = "Feld 4"
        'KryptonLabel360
        Me.KryptonLabel360.Location = New System.Drawing.Point(273, 220)
        Me.KryptonLabel360.Name = "KryptonLabel360"
        Me.KryptonLabel360.Text = "Feld 3"
        'abpostb4
        Me.abpostb4.Location = New System.Drawing.Point(107, 217)
        Me.abpostb4.Name = "abpostb4"
        Me.abpostb4.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel361
        Me.KryptonLabel361.Location = New System.Drawing.Point(6, 243)
        Me.KryptonLabel361.Name = "KryptonLabel361"
        Me.KryptonLabel361.AutoSize = False
        Me.KryptonLabel361.Size = New System.Drawing.Size(220, 20)
        'abpostb5
        Me.abpostb5.Location = New System.Drawing.Point(374, 191)
        Me.abpostb5.Name = "abpostb5"
        Me.abpostb5.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel362
        Me.KryptonLabel362.Location = New System.Drawing.Point(232, 246)
        Me.KryptonLabel362.Name = "KryptonLabel362"
        Me.KryptonLabel362.Text = "Feld 2"
        'abpostb6
        Me.abpostb6.Location = New System.Drawing.Point(107, 191)
        Me.abpostb6.Name = "abpostb6"
        Me.abpostb6.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel363
        Me.KryptonLabel363.Location = New System.Drawing.Point(6, 272)
        Me.KryptonLabel363.Name = "KryptonLabel363"
        Me.KryptonLabel363.Text = "Feld 1"
        'abpostb7
        Me.abpostb7.Location = New System.Drawing.Point(384, 164)
        Me.abpostb7.Name = "abpostb7"
        Me.abpostb7.Size = New System.Drawing.Size(160, 20)
        Me.abposuntengroup.ResumeLayout(False)
        Me.abposuntengroup.PerformLayout()
        Me.KryptonPage57.ResumeLayout(False)
        Me.KryptonPage57.PerformLayout()
    End Sub
End Class
