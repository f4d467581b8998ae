Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents LsOptionRadioFirst As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents LsOptionRadioSecond As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents KryptonLabel31 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents artikelneustdzahlweisecombo As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents KryptonLabel30 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents artikelneustdrglegungscombo As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents vertragartikelgruppelabel As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents vertragartikelgruppecombo As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents KryptonPage17 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonButton4 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton5 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton9 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton19 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents lieferscheindruckgrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents KryptonPage20 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonLabel76 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents sdlstextuntentb As ComponentFactory.Krypton.Toolkit.KryptonRichTextBox
    Friend WithEvents auftragswesenpanel As ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
    Friend WithEvents ButtonSpecHeaderGroup9 As ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup
    Friend WithEvents autofakposgruppecombo As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents autofakspeichernbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents manfakspeichernbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents manfakposgruppecombo As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents lastschriftspeichernbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonNavigator9 As ComponentFactory.Krypton.Navigator.KryptonNavigator
    Friend WithEvents agkpage As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents abpage As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents lspage As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonNavigator10 As ComponentFactory.Krypton.Navigator.KryptonNavigator
    Friend WithEvents KryptonPage54 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonPage55 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents lsdruckenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents lieferscheingrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents lsneubutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents lszusammenfassenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents lieferscheinsuchbox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents lieferscheinspeichernbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents lssperrenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents lsloeschenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents lsaufloesenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonGroupBox25 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents lskundennummerlab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lsanschriftaendernbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents lsortlab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lsanschriftlab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lsvornamelab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lsnamelab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel104 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lsdatumpicker As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents KryptonLabel77 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lstexttb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel101 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lsbemerkungentb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents lsposartikelgruppecombo As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents LsPosPictureBox As System.Windows.Forms.PictureBox

    Private Sub InitializeKryptonPage20()
        Me.KryptonPage20.SuspendLayout()
        'KryptonPage20
        Me.KryptonPage20.Controls.Add(Me.KryptonNavigator12)
        Me.KryptonPage20.Controls.Add(Me.sdtextespeichernbutton)
        Me.KryptonPage20.Name = "KryptonPage20"
        Me.KryptonPage20.Text = "Texte"
        'KryptonNavigator12
        Me.KryptonNavigator12.Pages.AddRange(New ComponentFactory.Krypton.Navigator.KryptonPage() {Me.KryptonPage49, Me.KryptonPage50, Me.KryptonPage51, Me.KryptonPage52, Me.KryptonPage48})
        Me.KryptonNavigator12.Location = New System.Drawing.Point(6, 38)
        Me.KryptonNavigator12.Name = "KryptonNavigator12"
        Me.KryptonNavigator12.Size = New System.Drawing.Size(1194, 602)
        'sdtextespeichernbutton
        Me.sdtextespeichernbutton.Location = New System.Drawing.Point(6, 6)
        Me.sdtextespeichernbutton.Name = "sdtextespeichernbutton"
        Me.sdtextespeichernbutton.Size = New System.Drawing.Size(89, 26)
        Me.sdtextespeichernbutton.Text = "Speichern"
        Me.KryptonPage20.ResumeLayout(False)
        Me.KryptonPage20.PerformLayout()
    End Sub

    Private Sub InitializeAuftragswesenpanel()
        Me.auftragswesenpanel.SuspendLayout()
        'auftragswesenpanel
        Me.auftragswesenpanel.Panel.Controls.Add(Me.KryptonNavigator9)
        Me.auftragswesenpanel.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup() {Me.ButtonSpecHeaderGroup9})
        Me.auftragswesenpanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.auftragswesenpanel.Name = "auftragswesenpanel"
        Me.auftragswesenpanel.Size = New System.Drawing.Size(1248, 728)
        Me.auftragswesenpanel.ValuesPrimary.Heading = "Auftragswesen"
        Me.auftragswesenpanel.Visible = False
        'KryptonNavigator9
        Me.KryptonNavigator9.Pages.AddRange(New ComponentFactory.Krypton.Navigator.KryptonPage() {Me.agvpage, Me.agkpage, Me.abpage, Me.lspage})
        Me.KryptonNavigator9.Location = New System.Drawing.Point(6, 6)
        Me.KryptonNavigator9.Name = "KryptonNavigator9"
        Me.KryptonNavigator9.Size = New System.Drawing.Size(1234, 672)
        Me.auftragswesenpanel.ResumeLayout(False)
        Me.auftragswesenpanel.PerformLayout()
        'ButtonSpecHeaderGroup9
        Me.ButtonSpecHeaderGroup9.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.Close
        Me.ButtonSpecHeaderGroup9.UniqueName = "ButtonSpecHeaderGroup9"
    End Sub

    Private Sub InitializeKryptonPage54()
        Me.KryptonPage54.SuspendLayout()
        Me.KryptonGroupBox25.SuspendLayout()
        'KryptonPage54
        Me.KryptonPage54.Controls.Add(Me.lieferscheinspeichernbutton)
        Me.KryptonPage54.Controls.Add(Me.KryptonGroupBox25)
        Me.KryptonPage54.Controls.Add(Me.KryptonLabel104)
        Me.KryptonPage54.Controls.Add(Me.lsdatumpicker)
        Me.KryptonPage54.Controls.Add(Me.KryptonLabel77)
        Me.KryptonPage54.Controls.Add(Me.lstexttb)
        Me.KryptonPage54.Controls.Add(Me.KryptonLabel101)
        Me.KryptonPage54.Controls.Add(Me.lsbemerkungentb)
        Me.KryptonPage54.Name = "KryptonPage54"
        Me.KryptonPage54.Text = "Lieferschein"
        'lieferscheinspeichernbutton
        Me.lieferscheinspeichernbutton.Location = New System.Drawing.Point(6, 6)
        Me.lieferscheinspeichernbutton.Name = "lieferscheinspeichernbutton"
        Me.lieferscheinspeichernbutton.Size = New System.Drawing.Size(89, 26)
        Me.lieferscheinspeichernbutton.Text = "Speichern"
        'KryptonGroupBox25
        Me.KryptonGroupBox25.Panel.Controls.Add(Me.lskundennummerlab)
        Me.KryptonGroupBox25.Panel.Controls.Add(Me.lsanschriftaendernbutton)
        Me.KryptonGroupBox25.Panel.Controls.Add(Me.lsortlab)
        Me.KryptonGroupBox25.Panel.Controls.Add(Me.lsanschriftlab)
        Me.KryptonGroupBox25.Panel.Controls.Add(Me.lsvornamelab)
        Me.KryptonGroupBox25.Panel.Controls.Add(Me.lsnamelab)
        Me.KryptonGroupBox25.Location = New System.Drawing.Point(6, 38)
        Me.KryptonGroupBox25.Name = "KryptonGroupBox25"
        Me.KryptonGroupBox25.Size = New System.Drawing.Size(542, 122)
        Me.KryptonGroupBox25.Values.Heading = "Kunde"
        'lskundennummerlab
        Me.lskundennummerlab.Location = New System.Drawing.Point(6, 6)
        Me.lskundennummerlab.Name = "lskundennummerlab"
        Me.lskundennummerlab.AutoSize = False
        Me.lskundennummerlab.Size = New System.Drawing.Size(150, 20)
        'lsanschriftaendernbutton
        Me.lsanschriftaendernbutton.Location = New System.Drawing.Point(162, 6)
        Me.lsanschriftaendernbutton.Name = "lsanschriftaendernbutton"
        Me.lsanschriftaendernbutton.Size = New System.Drawing.Size(138, 26)
        Me.lsanschriftaendernbutton.Text = "Anschrift ändern"
        'lsortlab
        Me.lsortlab.Location = New System.Drawing.Point(306, 6)
        Me.lsortlab.Name = "lsortlab"
        Me.lsortlab.AutoSize = False
        Me.lsortlab.Size = New System.Drawing.Size(220, 20)
        'lsanschriftlab
        Me.lsanschriftlab.Location = New System.Drawing.Point(6, 38)
        Me.lsanschriftlab.Name = "lsanschriftlab"
        Me.lsanschriftlab.AutoSize = False
        Me.lsanschriftlab.Size = New System.Drawing.Size(220, 20)
        'lsvornamelab
        Me.lsvornamelab.Location = New System.Drawing.Point(232, 38)
        Me.lsvornamelab.Name = "lsvornamelab"
        Me.lsvornamelab.AutoSize = False
        Me.lsvornamelab.Size = New System.Drawing.Size(220, 20)
        'lsnamelab
        Me.lsnamelab.Location = New System.Drawing.Point(6, 64)
        Me.lsnamelab.Name = "lsnamelab"
        Me.lsnamelab.AutoSize = False
        Me.lsnamelab.Size = New System.Drawing.Size(220, 20)
        'KryptonLabel104
        Me.KryptonLabel104.Location = New System.Drawing.Point(101, 9)
        Me.KryptonLabel104.Name = "KryptonLabel104"
        Me.KryptonLabel104.Text = "Datum"
        'lsdatumpicker
        Me.lsdatumpicker.Location = New System.Drawing.Point(188, 6)
        Me.lsdatumpicker.Name = "lsdatumpicker"
        Me.lsdatumpicker.Size = New System.Drawing.Size(140, 20)
        'KryptonLabel77
        Me.KryptonLabel77.Location = New System.Drawing.Point(334, 9)
        Me.KryptonLabel77.Name = "KryptonLabel77"
        Me.KryptonLabel77.Text = "Text"
        'lstexttb
        Me.lstexttb.Location = New System.Drawing.Point(421, 6)
        Me.lstexttb.Name = "lstexttb"
        Me.lstexttb.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel101
        Me.KryptonLabel101.Location = New System.Drawing.Point(687, 9)
        Me.KryptonLabel101.Name = "KryptonLabel101"
        Me.KryptonLabel101.Text = "Bemerkungen"
        'lsbemerkungentb
        Me.lsbemerkungentb.Location = New System.Drawing.Point(774, 6)
        Me.lsbemerkungentb.Name = "lsbemerkungentb"
        Me.lsbemerkungentb.Size = New System.Drawing.Size(260, 20)
        Me.KryptonGroupBox25.ResumeLayout(False)
        Me.KryptonGroupBox25.PerformLayout()
        Me.KryptonPage54.ResumeLayout(False)
        Me.KryptonPage54.PerformLayout()
    End Sub

    Private Sub InitializeKryptonPage17()
        Me.KryptonPage17.SuspendLayout()
        'KryptonPage17
        Me.KryptonPage17.Controls.Add(Me.KryptonButton4)
        Me.KryptonPage17.Controls.Add(Me.KryptonButton5)
        Me.KryptonPage17.Controls.Add(Me.KryptonButton9)
        Me.KryptonPage17.Controls.Add(Me.KryptonButton19)
        Me.KryptonPage17.Controls.Add(Me.PictureBox2)
        Me.KryptonPage17.Controls.Add(Me.lieferscheindruckgrid)
        Me.KryptonPage17.Name = "KryptonPage17"
        Me.KryptonPage17.Text = "Lieferscheine"
        'KryptonButton4
        Me.KryptonButton4.Location = New System.Drawing.Point(6, 6)
        Me.KryptonButton4.Name = "KryptonButton4"
        Me.KryptonButton4.Size = New System.Drawing.Size(145, 26)
        Me.KryptonButton4.Text = "Markierte drucken"
        'KryptonButton5
        Me.KryptonButton5.Location = New System.Drawing.Point(157, 6)
        Me.KryptonButton5.Name = "KryptonButton5"
        Me.KryptonButton5.Size = New System.Drawing.Size(173, 26)
        Me.KryptonButton5.Text = "Markierte abschließen"
        'KryptonButton9
        Me.KryptonButton9.Location = New System.Drawing.Point(336, 6)
        Me.KryptonButton9.Name = "KryptonButton9"
        Me.KryptonButton9.Size = New System.Drawing.Size(110, 26)
        Me.KryptonButton9.Values.Image = Global.App.Resources.Resources2.disk
        Me.KryptonButton9.Text = "Alle drucken"
        'KryptonButton19
        Me.KryptonButton19.Location = New System.Drawing.Point(452, 6)
        Me.KryptonButton19.Name = "KryptonButton19"
        Me.KryptonButton19.Size = New System.Drawing.Size(138, 26)
        Me.KryptonButton19.Text = "Alle abschließen"
        'PictureBox2
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Visible = False
        'lieferscheindruckgrid
        Me.lieferscheindruckgrid.Location = New System.Drawing.Point(6, 38)
        Me.lieferscheindruckgrid.Name = "lieferscheindruckgrid"
        Me.lieferscheindruckgrid.Size = New System.Drawing.Size(1194, 602)
        Me.lieferscheindruckgrid.AllowUserToAddRows = False
        Me.lieferscheindruckgrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column11, Me.Column12, Me.Column66, Me.Column67})
        Me.lieferscheindruckgrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'Column11
        Me.Column11.HeaderText = "Kunde"
        Me.Column11.Name = "Column11"
        'Column12
        Me.Column12.HeaderText = "Kunde"
        Me.Column12.Name = "Column12"
        'Column66
        Me.Column66.HeaderText = "Ps"
        Me.Column66.Name = "Column66"
        'Column67
        Me.Column67.HeaderText = " "
        Me.Column67.Name = "Column67"
        Me.KryptonPage17.ResumeLayout(False)
        Me.KryptonPage17.PerformLayout()
    End Sub
End Class
