Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents KryptonLabel178 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents bundexemplarebox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents zebugrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents KryptonButton63 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton62 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton47 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents einlieferungspicker As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents KryptonLabel179 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents zeitungsnummerbox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel182 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents zuchtpanel As ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
    Friend WithEvents ButtonSpecHeaderGroup14 As ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup
    Friend WithEvents rechnungzuchtbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents etikettenzuchtbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents importzuchtbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents zuchtimportrtb As ComponentFactory.Krypton.Toolkit.KryptonRichTextBox
    Friend WithEvents zuchtimportbar As System.Windows.Forms.ProgressBar
    Friend WithEvents zuchtimportlabel As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents vertragskontolab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents vertragskontotb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents vertragskontocb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonRibbonGroupTriple17 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents ribrw As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents fakturierpanel As ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
    Friend WithEvents ButtonSpecHeaderGroup15 As ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup
    Friend WithEvents KryptonButton64 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton65 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton66 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton67 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents fakrgautogrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents KryptonNavigator8 As ComponentFactory.Krypton.Navigator.KryptonNavigator
    Friend WithEvents fakvertragswesenpage As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents fakmanuellpage As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents autofaknavigator As ComponentFactory.Krypton.Navigator.KryptonNavigator
    Friend WithEvents KryptonPage33 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonPage34 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonButton68 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonPage35 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonGroupBox37 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents KryptonButton69 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents autofakortlab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents autofakanschriftlab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents autofakvornamlab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents autofaknamlab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents AutoInvoicingCustomerNumberLabel As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents autofakbembox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonGroupBox38 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents KryptonLabel137 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonButton70 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonLabel184 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel185 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel186 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel187 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel191 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents autofakrgpicker4 As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents KryptonLabel190 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents autofakrgpicker3 As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents KryptonLabel189 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents autofakrgpicker2 As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents KryptonLabel188 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents autofakrgpicker1 As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker

    Private Sub CreateZuchtpanel()
        Me.zuchtpanel = New ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup()
        Me.rechnungzuchtbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.etikettenzuchtbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.importzuchtbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.zuchtimportrtb = New ComponentFactory.Krypton.Toolkit.KryptonRichTextBox()
        Me.zuchtimportbar = New System.Windows.Forms.ProgressBar()
        Me.zuchtimportlabel = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.ButtonSpecHeaderGroup14 = New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup()
    End Sub

    Private Sub InitializeEtikettenpage()
        Me.etikettenpage.SuspendLayout()
        'etikettenpage
        Me.etikettenpage.Controls.Add(Me.KryptonButton58)
        Me.etikettenpage.Controls.Add(Me.KryptonButton60)
        Me.etikettenpage.Controls.Add(Me.bundzettelgrid)
        Me.etikettenpage.Controls.Add(Me.KryptonButton44)
        Me.etikettenpage.Controls.Add(Me.PictureBox4)
        Me.etikettenpage.Controls.Add(Me.KryptonLabel178)
        Me.etikettenpage.Controls.Add(Me.bundexemplarebox)
        Me.etikettenpage.Controls.Add(Me.zebugrid)
        Me.etikettenpage.Controls.Add(Me.KryptonButton63)
        Me.etikettenpage.Controls.Add(Me.KryptonButton62)
        Me.etikettenpage.Controls.Add(Me.KryptonButton47)
        Me.etikettenpage.Controls.Add(Me.einlieferungspicker)
        Me.etikettenpage.Controls.Add(Me.KryptonLabel179)
        Me.etikettenpage.Controls.Add(Me.zeitungsnummerbox)
        Me.etikettenpage.Controls.Add(Me.KryptonLabel182)
        Me.etikettenpage.Controls.Add(Me.KryptonButton8)
        Me.etikettenpage.Name = "etikettenpage"
        Me.etikettenpage.Text = "Bundzettel"
        'KryptonButton58
        Me.KryptonButton58.Location = New System.Drawing.Point(6, 6)
        Me.KryptonButton58.Name = "KryptonButton58"
        Me.KryptonButton58.Size = New System.Drawing.Size(145, 26)
        Me.KryptonButton58.Text = "Markierte versandt"
        'KryptonButton60
        Me.KryptonButton60.Location = New System.Drawing.Point(157, 6)
        Me.KryptonButton60.Name = "KryptonButton60"
        Me.KryptonButton60.Size = New System.Drawing.Size(110, 26)
        Me.KryptonButton60.Text = "Alle versandt"
        'bundzettelgrid
        Me.bundzettelgrid.Location = New System.Drawing.Point(6, 70)
        Me.bundzettelgrid.Name = "bundzettelgrid"
        Me.bundzettelgrid.Size = New System.Drawing.Size(1194, 190)
        Me.bundzettelgrid.AllowUserToAddRows = False
        Me.bundzettelgrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn43, Me.DataGridViewTextBoxColumn44, Me.DataGridViewTextBoxColumn45})
        Me.bundzettelgrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'DataGridViewTextBoxColumn43
        Me.DataGridViewTextBoxColumn43.HeaderText = "Kunde"
        Me.DataGridViewTextBoxColumn43.Name = "DataGridViewTextBoxColumn43"
        'DataGridViewTextBoxColumn44
        Me.DataGridViewTextBoxColumn44.HeaderText = "Strasse"
        Me.DataGridViewTextBoxColumn44.Name = "DataGridViewTextBoxColumn44"
        'DataGridViewTextBoxColumn45
        Me.DataGridViewTextBoxColumn45.HeaderText = "Ps"
        Me.DataGridViewTextBoxColumn45.Name = "DataGridViewTextBoxColumn45"
        'KryptonButton44
        Me.KryptonButton44.Location = New System.Drawing.Point(273, 6)
        Me.KryptonButton44.Name = "KryptonButton44"
        Me.KryptonButton44.Size = New System.Drawing.Size(173, 26)
        Me.KryptonButton44.Text = "Markierte abschließen"
        'PictureBox4
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Visible = False
        'KryptonLabel178
        Me.KryptonLabel178.Location = New System.Drawing.Point(452, 9)
        Me.KryptonLabel178.Name = "KryptonLabel178"
        Me.KryptonLabel178.Text = "Exemplare"
        'bundexemplarebox
        Me.bundexemplarebox.Location = New System.Drawing.Point(560, 6)
        Me.bundexemplarebox.Name = "bundexemplarebox"
        Me.bundexemplarebox.Size = New System.Drawing.Size(160, 20)
        'zebugrid
        Me.zebugrid.Location = New System.Drawing.Point(6, 266)
        Me.zebugrid.Name = "zebugrid"
        Me.zebugrid.Size = New System.Drawing.Size(1194, 374)
        Me.zebugrid.AllowUserToAddRows = False
        Me.zebugrid.Columns.Add("zebugridSpalte1", "AExemplarID")
        Me.zebugrid.Columns.Add("zebugridSpalte2", "OSortiment")
        Me.zebugrid.Columns.Add("zebugridSpalte3", " ")
        Me.zebugrid.Columns.Add("zebugridSpalte4", " ")
        Me.zebugrid.Columns.Add("zebugridSpalte5", "OBundwert")
        Me.zebugrid.Columns.Add("zebugridSpalte6", "PBundwert")
        Me.zebugrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'KryptonButton63
        Me.KryptonButton63.Location = New System.Drawing.Point(726, 6)
        Me.KryptonButton63.Name = "KryptonButton63"
        Me.KryptonButton63.Size = New System.Drawing.Size(152, 26)
        Me.KryptonButton63.Values.Image = Global.App.Resources.Resources2.printer
        Me.KryptonButton63.Text = "Einlieferungsliste"
        'KryptonButton62
        Me.KryptonButton62.Location = New System.Drawing.Point(884, 6)
        Me.KryptonButton62.Name = "KryptonButton62"
        Me.KryptonButton62.Size = New System.Drawing.Size(166, 26)
        Me.KryptonButton62.Values.Image = Global.App.Resources.Resources2.printer
        Me.KryptonButton62.Text = "Einlieferungsscheine"
        'KryptonButton47
        Me.KryptonButton47.Location = New System.Drawing.Point(1056, 6)
        Me.KryptonButton47.Name = "KryptonButton47"
        Me.KryptonButton47.Size = New System.Drawing.Size(89, 26)
        Me.KryptonButton47.Values.Image = Global.App.Resources.Resources2.printer
        Me.KryptonButton47.Text = "Etiketten"
        'einlieferungspicker
        Me.einlieferungspicker.Location = New System.Drawing.Point(388, 38)
        Me.einlieferungspicker.Name = "einlieferungspicker"
        Me.einlieferungspicker.Size = New System.Drawing.Size(140, 20)
        'KryptonLabel179
        Me.KryptonLabel179.Location = New System.Drawing.Point(6, 41)
        Me.KryptonLabel179.Name = "KryptonLabel179"
        Me.KryptonLabel179.Text = "Zeitungsnummer"
        'zeitungsnummerbox
        Me.zeitungsnummerbox.Location = New System.Drawing.Point(114, 38)
        Me.zeitungsnummerbox.Name = "zeitungsnummerbox"
        Me.zeitungsnummerbox.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel182
        Me.KryptonLabel182.Location = New System.Drawing.Point(280, 41)
        Me.KryptonLabel182.Name = "KryptonLabel182"
        Me.KryptonLabel182.Text = "Einlieferung"
        'KryptonButton8
        Me.KryptonButton8.Location = New System.Drawing.Point(534, 38)
        Me.KryptonButton8.Name = "KryptonButton8"
        Me.KryptonButton8.Size = New System.Drawing.Size(110, 26)
        Me.KryptonButton8.Text = "Einlieferung"
        Me.etikettenpage.ResumeLayout(False)
        Me.etikettenpage.PerformLayout()
    End Sub

    Private Sub InitializeZuchtpanel()
        Me.zuchtpanel.SuspendLayout()
        'zuchtpanel
        Me.zuchtpanel.Panel.Controls.Add(Me.rechnungzuchtbutton)
        Me.zuchtpanel.Panel.Controls.Add(Me.etikettenzuchtbutton)
        Me.zuchtpanel.Panel.Controls.Add(Me.importzuchtbutton)
        Me.zuchtpanel.Panel.Controls.Add(Me.zuchtimportrtb)
        Me.zuchtpanel.Panel.Controls.Add(Me.zuchtimportbar)
        Me.zuchtpanel.Panel.Controls.Add(Me.zuchtimportlabel)
        Me.zuchtpanel.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup() {Me.ButtonSpecHeaderGroup14})
        Me.zuchtpanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.zuchtpanel.Name = "zuchtpanel"
        Me.zuchtpanel.Size = New System.Drawing.Size(1248, 728)
        Me.zuchtpanel.ValuesPrimary.Heading = "Zuchtimport"
        Me.zuchtpanel.Visible = False
        'rechnungzuchtbutton
        Me.rechnungzuchtbutton.Location = New System.Drawing.Point(6, 6)
        Me.rechnungzuchtbutton.Name = "rechnungzuchtbutton"
        Me.rechnungzuchtbutton.Size = New System.Drawing.Size(96, 26)
        Me.rechnungzuchtbutton.Text = "Rechnungen"
        'etikettenzuchtbutton
        Me.etikettenzuchtbutton.Location = New System.Drawing.Point(108, 6)
        Me.etikettenzuchtbutton.Name = "etikettenzuchtbutton"
        Me.etikettenzuchtbutton.Size = New System.Drawing.Size(89, 26)
        Me.etikettenzuchtbutton.Text = "Etiketten"
        'importzuchtbutton
        Me.importzuchtbutton.Location = New System.Drawing.Point(203, 6)
        Me.importzuchtbutton.Name = "importzuchtbutton"
        Me.importzuchtbutton.Size = New System.Drawing.Size(80, 26)
        Me.importzuchtbutton.Text = "Import"
        'zuchtimportrtb
        Me.zuchtimportrtb.Location = New System.Drawing.Point(6, 38)
        Me.zuchtimportrtb.Name = "zuchtimportrtb"
        Me.zuchtimportrtb.Size = New System.Drawing.Size(1234, 640)
        'zuchtimportbar
        Me.zuchtimportbar.Location = New System.Drawing.Point(289, 6)
        Me.zuchtimportbar.Name = "zuchtimportbar"
        Me.zuchtimportbar.Size = New System.Drawing.Size(260, 20)
        'zuchtimportlabel
        Me.zuchtimportlabel.Location = New System.Drawing.Point(555, 6)
        Me.zuchtimportlabel.Name = "zuchtimportlabel"
        Me.zuchtimportlabel.AutoSize = False
        Me.zuchtimportlabel.Size = New System.Drawing.Size(220, 20)
        Me.zuchtpanel.ResumeLayout(False)
        Me.zuchtpanel.PerformLayout()
        'ButtonSpecHeaderGroup14
        Me.ButtonSpecHeaderGroup14.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.Close
        Me.ButtonSpecHeaderGroup14.UniqueName = "ButtonSpecHeaderGroup14"
    End Sub

    Private Sub InitializeFakturierpanel()
        Me.fakturierpanel.SuspendLayout()
        'fakturierpanel
        Me.fakturierpanel.Panel.Controls.Add(Me.KryptonNavigator8)
        Me.fakturierpanel.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup() {Me.ButtonSpecHeaderGroup15})
        Me.fakturierpanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fakturierpanel.Name = "fakturierpanel"
        Me.fakturierpanel.Size = New System.Drawing.Size(1248, 728)
        Me.fakturierpanel.ValuesPrimary.Heading = "Fakturierung"
        Me.fakturierpanel.Visible = False
        'KryptonNavigator8
        Me.KryptonNavigator8.Pages.AddRange(New ComponentFactory.Krypton.Navigator.KryptonPage() {Me.fakvertragswesenpage, Me.fakmanuellpage})
        Me.KryptonNavigator8.Location = New System.Drawing.Point(6, 6)
        Me.KryptonNavigator8.Name = "KryptonNavigator8"
        Me.KryptonNavigator8.Size = New System.Drawing.Size(1234, 672)
        Me.fakturierpanel.ResumeLayout(False)
        Me.fakturierpanel.PerformLayout()
        'ButtonSpecHeaderGroup15
        Me.ButtonSpecHeaderGroup15.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.Close
        Me.ButtonSpecHeaderGroup15.UniqueName = "ButtonSpecHeaderGroup15"
    End Sub

    Private Sub InitializeFakvertragswesenpage()
        Me.fakvertragswesenpage.SuspendLayout()
        'fakvertragswesenpage
        Me.fakvertragswesenpage.Controls.Add(Me.KryptonButton64)
        Me.fakvertragswesenpage.Controls.Add(Me.KryptonButton65)
        Me.fakvertragswesenpage.Controls.Add(Me.KryptonButton66)
        Me.fakvertragswesenpage.Controls.Add(Me.KryptonButton67)
        Me.fakvertragswesenpage.Controls.Add(Me.fakrgautogrid)
        Me.fakvertragswesenpage.Controls.Add(Me.autofaknavigator)
        Me.fakvertragswesenpage.Controls.Add(Me.autofakspeichernbutton)
        Me.fakvertragswesenpage.Name = "fakvertragswesenpage"
        Me.fakvertragswesenpage.Text = "Vertragsrechnungen"
        'KryptonButton64
        Me.KryptonButton64.Location = New System.Drawing.Point(6, 6)
        Me.KryptonButton64.Name = "KryptonButton64"
        Me.KryptonButton64.Size = New System.Drawing.Size(96, 26)
        Me.KryptonButton64.Text = "Übertragen"
        'KryptonButton65
        Me.KryptonButton65.Location = New System.Drawing.Point(108, 6)
        Me.KryptonButton65.Name = "KryptonButton65"
        Me.KryptonButton65.Size = New System.Drawing.Size(110, 26)
        Me.KryptonButton65.Text = "Alle löschen"
        'KryptonButton66
        Me.KryptonButton66.Location = New System.Drawing.Point(224, 6)
        Me.KryptonButton66.Name = "KryptonButton66"
        Me.KryptonButton66.Size = New System.Drawing.Size(89, 26)
        Me.KryptonButton66.Text = "Speichern"
        'KryptonButton67
        Me.KryptonButton67.Location = New System.Drawing.Point(319, 6)
        Me.KryptonButton67.Name = "KryptonButton67"
        Me.KryptonButton67.Size = New System.Drawing.Size(145, 26)
        Me.KryptonButton67.Text = "Markierte löschen"
        'fakrgautogrid
        Me.fakrgautogrid.Location = New System.Drawing.Point(6, 38)
        Me.fakrgautogrid.Name = "fakrgautogrid"
        Me.fakrgautogrid.Size = New System.Drawing.Size(1194, 190)
        Me.fakrgautogrid.AllowUserToAddRows = False
        Me.fakrgautogrid.Columns.Add("fakrgautogridSpalte1", " ")
        Me.fakrgautogrid.Columns.Add("fakrgautogridSpalte2", "Name")
        Me.fakrgautogrid.Columns.Add("fakrgautogridSpalte3", "Datum")
        Me.fakrgautogrid.Columns.Add("fakrgautogridSpalte4", " ")
        Me.fakrgautogrid.Columns.Add("fakrgautogridSpalte5", " ")
        Me.fakrgautogrid.Columns.Add(New System.Windows.Forms.DataGridViewCheckBoxColumn())
        Me.fakrgautogrid.Columns.Add("fakrgautogridSpalte7", " ")
        Me.fakrgautogrid.Columns.Add("fakrgautogridSpalte8", " ")
        Me.fakrgautogrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'autofaknavigator
        Me.autofaknavigator.Pages.AddRange(New ComponentFactory.Krypton.Navigator.KryptonPage() {Me.KryptonPage33, Me.KryptonPage34, Me.KryptonPage35})
        Me.autofaknavigator.Location = New System.Drawing.Point(6, 234)
        Me.autofaknavigator.Name = "autofaknavigator"
        Me.autofaknavigator.Size = New System.Drawing.Size(1194, 406)
        'autofakspeichernbutton
        Me.autofakspeichernbutton.Location = New System.Drawing.Point(470, 6)
        Me.autofakspeichernbutton.Name = "autofakspeichernbutton"
        Me.autofakspeichernbutton.Size = New System.Drawing.Size(89, 26)
        Me.autofakspeichernbutton.Text = "Speichern"
        Me.fakvertragswesenpage.ResumeLayout(False)
        Me.fakvertragswesenpage.PerformLayout()
    End Sub
End Class
