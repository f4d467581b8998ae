Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents KryptonTextBox46 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel204 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel206 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonTextBox60 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel207 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel208 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonTextBox67 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonGroupBox46 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents KryptonLabel194 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel195 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonTextBox44 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents verlagpalette As ComponentFactory.Krypton.Toolkit.KryptonPalette
    Friend WithEvents DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents verlängerung As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pause As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VatColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KryptonLabel83 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel78 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonButton73 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonLabel79 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel80 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel81 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel82 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents kdrgbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonLabel84 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonTextBox69 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents lastschriftgrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents KryptonButton79 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton85 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton80 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents DataGridViewTextBoxColumn69 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn72 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn71 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn73 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn74 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn75 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column44 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lsinhaberbox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel85 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lsbanklab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents PurposeBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel136 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lsbetragbox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel127 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel126 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents BankCodeBox2 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel87 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents AccountNumberBox2 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel86 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel213 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel212 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lspicker As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents lssumlab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonButton86 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents rwpanel As ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
    Friend WithEvents ButtonSpecHeaderGroup16 As ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup

    Private Sub InitializeKryptonPage15()
        Me.KryptonPage15.SuspendLayout()
        Me.KryptonGroupBox40.SuspendLayout()
        Me.spzuechtergroup.SuspendLayout()
        Me.KryptonGroupBox46.SuspendLayout()
        Me.KryptonGroupBox47.SuspendLayout()
        'KryptonPage15
        Me.KryptonPage15.Controls.Add(Me.KryptonGroupBox40)
        Me.KryptonPage15.Controls.Add(Me.spzuechtergroup)
        Me.KryptonPage15.Controls.Add(Me.KryptonGroupBox46)
        Me.KryptonPage15.Controls.Add(Me.KryptonGroupBox47)
        Me.KryptonPage15.Controls.Add(Me.sdrabattespeichernbutton)
        Me.KryptonPage15.Name = "KryptonPage15"
        Me.KryptonPage15.Text = "Bank und Skonto"
        'KryptonGroupBox40
        Me.KryptonGroupBox40.Panel.Controls.Add(Me.KryptonLabel198)
        Me.KryptonGroupBox40.Panel.Controls.Add(Me.KryptonLabel199)
        Me.KryptonGroupBox40.Panel.Controls.Add(Me.stammskontoprozenttb)
        Me.KryptonGroupBox40.Panel.Controls.Add(Me.stammskontotagetb)
        Me.KryptonGroupBox40.Location = New System.Drawing.Point(6, 38)
        Me.KryptonGroupBox40.Name = "KryptonGroupBox40"
        Me.KryptonGroupBox40.Size = New System.Drawing.Size(522, 64)
        Me.KryptonGroupBox40.Values.Heading = "Skonto"
        'KryptonLabel198
        Me.KryptonLabel198.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel198.Name = "KryptonLabel198"
        Me.KryptonLabel198.Text = "Skonto %"
        'KryptonLabel199
        Me.KryptonLabel199.Location = New System.Drawing.Point(259, 9)
        Me.KryptonLabel199.Name = "KryptonLabel199"
        Me.KryptonLabel199.Text = "Skonto Tage"
        'stammskontoprozenttb
        Me.stammskontoprozenttb.Location = New System.Drawing.Point(93, 6)
        Me.stammskontoprozenttb.Name = "stammskontoprozenttb"
        Me.stammskontoprozenttb.Size = New System.Drawing.Size(160, 20)
        'stammskontotagetb
        Me.stammskontotagetb.Location = New System.Drawing.Point(346, 6)
        Me.stammskontotagetb.Name = "stammskontotagetb"
        Me.stammskontotagetb.Size = New System.Drawing.Size(160, 20)
        'spzuechtergroup
        Me.spzuechtergroup.Panel.Controls.Add(Me.KryptonLabel209)
        Me.spzuechtergroup.Panel.Controls.Add(Me.KryptonTextBox68)
        Me.spzuechtergroup.Panel.Controls.Add(Me.KryptonLabel78)
        Me.spzuechtergroup.Panel.Controls.Add(Me.KryptonButton73)
        Me.spzuechtergroup.Panel.Controls.Add(Me.KryptonLabel79)
        Me.spzuechtergroup.Panel.Controls.Add(Me.KryptonLabel80)
        Me.spzuechtergroup.Panel.Controls.Add(Me.KryptonLabel81)
        Me.spzuechtergroup.Panel.Controls.Add(Me.KryptonLabel82)
        Me.spzuechtergroup.Location = New System.Drawing.Point(534, 38)
        Me.spzuechtergroup.Name = "spzuechtergroup"
        Me.spzuechtergroup.Size = New System.Drawing.Size(468, 148)
        Me.spzuechtergroup.Values.Heading = "Lastschrift-Konto"
        'KryptonLabel209
        Me.KryptonLabel209.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel209.Name = "KryptonLabel209"
        Me.KryptonLabel209.Text = "Verwendungszweck"
        'KryptonTextBox68
        Me.KryptonTextBox68.Location = New System.Drawing.Point(128, 6)
        Me.KryptonTextBox68.Name = "KryptonTextBox68"
        Me.KryptonTextBox68.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel78
        Me.KryptonLabel78.Location = New System.Drawing.Point(6, 32)
        Me.KryptonLabel78.Name = "KryptonLabel78"
        Me.KryptonLabel78.AutoSize = False
        Me.KryptonLabel78.Size = New System.Drawing.Size(220, 20)
        'KryptonButton73
        Me.KryptonButton73.Location = New System.Drawing.Point(232, 32)
        Me.KryptonButton73.Name = "KryptonButton73"
        Me.KryptonButton73.Size = New System.Drawing.Size(110, 26)
        Me.KryptonButton73.Text = "Kunde suchen"
        'KryptonLabel79
        Me.KryptonLabel79.Location = New System.Drawing.Point(6, 64)
        Me.KryptonLabel79.Name = "KryptonLabel79"
        Me.KryptonLabel79.AutoSize = False
        Me.KryptonLabel79.Size = New System.Drawing.Size(220, 20)
        'KryptonLabel80
        Me.KryptonLabel80.Location = New System.Drawing.Point(232, 64)
        Me.KryptonLabel80.Name = "KryptonLabel80"
        Me.KryptonLabel80.AutoSize = False
        Me.KryptonLabel80.Size = New System.Drawing.Size(220, 20)
        'KryptonLabel81
        Me.KryptonLabel81.Location = New System.Drawing.Point(6, 90)
        Me.KryptonLabel81.Name = "KryptonLabel81"
        Me.KryptonLabel81.AutoSize = False
        Me.KryptonLabel81.Size = New System.Drawing.Size(220, 20)
        'KryptonLabel82
        Me.KryptonLabel82.Location = New System.Drawing.Point(232, 90)
        Me.KryptonLabel82.Name = "KryptonLabel82"
        Me.KryptonLabel82.AutoSize = False
        Me.KryptonLabel82.Size = New System.Drawing.Size(220, 20)
        'KryptonGroupBox46
        Me.KryptonGroupBox46.Panel.Controls.Add(Me.KryptonLabel194)
        Me.KryptonGroupBox46.Panel.Controls.Add(Me.KryptonLabel195)
        Me.KryptonGroupBox46.Panel.Controls.Add(Me.KryptonTextBox44)
        Me.KryptonGroupBox46.Location = New System.Drawing.Point(6, 192)
        Me.KryptonGroupBox46.Name = "KryptonGroupBox46"
        Me.KryptonGroupBox46.Size = New System.Drawing.Size(355, 90)
        Me.KryptonGroupBox46.Values.Heading = "Bankkonto"
        'KryptonLabel194
        Me.KryptonLabel194.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel194.Name = "KryptonLabel194"
        Me.KryptonLabel194.Text = "Konto-Nr."
        'KryptonLabel195
        Me.KryptonLabel195.Location = New System.Drawing.Point(6, 32)
        Me.KryptonLabel195.Name = "KryptonLabel195"
        Me.KryptonLabel195.AutoSize = False
        Me.KryptonLabel195.Size = New System.Drawing.Size(220, 20)
        'KryptonTextBox44
        Me.KryptonTextBox44.Location = New System.Drawing.Point(79, 6)
        Me.KryptonTextBox44.Name = "KryptonTextBox44"
        Me.KryptonTextBox44.Size = New System.Drawing.Size(260, 20)
        'KryptonGroupBox47
        Me.KryptonGroupBox47.Panel.Controls.Add(Me.KryptonLabel196)
        Me.KryptonGroupBox47.Panel.Controls.Add(Me.KryptonTextBox45)
        Me.KryptonGroupBox47.Panel.Controls.Add(Me.KryptonLabel201)
        Me.KryptonGroupBox47.Panel.Controls.Add(Me.KryptonTextBox46)
        Me.KryptonGroupBox47.Panel.Controls.Add(Me.KryptonLabel204)
        Me.KryptonGroupBox47.Panel.Controls.Add(Me.KryptonTextBox60)
        Me.KryptonGroupBox47.Panel.Controls.Add(Me.KryptonLabel207)
        Me.KryptonGroupBox47.Panel.Controls.Add(Me.KryptonTextBox67)
        Me.KryptonGroupBox47.Location = New System.Drawing.Point(367, 192)
        Me.KryptonGroupBox47.Name = "KryptonGroupBox47"
        Me.KryptonGroupBox47.Size = New System.Drawing.Size(376, 142)
        Me.KryptonGroupBox47.Values.Heading = "IBAN und BIC"
        'KryptonLabel196
        Me.KryptonLabel196.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel196.Name = "KryptonLabel196"
        Me.KryptonLabel196.Text = "Kontoinhaber"
        'KryptonTextBox45
        Me.KryptonTextBox45.Location = New System.Drawing.Point(100, 6)
        Me.KryptonTextBox45.Name = "KryptonTextBox45"
        Me.KryptonTextBox45.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel201
        Me.KryptonLabel201.Location = New System.Drawing.Point(6, 35)
        Me.KryptonLabel201.Name = "KryptonLabel201"
        Me.KryptonLabel201.Text = "BIC"
        'KryptonTextBox46
        Me.KryptonTextBox46.Location = New System.Drawing.Point(100, 32)
        Me.KryptonTextBox46.Name = "KryptonTextBox46"
        Me.KryptonTextBox46.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel204
        Me.KryptonLabel204.Location = New System.Drawing.Point(6, 61)
        Me.KryptonLabel204.Name = "KryptonLabel204"
        Me.KryptonLabel204.Text = "IBAN 2"
        'KryptonTextBox60
        Me.KryptonTextBox60.Location = New System.Drawing.Point(100, 58)
        Me.KryptonTextBox60.Name = "KryptonTextBox60"
        Me.KryptonTextBox60.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel207
        Me.KryptonLabel207.Location = New System.Drawing.Point(6, 87)
        Me.KryptonLabel207.Name = "KryptonLabel207"
        Me.KryptonLabel207.Text = "IBAN 1"
        'KryptonTextBox67
        Me.KryptonTextBox67.Location = New System.Drawing.Point(100, 84)
        Me.KryptonTextBox67.Name = "KryptonTextBox67"
        Me.KryptonTextBox67.Size = New System.Drawing.Size(260, 20)
        'sdrabattespeichernbutton
        Me.sdrabattespeichernbutton.Location = New System.Drawing.Point(6, 6)
        Me.sdrabattespeichernbutton.Name = "sdrabattespeichernbutton"
        Me.sdrabattespeichernbutton.Size = New System.Drawing.Size(89, 26)
        Me.sdrabattespeichernbutton.Text = "Speichern"
        Me.KryptonGroupBox47.ResumeLayout(False)
        Me.KryptonGroupBox47.PerformLayout()
        Me.KryptonGroupBox46.ResumeLayout(False)
        Me.KryptonGroupBox46.PerformLayout()
        Me.spzuechtergroup.ResumeLayout(False)
        Me.spzuechtergroup.PerformLayout()
        Me.KryptonGroupBox40.ResumeLayout(False)
        Me.KryptonGroupBox40.PerformLayout()
        Me.KryptonPage15.ResumeLayout(False)
        Me.KryptonPage15.PerformLayout()
    End Sub

    Private Sub InitializeRwpanel()
        Me.rwpanel.SuspendLayout()
        'rwpanel
        Me.rwpanel.Panel.Controls.Add(Me.KryptonNavigator20)
        Me.rwpanel.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup() {Me.ButtonSpecHeaderGroup16})
        Me.rwpanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rwpanel.Name = "rwpanel"
        Me.rwpanel.Size = New System.Drawing.Size(1248, 728)
        Me.rwpanel.ValuesPrimary.Heading = "Rechnungswesen"
        Me.rwpanel.Visible = False
        'KryptonNavigator20
        Me.KryptonNavigator20.Pages.AddRange(New ComponentFactory.Krypton.Navigator.KryptonPage() {Me.rgrechnungenpage, Me.rglastschriftpage})
        Me.KryptonNavigator20.Location = New System.Drawing.Point(6, 6)
        Me.KryptonNavigator20.Name = "KryptonNavigator20"
        Me.KryptonNavigator20.Size = New System.Drawing.Size(1234, 672)
        Me.rwpanel.ResumeLayout(False)
        Me.rwpanel.PerformLayout()
        'ButtonSpecHeaderGroup16
        Me.ButtonSpecHeaderGroup16.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.Close
        Me.ButtonSpecHeaderGroup16.UniqueName = "ButtonSpecHeaderGroup16"
    End Sub

    Private Sub InitializeRglastschriftpage()
        Me.rglastschriftpage.SuspendLayout()
        'rglastschriftpage
        Me.rglastschriftpage.Controls.Add(Me.lastschriftgrid)
        Me.rglastschriftpage.Controls.Add(Me.KryptonButton79)
        Me.rglastschriftpage.Controls.Add(Me.KryptonButton85)
        Me.rglastschriftpage.Controls.Add(Me.KryptonButton80)
        Me.rglastschriftpage.Controls.Add(Me.lsinhaberbox)
        Me.rglastschriftpage.Controls.Add(Me.KryptonLabel85)
        Me.rglastschriftpage.Controls.Add(Me.lsbanklab)
        Me.rglastschriftpage.Controls.Add(Me.KryptonLabel87)
        Me.rglastschriftpage.Controls.Add(Me.PurposeBox)
        Me.rglastschriftpage.Controls.Add(Me.KryptonLabel136)
        Me.rglastschriftpage.Controls.Add(Me.lsbetragbox)
        Me.rglastschriftpage.Controls.Add(Me.KryptonLabel127)
        Me.rglastschriftpage.Controls.Add(Me.KryptonLabel126)
        Me.rglastschriftpage.Controls.Add(Me.BankCodeBox2)
        Me.rglastschriftpage.Controls.Add(Me.AccountNumberBox2)
        Me.rglastschriftpage.Controls.Add(Me.KryptonLabel86)
        Me.rglastschriftpage.Controls.Add(Me.lspicker)
        Me.rglastschriftpage.Controls.Add(Me.lssumlab)
        Me.rglastschriftpage.Controls.Add(Me.KryptonButton86)
        Me.rglastschriftpage.Controls.Add(Me.lastschriftspeichernbutton)
        Me.rglastschriftpage.Name = "rglastschriftpage"
        Me.rglastschriftpage.Text = "Lastschriften"
        'lastschriftgrid
        Me.lastschriftgrid.Location = New System.Drawing.Point(6, 96)
        Me.lastschriftgrid.Name = "lastschriftgrid"
        Me.lastschriftgrid.Size = New System.Drawing.Size(1194, 544)
        Me.lastschriftgrid.AllowUserToAddRows = False
        Me.lastschriftgrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn69, Me.DataGridViewTextBoxColumn72, Me.DataGridViewTextBoxColumn71, Me.DataGridViewTextBoxColumn73, Me.DataGridViewTextBoxColumn74, Me.DataGridViewTextBoxColumn75, Me.Column44})
        Me.lastschriftgrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'DataGridViewTextBoxColumn69
        Me.DataGridViewTextBoxColumn69.HeaderText = " "
        Me.DataGridViewTextBoxColumn69.Name = "DataGridViewTextBoxColumn69"
        'DataGridViewTextBoxColumn72
        Me.DataGridViewTextBoxColumn72.HeaderText = " "
        Me.DataGridViewTextBoxColumn72.Name = "DataGridViewTextBoxColumn72"
        'DataGridViewTextBoxColumn71
        Me.DataGridViewTextBoxColumn71.HeaderText = " "
        Me.DataGridViewTextBoxColumn71.Name = "DataGridViewTextBoxColumn71"
        'DataGridViewTextBoxColumn73
        Me.DataGridViewTextBoxColumn73.HeaderText = " "
        Me.DataGridViewTextBoxColumn73.Name = "DataGridViewTextBoxColumn73"
        'DataGridViewTextBoxColumn74
        Me.DataGridViewTextBoxColumn74.HeaderText = " "
        Me.DataGridViewTextBoxColumn74.Name = "DataGridViewTextBoxColumn74"
        'DataGridViewTextBoxColumn75
        Me.DataGridViewTextBoxColumn75.HeaderText = " "
        Me.DataGridViewTextBoxColumn75.Name = "DataGridViewTextBoxColumn75"
        'Column44
        Me.Column44.HeaderText = " "
        Me.Column44.Name = "Column44"
        'KryptonButton79
        Me.KryptonButton79.Location = New System.Drawing.Point(6, 6)
        Me.KryptonButton79.Name = "KryptonButton79"
        Me.KryptonButton79.Size = New System.Drawing.Size(145, 26)
        Me.KryptonButton79.Text = "Markierte löschen"
        'KryptonButton85
        Me.KryptonButton85.Location = New System.Drawing.Point(157, 6)
        Me.KryptonButton85.Name = "KryptonButton85"
        Me.KryptonButton85.Size = New System.Drawing.Size(110, 26)
        Me.KryptonButton85.Text = "DTAUS-Datei"
        'KryptonButton80
        Me.KryptonButton80.Location = New System.Drawing.Point(273, 6)
        Me.KryptonButton80.Name = "KryptonButton80"
        Me.KryptonButton80.Size = New System.Drawing.Size(110, 26)
        Me.KryptonButton80.Text = "Alle löschen"
        'lsinhaberbox
        Me.lsinhaberbox.Location = New System.Drawing.Point(511, 6)
        Me.lsinhaberbox.Name = "lsinhaberbox"
        Me.lsinhaberbox.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel85
        Me.KryptonLabel85.Location = New System.Drawing.Point(389, 9)
        Me.KryptonLabel85.Name = "KryptonLabel85"
        Me.KryptonLabel85.Text = "Inhaber"
        'lsbanklab
        Me.lsbanklab.Location = New System.Drawing.Point(777, 6)
        Me.lsbanklab.Name = "lsbanklab"
        Me.lsbanklab.AutoSize = False
        Me.lsbanklab.Size = New System.Drawing.Size(150, 20)
        'KryptonLabel87
        Me.KryptonLabel87.Location = New System.Drawing.Point(6, 41)
        Me.KryptonLabel87.Name = "KryptonLabel87"
        Me.KryptonLabel87.Text = "Verwendungszweck"
        'PurposeBox
        Me.PurposeBox.Location = New System.Drawing.Point(128, 38)
        Me.PurposeBox.Name = "PurposeBox"
        Me.PurposeBox.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel136
        Me.KryptonLabel136.Location = New System.Drawing.Point(394, 41)
        Me.KryptonLabel136.Name = "KryptonLabel136"
        Me.KryptonLabel136.Text = "Betrag"
        'lsbetragbox
        Me.lsbetragbox.Location = New System.Drawing.Point(516, 38)
        Me.lsbetragbox.Name = "lsbetragbox"
        Me.lsbetragbox.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel127
        Me.KryptonLabel127.Location = New System.Drawing.Point(682, 41)
        Me.KryptonLabel127.Name = "KryptonLabel127"
        Me.KryptonLabel127.Text = "BLZ"
        'KryptonLabel126
        Me.KryptonLabel126.Location = New System.Drawing.Point(6, 67)
        Me.KryptonLabel126.Name = "KryptonLabel126"
        Me.KryptonLabel126.Text = "Konto-Nr."
        'BankCodeBox2
        Me.BankCodeBox2.Location = New System.Drawing.Point(804, 38)
        Me.BankCodeBox2.Name = "BankCodeBox2"
        Me.BankCodeBox2.Size = New System.Drawing.Size(160, 20)
        'AccountNumberBox2
        Me.AccountNumberBox2.Location = New System.Drawing.Point(128, 64)
        Me.AccountNumberBox2.Name = "AccountNumberBox2"
        Me.AccountNumberBox2.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel86
        Me.KryptonLabel86.Location = New System.Drawing.Point(294, 67)
        Me.KryptonLabel86.Name = "KryptonLabel86"
        Me.KryptonLabel86.Text = "Datum"
        'lspicker
        Me.lspicker.Location = New System.Drawing.Point(416, 64)
        Me.lspicker.Name = "lspicker"
        Me.lspicker.Size = New System.Drawing.Size(140, 20)
        'lssumlab
        Me.lssumlab.Location = New System.Drawing.Point(562, 64)
        Me.lssumlab.Name = "lssumlab"
        Me.lssumlab.AutoSize = False
        Me.lssumlab.Size = New System.Drawing.Size(150, 20)
        'KryptonButton86
        Me.KryptonButton86.Location = New System.Drawing.Point(718, 64)
        Me.KryptonButton86.Name = "KryptonButton86"
        Me.KryptonButton86.Size = New System.Drawing.Size(110, 26)
        Me.KryptonButton86.Text = "Begleitliste"
        'lastschriftspeichernbutton
        Me.lastschriftspeichernbutton.Location = New System.Drawing.Point(834, 64)
        Me.lastschriftspeichernbutton.Name = "lastschriftspeichernbutton"
        Me.lastschriftspeichernbutton.Size = New System.Drawing.Size(89, 26)
        Me.lastschriftspeichernbutton.Text = "Speichern"
        Me.rglastschriftpage.ResumeLayout(False)
        Me.rglastschriftpage.PerformLayout()
    End Sub
End Class
