Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents DataGridViewTextBoxColumn214 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn215 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn216 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn217 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column68 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn218 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn219 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn220 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn221 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn222 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn223 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KryptonPage59 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonButton27 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton28 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton29 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton30 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents auftragsdruckgrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents KryptonLabel119 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents sdabtextobentb As ComponentFactory.Krypton.Toolkit.KryptonRichTextBox
    Friend WithEvents KryptonLabel115 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents sdagtextobentb As ComponentFactory.Krypton.Toolkit.KryptonRichTextBox
    Friend WithEvents auswertungendiagrammgrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents DataGridViewTextBoxColumn228 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn229 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KryptonNavigator17 As ComponentFactory.Krypton.Navigator.KryptonNavigator
    Friend WithEvents SummaryPage As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents DetailPage As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonLabel121 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents diagsrbispicker As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents KryptonLabel120 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents diagsrvonpicker As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents diagsrdruckenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents DiagramYearRadio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents diagsrmonatradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents diagsrdiagbox As System.Windows.Forms.PictureBox
    Friend WithEvents KryptonLabel122 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents diagsrhintergrundlab As System.Windows.Forms.Label
    Friend WithEvents diagsrbalken1lab As System.Windows.Forms.Label
    Friend WithEvents DiagramFontLabel As System.Windows.Forms.Label
    Friend WithEvents KryptonLabel342 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents DiagramAverageCheckBox2 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents InvoiceCreatedCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents DeliveryNoteCreatedCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonLabel344 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents agkbispicker As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents KryptonLabel345 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents agkvonpicker As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents agkloeschenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents agkrgerzeugenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents SearchBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents agkdruckenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents agkgrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents agkneubutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents agklserzeugenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonNavigator18 As ComponentFactory.Krypton.Navigator.KryptonNavigator
    Friend WithEvents KryptonPage60 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonPage61 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents agkspeichernbutton As ComponentFactory.Krypton.Toolkit.KryptonButton

    Private Sub InitializeDiagpage()
        Me.diagpage.SuspendLayout()
        'diagpage
        Me.diagpage.Controls.Add(Me.auswertungendiagrammgrid)
        Me.diagpage.Controls.Add(Me.KryptonNavigator17)
        Me.diagpage.Name = "diagpage"
        Me.diagpage.Text = "Diagramme"
        'auswertungendiagrammgrid
        Me.auswertungendiagrammgrid.Location = New System.Drawing.Point(6, 6)
        Me.auswertungendiagrammgrid.Name = "auswertungendiagrammgrid"
        Me.auswertungendiagrammgrid.Size = New System.Drawing.Size(260, 634)
        Me.auswertungendiagrammgrid.AllowUserToAddRows = False
        Me.auswertungendiagrammgrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn228, Me.DataGridViewTextBoxColumn229})
        Me.auswertungendiagrammgrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'DataGridViewTextBoxColumn228
        Me.DataGridViewTextBoxColumn228.HeaderText = " "
        Me.DataGridViewTextBoxColumn228.Name = "DataGridViewTextBoxColumn228"
        'DataGridViewTextBoxColumn229
        Me.DataGridViewTextBoxColumn229.HeaderText = " "
        Me.DataGridViewTextBoxColumn229.Name = "DataGridViewTextBoxColumn229"
        'KryptonNavigator17
        Me.KryptonNavigator17.Pages.AddRange(New ComponentFactory.Krypton.Navigator.KryptonPage() {Me.SummaryPage, Me.DetailPage, Me.DetailPage03, Me.CountTabPage, Me.CustomerTabPage, Me.ArticleTabPage, Me.DiagnosisTabPage})
        Me.KryptonNavigator17.Location = New System.Drawing.Point(272, 6)
        Me.KryptonNavigator17.Name = "KryptonNavigator17"
        Me.KryptonNavigator17.Size = New System.Drawing.Size(948, 634)
        Me.diagpage.ResumeLayout(False)
        Me.diagpage.PerformLayout()
    End Sub

    Private Sub InitializeSummaryPage()
        Me.SummaryPage.SuspendLayout()
        'SummaryPage
        Me.SummaryPage.Controls.Add(Me.KryptonLabel121)
        Me.SummaryPage.Controls.Add(Me.diagsrbispicker)
        Me.SummaryPage.Controls.Add(Me.KryptonLabel120)
        Me.SummaryPage.Controls.Add(Me.diagsrvonpicker)
        Me.SummaryPage.Controls.Add(Me.diagsrdruckenbutton)
        Me.SummaryPage.Controls.Add(Me.DiagramYearRadio)
        Me.SummaryPage.Controls.Add(Me.diagsrmonatradio)
        Me.SummaryPage.Controls.Add(Me.diagsrdiagbox)
        Me.SummaryPage.Controls.Add(Me.KryptonLabel122)
        Me.SummaryPage.Controls.Add(Me.diagsrhintergrundlab)
        Me.SummaryPage.Controls.Add(Me.diagsrbalken1lab)
        Me.SummaryPage.Controls.Add(Me.DiagramFontLabel)
        Me.SummaryPage.Controls.Add(Me.DiagramAverageCheckBox2)
        Me.SummaryPage.Controls.Add(Me.diagsrvertraegecb)
        Me.SummaryPage.Controls.Add(Me.diagsrbalken2lab)
        Me.SummaryPage.Controls.Add(Me.KryptonLabel264)
        Me.SummaryPage.Controls.Add(Me.diagsrwertecb)
        Me.SummaryPage.Name = "SummaryPage"
        Me.SummaryPage.Text = "Summe Rechnungen"
        'KryptonLabel121
        Me.KryptonLabel121.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel121.Name = "KryptonLabel121"
        Me.KryptonLabel121.Text = "bis"
        'diagsrbispicker
        Me.diagsrbispicker.Location = New System.Drawing.Point(37, 6)
        Me.diagsrbispicker.Name = "diagsrbispicker"
        Me.diagsrbispicker.Size = New System.Drawing.Size(140, 20)
        'KryptonLabel120
        Me.KryptonLabel120.Location = New System.Drawing.Point(183, 9)
        Me.KryptonLabel120.Name = "KryptonLabel120"
        Me.KryptonLabel120.Text = "von"
        'diagsrvonpicker
        Me.diagsrvonpicker.Location = New System.Drawing.Point(214, 6)
        Me.diagsrvonpicker.Name = "diagsrvonpicker"
        Me.diagsrvonpicker.Size = New System.Drawing.Size(140, 20)
        'diagsrdruckenbutton
        Me.diagsrdruckenbutton.Location = New System.Drawing.Point(360, 6)
        Me.diagsrdruckenbutton.Name = "diagsrdruckenbutton"
        Me.diagsrdruckenbutton.Size = New System.Drawing.Size(80, 26)
        Me.diagsrdruckenbutton.Text = "Drucken"
        'DiagramYearRadio
        Me.DiagramYearRadio.Location = New System.Drawing.Point(446, 6)
        Me.DiagramYearRadio.Name = "DiagramYearRadio"
        Me.DiagramYearRadio.AutoSize = False
        Me.DiagramYearRadio.Size = New System.Drawing.Size(56, 22)
        Me.DiagramYearRadio.Text = "Jahr"
        'diagsrmonatradio
        Me.diagsrmonatradio.Location = New System.Drawing.Point(508, 6)
        Me.diagsrmonatradio.Name = "diagsrmonatradio"
        Me.diagsrmonatradio.AutoSize = False
        Me.diagsrmonatradio.Size = New System.Drawing.Size(63, 22)
        Me.diagsrmonatradio.Text = "Monat"
        'diagsrdiagbox
        Me.diagsrdiagbox.Location = New System.Drawing.Point(6, 38)
        Me.diagsrdiagbox.Name = "diagsrdiagbox"
        Me.diagsrdiagbox.Size = New System.Drawing.Size(640, 300)
        Me.diagsrdiagbox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        'KryptonLabel122
        Me.KryptonLabel122.Location = New System.Drawing.Point(652, 38)
        Me.KryptonLabel122.Name = "KryptonLabel122"
        Me.KryptonLabel122.AutoSize = False
        Me.KryptonLabel122.Size = New System.Drawing.Size(220, 20)
        'diagsrhintergrundlab
        Me.diagsrhintergrundlab.Location = New System.Drawing.Point(6, 344)
        Me.diagsrhintergrundlab.Name = "diagsrhintergrundlab"
        Me.diagsrhintergrundlab.Size = New System.Drawing.Size(90, 20)
        Me.diagsrhintergrundlab.Text = "Hintergrund"
        'diagsrbalken1lab
        Me.diagsrbalken1lab.Location = New System.Drawing.Point(102, 344)
        Me.diagsrbalken1lab.Name = "diagsrbalken1lab"
        Me.diagsrbalken1lab.Size = New System.Drawing.Size(90, 20)
        Me.diagsrbalken1lab.Text = "Balken 1"
        'DiagramFontLabel
        Me.DiagramFontLabel.Location = New System.Drawing.Point(198, 344)
        Me.DiagramFontLabel.Name = "DiagramFontLabel"
        Me.DiagramFontLabel.Size = New System.Drawing.Size(90, 20)
        Me.DiagramFontLabel.Text = "Schrift"
        'DiagramAverageCheckBox2
        Me.DiagramAverageCheckBox2.Location = New System.Drawing.Point(294, 344)
        Me.DiagramAverageCheckBox2.Name = "DiagramAverageCheckBox2"
        Me.DiagramAverageCheckBox2.Text = "Durchschnitt"
        'diagsrvertraegecb
        Me.diagsrvertraegecb.Location = New System.Drawing.Point(412, 344)
        Me.diagsrvertraegecb.Name = "diagsrvertraegecb"
        Me.diagsrvertraegecb.Text = "Verträge"
        'diagsrbalken2lab
        Me.diagsrbalken2lab.Location = New System.Drawing.Point(502, 344)
        Me.diagsrbalken2lab.Name = "diagsrbalken2lab"
        Me.diagsrbalken2lab.Size = New System.Drawing.Size(90, 20)
        Me.diagsrbalken2lab.Text = "Balken 2"
        'KryptonLabel264
        Me.KryptonLabel264.Location = New System.Drawing.Point(598, 344)
        Me.KryptonLabel264.Name = "KryptonLabel264"
        Me.KryptonLabel264.AutoSize = False
        Me.KryptonLabel264.Size = New System.Drawing.Size(220, 20)
        'diagsrwertecb
        Me.diagsrwertecb.Location = New System.Drawing.Point(824, 344)
        Me.diagsrwertecb.Name = "diagsrwertecb"
        Me.diagsrwertecb.Text = "Werte"
        Me.SummaryPage.ResumeLayout(False)
        Me.SummaryPage.PerformLayout()
    End Sub

    Private Sub InitializeKryptonPage48()
        Me.KryptonPage48.SuspendLayout()
        'KryptonPage48
        Me.KryptonPage48.Controls.Add(Me.KryptonLabel76)
        Me.KryptonPage48.Controls.Add(Me.sdlstextuntentb)
        Me.KryptonPage48.Controls.Add(Me.KryptonLabel119)
        Me.KryptonPage48.Controls.Add(Me.sdabtextobentb)
        Me.KryptonPage48.Controls.Add(Me.KryptonLabel115)
        Me.KryptonPage48.Controls.Add(Me.sdagtextobentb)
        Me.KryptonPage48.Name = "KryptonPage48"
        Me.KryptonPage48.Text = "Aufträge"
        'KryptonLabel76
        Me.KryptonLabel76.Location = New System.Drawing.Point(6, 6)
        Me.KryptonLabel76.Name = "KryptonLabel76"
        Me.KryptonLabel76.Text = "Lieferschein unten"
        'sdlstextuntentb
        Me.sdlstextuntentb.Location = New System.Drawing.Point(6, 28)
        Me.sdlstextuntentb.Name = "sdlstextuntentb"
        Me.sdlstextuntentb.Size = New System.Drawing.Size(560, 110)
        'KryptonLabel119
        Me.KryptonLabel119.Location = New System.Drawing.Point(6, 144)
        Me.KryptonLabel119.Name = "KryptonLabel119"
        Me.KryptonLabel119.Text = "Auftrag oben"
        'sdabtextobentb
        Me.sdabtextobentb.Location = New System.Drawing.Point(6, 166)
        Me.sdabtextobentb.Name = "sdabtextobentb"
        Me.sdabtextobentb.Size = New System.Drawing.Size(560, 110)
        'KryptonLabel115
        Me.KryptonLabel115.Location = New System.Drawing.Point(6, 282)
        Me.KryptonLabel115.Name = "KryptonLabel115"
        Me.KryptonLabel115.Text = "Angebot oben"
        'sdagtextobentb
        Me.sdagtextobentb.Location = New System.Drawing.Point(6, 304)
        Me.sdagtextobentb.Name = "sdagtextobentb"
        Me.sdagtextobentb.Size = New System.Drawing.Size(560, 266)
        Me.KryptonPage48.ResumeLayout(False)
        Me.KryptonPage48.PerformLayout()
    End Sub

    Private Sub InitializeAgkpage()
        Me.agkpage.SuspendLayout()
        'agkpage
        Me.agkpage.Controls.Add(Me.InvoiceCreatedCheckBox)
        Me.agkpage.Controls.Add(Me.DeliveryNoteCreatedCheckBox)
        Me.agkpage.Controls.Add(Me.KryptonLabel344)
        Me.agkpage.Controls.Add(Me.agkbispicker)
        Me.agkpage.Controls.Add(Me.KryptonLabel345)
        Me.agkpage.Controls.Add(Me.agkvonpicker)
        Me.agkpage.Controls.Add(Me.agkloeschenbutton)
        Me.agkpage.Controls.Add(Me.agkrgerzeugenbutton)
        Me.agkpage.Controls.Add(Me.KryptonLabel354)
        Me.agkpage.Controls.Add(Me.SearchBox)
        Me.agkpage.Controls.Add(Me.agkdruckenbutton)
        Me.agkpage.Controls.Add(Me.agkgrid)
        Me.agkpage.Controls.Add(Me.agkneubutton)
        Me.agkpage.Controls.Add(Me.agklserzeugenbutton)
        Me.agkpage.Controls.Add(Me.KryptonNavigator18)
        Me.agkpage.Controls.Add(Me.agkspeichernbutton)
        Me.agkpage.Controls.Add(Me.agkaberzeugenbutton)
        Me.agkpage.Controls.Add(Me.OrderCreatedCheckBox)
        Me.agkpage.Name = "agkpage"
        Me.agkpage.Text = "Angebote"
        'InvoiceCreatedCheckBox
        Me.InvoiceCreatedCheckBox.Location = New System.Drawing.Point(6, 6)
        Me.InvoiceCreatedCheckBox.Name = "InvoiceCreatedCheckBox"
        Me.InvoiceCreatedCheckBox.Text = "Rechnung erzeugt"
        'DeliveryNoteCreatedCheckBox
        Me.DeliveryNoteCreatedCheckBox.Location = New System.Drawing.Point(152, 6)
        Me.DeliveryNoteCreatedCheckBox.Name = "DeliveryNoteCreatedCheckBox"
        Me.DeliveryNoteCreatedCheckBox.Text = "Lieferschein erzeugt"
        'KryptonLabel344
        Me.KryptonLabel344.Location = New System.Drawing.Point(326, 9)
        Me.KryptonLabel344.Name = "KryptonLabel344"
        Me.KryptonLabel344.Text = "bis"
        'agkbispicker
        Me.agkbispicker.Location = New System.Drawing.Point(371, 6)
        Me.agkbispicker.Name = "agkbispicker"
        Me.agkbispicker.Size = New System.Drawing.Size(140, 20)
        'KryptonLabel345
        Me.KryptonLabel345.Location = New System.Drawing.Point(517, 9)
        Me.KryptonLabel345.Name = "KryptonLabel345"
        Me.KryptonLabel345.Text = "von"
        'agkvonpicker
        Me.agkvonpicker.Location = New System.Drawing.Point(562, 6)
        Me.agkvonpicker.Name = "agkvonpicker"
        Me.agkvonpicker.Size = New System.Drawing.Size(140, 20)
        'agkloeschenbutton
        Me.agkloeschenbutton.Location = New System.Drawing.Point(708, 6)
        Me.agkloeschenbutton.Name = "agkloeschenbutton"
        Me.agkloeschenbutton.Size = New System.Drawing.Size(80, 26)
        Me.agkloeschenbutton.Text = "Löschen"
        'agkrgerzeugenbutton
        Me.agkrgerzeugenbutton.Location = New System.Drawing.Point(794, 6)
        Me.agkrgerzeugenbutton.Name = "agkrgerzeugenbutton"
        Me.agkrgerzeugenbutton.Size = New System.Drawing.Size(145, 26)
        Me.agkrgerzeugenbutton.Text = "Rechnung erzeugen"
        'KryptonLabel354
        Me.KryptonLabel354.Location = New System.Drawing.Point(6, 41)
        Me.KryptonLabel354.Name = "KryptonLabel354"
        Me.KryptonLabel354.Text = "Suche"
        'SearchBox
        Me.SearchBox.Location = New System.Drawing.Point(51, 38)
        Me.SearchBox.Name = "SearchBox"
        Me.SearchBox.Size = New System.Drawing.Size(260, 20)
        'agkdruckenbutton
        Me.agkdruckenbutton.Location = New System.Drawing.Point(317, 38)
        Me.agkdruckenbutton.Name = "agkdruckenbutton"
        Me.agkdruckenbutton.Size = New System.Drawing.Size(80, 26)
        Me.agkdruckenbutton.Text = "Drucken"
        'agkgrid
        Me.agkgrid.Location = New System.Drawing.Point(6, 70)
        Me.agkgrid.Name = "agkgrid"
        Me.agkgrid.Size = New System.Drawing.Size(1194, 190)
        Me.agkgrid.AllowUserToAddRows = False
        Me.agkgrid.Columns.Add("agkgridSpalte1", "RgkID")
        Me.agkgrid.Columns.Add("agkgridSpalte2", " ")
        Me.agkgrid.Columns.Add("agkgridSpalte3", "RgkID")
        Me.agkgrid.Columns.Add("agkgridSpalte4", "RgDatum")
        Me.agkgrid.Columns.Add("agkgridSpalte5", " ")
        Me.agkgrid.Columns.Add("agkgridSpalte6", "Summe")
        Me.agkgrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'agkneubutton
        Me.agkneubutton.Location = New System.Drawing.Point(403, 38)
        Me.agkneubutton.Name = "agkneubutton"
        Me.agkneubutton.Size = New System.Drawing.Size(80, 26)
        Me.agkneubutton.Text = "Neu"
        'agklserzeugenbutton
        Me.agklserzeugenbutton.Location = New System.Drawing.Point(489, 38)
        Me.agklserzeugenbutton.Name = "agklserzeugenbutton"
        Me.agklserzeugenbutton.Size = New System.Drawing.Size(173, 26)
        Me.agklserzeugenbutton.Text = "Lieferschein erzeugen"
        'KryptonNavigator18
        Me.KryptonNavigator18.Pages.AddRange(New ComponentFactory.Krypton.Navigator.KryptonPage() {Me.KryptonPage60, Me.KryptonPage61})
        Me.KryptonNavigator18.Location = New System.Drawing.Point(6, 266)
        Me.KryptonNavigator18.Name = "KryptonNavigator18"
        Me.KryptonNavigator18.Size = New System.Drawing.Size(1194, 374)
        'agkspeichernbutton
        Me.agkspeichernbutton.Location = New System.Drawing.Point(668, 38)
        Me.agkspeichernbutton.Name = "agkspeichernbutton"
        Me.agkspeichernbutton.Size = New System.Drawing.Size(89, 26)
        Me.agkspeichernbutton.Text = "Speichern"
        'agkaberzeugenbutton
        Me.agkaberzeugenbutton.Location = New System.Drawing.Point(763, 38)
        Me.agkaberzeugenbutton.Name = "agkaberzeugenbutton"
        Me.agkaberzeugenbutton.Size = New System.Drawing.Size(138, 26)
        Me.agkaberzeugenbutton.Text = "Auftrag erzeugen"
        'OrderCreatedCheckBox
        Me.OrderCreatedCheckBox.Location = New System.Drawing.Point(907, 38)
        Me.OrderCreatedCheckBox.Name = "OrderCreatedCheckBox"
        Me.OrderCreatedCheckBox.Text = "Auftrag erzeugt"
        Me.agkpage.ResumeLayout(False)
        Me.agkpage.PerformLayout()
    End Sub

    Private Sub InitializeKryptonPage59()
        Me.KryptonPage59.SuspendLayout()
        'KryptonPage59
        Me.KryptonPage59.Controls.Add(Me.KryptonButton27)
        Me.KryptonPage59.Controls.Add(Me.KryptonButton28)
        Me.KryptonPage59.Controls.Add(Me.KryptonButton29)
        Me.KryptonPage59.Controls.Add(Me.KryptonButton30)
        Me.KryptonPage59.Controls.Add(Me.PictureBox8)
        Me.KryptonPage59.Controls.Add(Me.auftragsdruckgrid)
        Me.KryptonPage59.Name = "KryptonPage59"
        Me.KryptonPage59.Text = "Aufträge"
        'KryptonButton27
        Me.KryptonButton27.Location = New System.Drawing.Point(6, 6)
        Me.KryptonButton27.Name = "KryptonButton27"
        Me.KryptonButton27.Size = New System.Drawing.Size(145, 26)
        Me.KryptonButton27.Text = "Markierte drucken"
        'KryptonButton28
        Me.KryptonButton28.Location = New System.Drawing.Point(157, 6)
        Me.KryptonButton28.Name = "KryptonButton28"
        Me.KryptonButton28.Size = New System.Drawing.Size(173, 26)
        Me.KryptonButton28.Text = "Markierte abschließen"
        'KryptonButton29
        Me.KryptonButton29.Location = New System.Drawing.Point(336, 6)
        Me.KryptonButton29.Name = "KryptonButton29"
        Me.KryptonButton29.Size = New System.Drawing.Size(110, 26)
        Me.KryptonButton29.Text = "Alle drucken"
        'KryptonButton30
        Me.KryptonButton30.Location = New System.Drawing.Point(452, 6)
        Me.KryptonButton30.Name = "KryptonButton30"
        Me.KryptonButton30.Size = New System.Drawing.Size(138, 26)
        Me.KryptonButton30.Text = "Alle abschließen"
        'PictureBox8
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Visible = False
        'auftragsdruckgrid
        Me.auftragsdruckgrid.Location = New System.Drawing.Point(6, 38)
        Me.auftragsdruckgrid.Name = "auftragsdruckgrid"
        Me.auftragsdruckgrid.Size = New System.Drawing.Size(1194, 602)
        Me.auftragsdruckgrid.AllowUserToAddRows = False
        Me.auftragsdruckgrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column5, Me.Column6, Me.Column7, Me.Column8})
        Me.auftragsdruckgrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'Column5
        Me.Column5.HeaderText = "Kunde"
        Me.Column5.Name = "Column5"
        'Column6
        Me.Column6.HeaderText = "Kunde"
        Me.Column6.Name = "Column6"
        'Column7
        Me.Column7.HeaderText = "Ps"
        Me.Column7.Name = "Column7"
        'Column8
        Me.Column8.HeaderText = " "
        Me.Column8.Name = "Column8"
        Me.KryptonPage59.ResumeLayout(False)
        Me.KryptonPage59.PerformLayout()
    End Sub
End Class
