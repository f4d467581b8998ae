Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents kundensuchenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents kundeloeschenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents kdstammdatenspeichernbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton11 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents filterbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton14 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton13 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton12 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton16 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton15 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton18 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton17 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonPage16 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonLabel29 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents zebubutton2 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonLabel32 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel33 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonTextBox30 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonTextBox31 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents NotizBox1 As ComponentFactory.Krypton.Toolkit.KryptonRichTextBox
    Friend WithEvents KryptonGroupBox7 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents rbox1 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonGroupBox6 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents KryptonTextBox33 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel34 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel36 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents rbox2 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel35 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel38 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents rbox6 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents rbox5 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents rbox4 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel37 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents rbox3 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents raanredebox As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents KryptonGroupBox8 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents KryptonLabel39 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents bbox4 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel40 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents bbox3 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel43 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents bbox2 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel44 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents bbox1 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel45 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonTextBox40 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonTextBox43 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonTextBox47 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel46 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonTextBox48 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel47 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonTextBox49 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel48 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonComboBox2 As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents KryptonTextBox50 As ComponentFactory.Krypton.Toolkit.KryptonTextBox

    Private Sub CreateImportpanel()
        Me.importpanel = New ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup()
        Me.KryptonNavigator2 = New ComponentFactory.Krypton.Navigator.KryptonNavigator()
        Me.KryptonPage5 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.blzbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.importrtb = New ComponentFactory.Krypton.Toolkit.KryptonRichTextBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.KryptonLabel29 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonPage6 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonButton7 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.zebupb = New System.Windows.Forms.ProgressBar()
        Me.KryptonPage7 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.zebubutton2 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonLabel32 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel33 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonTextBox30 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox31 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonPage8 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonPage16 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.ButtonSpecHeaderGroup5 = New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup()
    End Sub

    Private Sub InitializeKundenpanel()
        Me.kundenpanel.SuspendLayout()
        Me.moralgroup.SuspendLayout()
        Me.kundenbuttonpanel.SuspendLayout()
        'kundenpanel
        Me.kundenpanel.Panel.Controls.Add(Me.kundeneubutton)
        Me.kundenpanel.Panel.Controls.Add(Me.kundeloeschenbutton)
        Me.kundenpanel.Panel.Controls.Add(Me.kundensuchenbutton)
        Me.kundenpanel.Panel.Controls.Add(Me.filterbutton)
        Me.kundenpanel.Panel.Controls.Add(Me.filterdefbutton)
        Me.kundenpanel.Panel.Controls.Add(Me.KryptonButton11)
        Me.kundenpanel.Panel.Controls.Add(Me.KryptonButton12)
        Me.kundenpanel.Panel.Controls.Add(Me.KryptonButton13)
        Me.kundenpanel.Panel.Controls.Add(Me.KryptonButton14)
        Me.kundenpanel.Panel.Controls.Add(Me.KryptonButton16)
        Me.kundenpanel.Panel.Controls.Add(Me.KryptonButton15)
        Me.kundenpanel.Panel.Controls.Add(Me.KryptonButton17)
        Me.kundenpanel.Panel.Controls.Add(Me.KryptonButton18)
        Me.kundenpanel.Panel.Controls.Add(Me.KryptonNavigator1)
        Me.kundenpanel.Panel.Controls.Add(Me.moralgroup)
        Me.kundenpanel.Panel.Controls.Add(Me.kundenbuttonpanel)
        Me.kundenpanel.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup() {Me.ButtonSpecHeaderGroup3})
        Me.kundenpanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.kundenpanel.Name = "kundenpanel"
        Me.kundenpanel.Size = New System.Drawing.Size(1248, 728)
        Me.kundenpanel.ValuesPrimary.Heading = "Kunden"
        Me.kundenpanel.Visible = False
        'kundeneubutton
        Me.kundeneubutton.Location = New System.Drawing.Point(6, 6)
        Me.kundeneubutton.Name = "kundeneubutton"
        Me.kundeneubutton.Size = New System.Drawing.Size(80, 26)
        Me.kundeneubutton.Values.Image = Global.App.Resources.Resources2.useradd
        Me.kundeneubutton.Text = "Neu"
        'kundeloeschenbutton
        Me.kundeloeschenbutton.Location = New System.Drawing.Point(92, 6)
        Me.kundeloeschenbutton.Name = "kundeloeschenbutton"
        Me.kundeloeschenbutton.Size = New System.Drawing.Size(80, 26)
        Me.kundeloeschenbutton.Values.Image = Global.App.Resources.Resources2.userdelete
        Me.kundeloeschenbutton.Text = "Löschen"
        'kundensuchenbutton
        Me.kundensuchenbutton.Location = New System.Drawing.Point(178, 6)
        Me.kundensuchenbutton.Name = "kundensuchenbutton"
        Me.kundensuchenbutton.Size = New System.Drawing.Size(80, 26)
        Me.kundensuchenbutton.Text = "Suchen"
        'filterbutton
        Me.filterbutton.Location = New System.Drawing.Point(264, 6)
        Me.filterbutton.Name = "filterbutton"
        Me.filterbutton.Size = New System.Drawing.Size(80, 26)
        Me.filterbutton.Values.Image = Global.App.Resources.Resources2.filter
        Me.filterbutton.Text = "Filter"
        'filterdefbutton
        Me.filterdefbutton.Location = New System.Drawing.Point(350, 6)
        Me.filterdefbutton.Name = "filterdefbutton"
        Me.filterdefbutton.Size = New System.Drawing.Size(145, 26)
        Me.filterdefbutton.Text = "Filter definieren"
        'KryptonButton11
        Me.KryptonButton11.Location = New System.Drawing.Point(501, 6)
        Me.KryptonButton11.Name = "KryptonButton11"
        Me.KryptonButton11.Size = New System.Drawing.Size(80, 26)
        Me.KryptonButton11.Text = "|<"
        'KryptonButton12
        Me.KryptonButton12.Location = New System.Drawing.Point(587, 6)
        Me.KryptonButton12.Name = "KryptonButton12"
        Me.KryptonButton12.Size = New System.Drawing.Size(80, 26)
        Me.KryptonButton12.Text = "<"
        'KryptonButton13
        Me.KryptonButton13.Location = New System.Drawing.Point(673, 6)
        Me.KryptonButton13.Name = "KryptonButton13"
        Me.KryptonButton13.Size = New System.Drawing.Size(80, 26)
        Me.KryptonButton13.Text = ">"
        'KryptonButton14
        Me.KryptonButton14.Location = New System.Drawing.Point(759, 6)
        Me.KryptonButton14.Name = "KryptonButton14"
        Me.KryptonButton14.Size = New System.Drawing.Size(80, 26)
        Me.KryptonButton14.Text = ">|"
        'KryptonButton16
        Me.KryptonButton16.Location = New System.Drawing.Point(845, 6)
        Me.KryptonButton16.Name = "KryptonButton16"
        Me.KryptonButton16.Size = New System.Drawing.Size(96, 26)
        Me.KryptonButton16.Text = "Sortierung"
        'KryptonButton15
        Me.KryptonButton15.Location = New System.Drawing.Point(947, 6)
        Me.KryptonButton15.Name = "KryptonButton15"
        Me.KryptonButton15.Size = New System.Drawing.Size(80, 26)
        Me.KryptonButton15.Values.Image = Global.App.Resources.Resources2.sortnr
        Me.KryptonButton15.Text = "Nr."
        'KryptonButton17
        Me.KryptonButton17.Location = New System.Drawing.Point(1033, 6)
        Me.KryptonButton17.Name = "KryptonButton17"
        Me.KryptonButton17.Size = New System.Drawing.Size(80, 26)
        Me.KryptonButton17.Values.Image = Global.App.Resources.Resources2.sortname
        Me.KryptonButton17.Text = "Name"
        'KryptonButton18
        Me.KryptonButton18.Location = New System.Drawing.Point(1119, 6)
        Me.KryptonButton18.Name = "KryptonButton18"
        Me.KryptonButton18.Size = New System.Drawing.Size(80, 26)
        Me.KryptonButton18.Values.Image = Global.App.Resources.Resources2.sortort
        Me.KryptonButton18.Text = "Ort"
        'KryptonNavigator1
        Me.KryptonNavigator1.Pages.AddRange(New ComponentFactory.Krypton.Navigator.KryptonPage() {Me.kdstammdatenpage, Me.kdvertraegepage, Me.kdrechnungenpage, Me.kdnotizenpage})
        Me.KryptonNavigator1.Location = New System.Drawing.Point(6, 162)
        Me.KryptonNavigator1.Name = "KryptonNavigator1"
        Me.KryptonNavigator1.Size = New System.Drawing.Size(1234, 516)
        'moralgroup
        Me.moralgroup.Panel.Controls.Add(Me.morallab)
        Me.moralgroup.Panel.Controls.Add(Me.moralbar)
        Me.moralgroup.Location = New System.Drawing.Point(6, 38)
        Me.moralgroup.Name = "moralgroup"
        Me.moralgroup.Size = New System.Drawing.Size(438, 64)
        Me.moralgroup.Values.Heading = "Zahlungsmoral"
        'morallab
        Me.morallab.Location = New System.Drawing.Point(6, 6)
        Me.morallab.Name = "morallab"
        Me.morallab.AutoSize = False
        Me.morallab.Size = New System.Drawing.Size(150, 20)
        'moralbar
        Me.moralbar.Location = New System.Drawing.Point(162, 6)
        Me.moralbar.Name = "moralbar"
        Me.moralbar.Size = New System.Drawing.Size(260, 20)
        'kundenbuttonpanel
        Me.kundenbuttonpanel.Controls.Add(Me.KryptonLabel108)
        Me.kundenbuttonpanel.Controls.Add(Me.kdagkbutton)
        Me.kundenbuttonpanel.Controls.Add(Me.SecondaryButton)
        Me.kundenbuttonpanel.Controls.Add(Me.kdabbutton)
        Me.kundenbuttonpanel.Controls.Add(Me.kdlsbutton)
        Me.kundenbuttonpanel.Controls.Add(Me.kdrgbutton)
        Me.kundenbuttonpanel.Controls.Add(Me.kdlastschriftbutton)
        Me.kundenbuttonpanel.Controls.Add(Me.kddruckeinzeletikettbutton)
        Me.kundenbuttonpanel.Controls.Add(Me.kddruckbundzetteletikettbutton)
        Me.kundenbuttonpanel.Controls.Add(Me.kdwordbutton)
        Me.kundenbuttonpanel.Location = New System.Drawing.Point(6, 108)
        Me.kundenbuttonpanel.Name = "kundenbuttonpanel"
        Me.kundenbuttonpanel.Size = New System.Drawing.Size(1118, 48)
        'KryptonLabel108
        Me.KryptonLabel108.Location = New System.Drawing.Point(6, 6)
        Me.KryptonLabel108.Name = "KryptonLabel108"
        Me.KryptonLabel108.Text = "Neu anlegen:"
        'kdagkbutton
        Me.kdagkbutton.Location = New System.Drawing.Point(102, 6)
        Me.kdagkbutton.Name = "kdagkbutton"
        Me.kdagkbutton.Size = New System.Drawing.Size(80, 26)
        Me.kdagkbutton.Text = "Angebot"
        'SecondaryButton
        Me.SecondaryButton.Location = New System.Drawing.Point(188, 6)
        Me.SecondaryButton.Name = "SecondaryButton"
        Me.SecondaryButton.Size = New System.Drawing.Size(131, 26)
        Me.SecondaryButton.Text = "Vertragsangebot"
        'kdabbutton
        Me.kdabbutton.Location = New System.Drawing.Point(325, 6)
        Me.kdabbutton.Name = "kdabbutton"
        Me.kdabbutton.Size = New System.Drawing.Size(80, 26)
        Me.kdabbutton.Text = "Auftrag"
        'kdlsbutton
        Me.kdlsbutton.Location = New System.Drawing.Point(411, 6)
        Me.kdlsbutton.Name = "kdlsbutton"
        Me.kdlsbutton.Size = New System.Drawing.Size(110, 26)
        Me.kdlsbutton.Text = "Lieferschein"
        'kdrgbutton
        Me.kdrgbutton.Location = New System.Drawing.Point(527, 6)
        Me.kdrgbutton.Name = "kdrgbutton"
        Me.kdrgbutton.Size = New System.Drawing.Size(82, 26)
        Me.kdrgbutton.Text = "Rechnung"
        'kdlastschriftbutton
        Me.kdlastschriftbutton.Location = New System.Drawing.Point(615, 6)
        Me.kdlastschriftbutton.Name = "kdlastschriftbutton"
        Me.kdlastschriftbutton.Size = New System.Drawing.Size(103, 26)
        Me.kdlastschriftbutton.Text = "Lastschrift"
        'kddruckeinzeletikettbutton
        Me.kddruckeinzeletikettbutton.Location = New System.Drawing.Point(724, 6)
        Me.kddruckeinzeletikettbutton.Name = "kddruckeinzeletikettbutton"
        Me.kddruckeinzeletikettbutton.Size = New System.Drawing.Size(124, 26)
        Me.kddruckeinzeletikettbutton.Text = "Einzel-Etikett"
        'kddruckbundzetteletikettbutton
        Me.kddruckbundzetteletikettbutton.Location = New System.Drawing.Point(854, 6)
        Me.kddruckbundzetteletikettbutton.Name = "kddruckbundzetteletikettbutton"
        Me.kddruckbundzetteletikettbutton.Size = New System.Drawing.Size(152, 26)
        Me.kddruckbundzetteletikettbutton.Text = "Bundzettel-Etikett"
        'kdwordbutton
        Me.kdwordbutton.Location = New System.Drawing.Point(1012, 6)
        Me.kdwordbutton.Name = "kdwordbutton"
        Me.kdwordbutton.Size = New System.Drawing.Size(96, 26)
        Me.kdwordbutton.Text = "Word-Brief"
        Me.kundenbuttonpanel.ResumeLayout(False)
        Me.kundenbuttonpanel.PerformLayout()
        Me.moralgroup.ResumeLayout(False)
        Me.moralgroup.PerformLayout()
        Me.kundenpanel.ResumeLayout(False)
        Me.kundenpanel.PerformLayout()
        'ButtonSpecHeaderGroup3
        Me.ButtonSpecHeaderGroup3.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.Close
        Me.ButtonSpecHeaderGroup3.UniqueName = "ButtonSpecHeaderGroup3"
    End Sub

    Private Sub InitializeKdnotizenpage()
        Me.kdnotizenpage.SuspendLayout()
        'kdnotizenpage
        Me.kdnotizenpage.Controls.Add(Me.KryptonLabel45)
        Me.kdnotizenpage.Controls.Add(Me.NotizBox1)
        Me.kdnotizenpage.Controls.Add(Me.kdnotizenspeichernbutton)
        Me.kdnotizenpage.Name = "kdnotizenpage"
        Me.kdnotizenpage.Text = "Notizen"
        'KryptonLabel45
        Me.KryptonLabel45.Location = New System.Drawing.Point(6, 38)
        Me.KryptonLabel45.Name = "KryptonLabel45"
        Me.KryptonLabel45.Text = "Notiz"
        'NotizBox1
        Me.NotizBox1.Location = New System.Drawing.Point(6, 60)
        Me.NotizBox1.Name = "NotizBox1"
        Me.NotizBox1.Size = New System.Drawing.Size(1194, 424)
        'kdnotizenspeichernbutton
        Me.kdnotizenspeichernbutton.Location = New System.Drawing.Point(6, 6)
        Me.kdnotizenspeichernbutton.Name = "kdnotizenspeichernbutton"
        Me.kdnotizenspeichernbutton.Size = New System.Drawing.Size(89, 26)
        Me.kdnotizenspeichernbutton.Text = "Speichern"
        Me.kdnotizenpage.ResumeLayout(False)
        Me.kdnotizenpage.PerformLayout()
    End Sub

    Private Sub InitializeKryptonPage5()
        Me.KryptonPage5.SuspendLayout()
        'KryptonPage5
        Me.KryptonPage5.Controls.Add(Me.blzbutton)
        Me.KryptonPage5.Controls.Add(Me.importrtb)
        Me.KryptonPage5.Controls.Add(Me.ProgressBar1)
        Me.KryptonPage5.Controls.Add(Me.KryptonLabel29)
        Me.KryptonPage5.Name = "KryptonPage5"
        Me.KryptonPage5.Text = "Datei-Import"
        'blzbutton
        Me.blzbutton.Location = New System.Drawing.Point(6, 6)
        Me.blzbutton.Name = "blzbutton"
        Me.blzbutton.Size = New System.Drawing.Size(173, 26)
        Me.blzbutton.Text = "BLZ-Datei importieren"
        'importrtb
        Me.importrtb.Location = New System.Drawing.Point(6, 38)
        Me.importrtb.Name = "importrtb"
        Me.importrtb.Size = New System.Drawing.Size(1194, 602)
        'ProgressBar1
        Me.ProgressBar1.Location = New System.Drawing.Point(185, 6)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel29
        Me.KryptonLabel29.Location = New System.Drawing.Point(451, 6)
        Me.KryptonLabel29.Name = "KryptonLabel29"
        Me.KryptonLabel29.AutoSize = False
        Me.KryptonLabel29.Size = New System.Drawing.Size(220, 20)
        Me.KryptonPage5.ResumeLayout(False)
        Me.KryptonPage5.PerformLayout()
    End Sub

    Private Sub InitializeKryptonPage7()
        Me.KryptonPage7.SuspendLayout()
        'KryptonPage7
        Me.KryptonPage7.Controls.Add(Me.zebubutton2)
        Me.KryptonPage7.Controls.Add(Me.KryptonLabel32)
        Me.KryptonPage7.Controls.Add(Me.KryptonLabel33)
        Me.KryptonPage7.Controls.Add(Me.KryptonTextBox30)
        Me.KryptonPage7.Controls.Add(Me.KryptonTextBox31)
        Me.KryptonPage7.Name = "KryptonPage7"
        Me.KryptonPage7.Text = "Liste"
        'zebubutton2
        Me.zebubutton2.Location = New System.Drawing.Point(6, 6)
        Me.zebubutton2.Name = "zebubutton2"
        Me.zebubutton2.Size = New System.Drawing.Size(145, 26)
        Me.zebubutton2.Text = "Liste importieren"
        'KryptonLabel32
        Me.KryptonLabel32.Name = "KryptonLabel32"
        Me.KryptonLabel32.Visible = False
        'KryptonLabel33
        Me.KryptonLabel33.Name = "KryptonLabel33"
        Me.KryptonLabel33.Visible = False
        'KryptonTextBox30
        Me.KryptonTextBox30.Name = "KryptonTextBox30"
        Me.KryptonTextBox30.Visible = False
        'KryptonTextBox31
        Me.KryptonTextBox31.Name = "KryptonTextBox31"
        Me.KryptonTextBox31.Visible = False
        Me.KryptonPage7.ResumeLayout(False)
        Me.KryptonPage7.PerformLayout()
    End Sub

    Private Sub InitializeKryptonPage16()
        Me.KryptonPage16.SuspendLayout()
        'KryptonPage16
        Me.KryptonPage16.Name = "KryptonPage16"
        Me.KryptonPage16.Text = "Weitere"
        Me.KryptonPage16.Visible = False
        Me.KryptonPage16.ResumeLayout(False)
        Me.KryptonPage16.PerformLayout()
    End Sub
End Class
