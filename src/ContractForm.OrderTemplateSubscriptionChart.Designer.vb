Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents dvagklabel12 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvagklabel11 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvagklabel10 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvagklabel9 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents InputTextBox12 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents InputTextBox10 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents InputTextBox9 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents InputTextBox11 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel282 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel283 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents OptionCheckBox10 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents OptionCheckBox9 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonGroupBox48 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents ChoiceRadio2 As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents ChoiceRadio1 As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents ChoiceRadio0 As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents diagazbalken2lab As System.Windows.Forms.Label
    Friend WithEvents KryptonLabel279 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents diagazschriftlab As System.Windows.Forms.Label
    Friend WithEvents KryptonLabel284 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents diagazhintergrundlab As System.Windows.Forms.Label
    Friend WithEvents diagazbalken1lab As System.Windows.Forms.Label
    Friend WithEvents KryptonLabel286 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents diagazdiagbox As System.Windows.Forms.PictureBox
    Friend WithEvents diagazdruckenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents diagazjahrradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents diagazmonatradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents KryptonLabel287 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents diagazbispicker As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents KryptonLabel288 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents diagazvonpicker As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents dvagkspeichernbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonRibbonGroupTriple16 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents ribeinstellungen As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents diagazwertecb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents diagsrwertecb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents dvabspeichernbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents dvablabel12 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvablabel11 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvablabel10 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvablabel9 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents FieldTextBox12 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents FieldTextBox10 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents FieldTextBox9 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents FieldTextBox11 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel273 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel274 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents FlagCheckBox10 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents FlagCheckBox9 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents dvablabel8 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvablabel7 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvablabel6 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvablabel5 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvablabel4 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvablabel1 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvablabel2 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvablabel3 As ComponentFactory.Krypton.Toolkit.KryptonLabel

    Private Sub InitializeDvpage4()
        Me.dvpage4.SuspendLayout()
        'dvpage4
        Me.dvpage4.Controls.Add(Me.dvabspeichernbutton)
        Me.dvpage4.Controls.Add(Me.dvablabel1)
        Me.dvpage4.Controls.Add(Me.dvablabel2)
        Me.dvpage4.Controls.Add(Me.dvablabel3)
        Me.dvpage4.Controls.Add(Me.dvablabel4)
        Me.dvpage4.Controls.Add(Me.KryptonLabel265)
        Me.dvpage4.Controls.Add(Me.FieldTextBox9)
        Me.dvpage4.Controls.Add(Me.KryptonLabel293)
        Me.dvpage4.Controls.Add(Me.FieldTextBox10)
        Me.dvpage4.Controls.Add(Me.FieldTextBox11)
        Me.dvpage4.Controls.Add(Me.FieldTextBox12)
        Me.dvpage4.Controls.Add(Me.KryptonLabel273)
        Me.dvpage4.Controls.Add(Me.KryptonLabel274)
        Me.dvpage4.Controls.Add(Me.FlagCheckBox9)
        Me.dvpage4.Controls.Add(Me.FlagCheckBox10)
        Me.dvpage4.Controls.Add(Me.dvablabel5)
        Me.dvpage4.Controls.Add(Me.dvablabel6)
        Me.dvpage4.Controls.Add(Me.dvablabel7)
        Me.dvpage4.Controls.Add(Me.dvablabel8)
        Me.dvpage4.Controls.Add(Me.dvablabel9)
        Me.dvpage4.Controls.Add(Me.dvablabel10)
        Me.dvpage4.Controls.Add(Me.dvablabel11)
        Me.dvpage4.Controls.Add(Me.dvablabel12)
        Me.dvpage4.Controls.Add(Me.KryptonLabel294)
        Me.dvpage4.Controls.Add(Me.GroupATextBox1)
        Me.dvpage4.Controls.Add(Me.KryptonLabel298)
        Me.dvpage4.Controls.Add(Me.GroupATextBox2)
        Me.dvpage4.Controls.Add(Me.KryptonLabel299)
        Me.dvpage4.Controls.Add(Me.GroupATextBox3)
        Me.dvpage4.Controls.Add(Me.KryptonLabel300)
        Me.dvpage4.Controls.Add(Me.GroupATextBox4)
        Me.dvpage4.Controls.Add(Me.KryptonLabel304)
        Me.dvpage4.Controls.Add(Me.GroupATextBox5)
        Me.dvpage4.Controls.Add(Me.KryptonLabel305)
        Me.dvpage4.Controls.Add(Me.GroupATextBox6)
        Me.dvpage4.Controls.Add(Me.GroupATextBox7)
        Me.dvpage4.Controls.Add(Me.GroupATextBox8)
        Me.dvpage4.Controls.Add(Me.KryptonLabel291)
        Me.dvpage4.Controls.Add(Me.KryptonLabel292)
        Me.dvpage4.Controls.Add(Me.GroupACheckBox1)
        Me.dvpage4.Controls.Add(Me.GroupACheckBox2)
        Me.dvpage4.Controls.Add(Me.GroupACheckBox3)
        Me.dvpage4.Controls.Add(Me.GroupACheckBox4)
        Me.dvpage4.Controls.Add(Me.GroupACheckBox5)
        Me.dvpage4.Controls.Add(Me.dvabs1pb)
        Me.dvpage4.Controls.Add(Me.dvabs2pb)
        Me.dvpage4.Controls.Add(Me.GroupACheckBox6)
        Me.dvpage4.Name = "dvpage4"
        Me.dvpage4.Text = "Auftrag"
        'dvabspeichernbutton
        Me.dvabspeichernbutton.Location = New System.Drawing.Point(6, 6)
        Me.dvabspeichernbutton.Name = "dvabspeichernbutton"
        Me.dvabspeichernbutton.Size = New System.Drawing.Size(89, 26)
        Me.dvabspeichernbutton.Text = "Speichern"
        'dvablabel1
        Me.dvablabel1.Location = New System.Drawing.Point(101, 6)
        Me.dvablabel1.Name = "dvablabel1"
        Me.dvablabel1.Text = "Zeile 1"
        'dvablabel2
        Me.dvablabel2.Location = New System.Drawing.Point(162, 6)
        Me.dvablabel2.Name = "dvablabel2"
        Me.dvablabel2.Text = "Zeile 2"
        'dvablabel3
        Me.dvablabel3.Location = New System.Drawing.Point(223, 6)
        Me.dvablabel3.Name = "dvablabel3"
        Me.dvablabel3.Text = "Zeile 3"
        'dvablabel4
        Me.dvablabel4.Location = New System.Drawing.Point(284, 6)
        Me.dvablabel4.Name = "dvablabel4"
        Me.dvablabel4.Text = "Zeile 4"
        'KryptonLabel265
        Me.KryptonLabel265.Location = New System.Drawing.Point(345, 9)
        Me.KryptonLabel265.Name = "KryptonLabel265"
        Me.KryptonLabel265.Text = "Text"
        'FieldTextBox9
        Me.FieldTextBox9.Location = New System.Drawing.Point(652, 38)
        Me.FieldTextBox9.Name = "FieldTextBox9"
        Me.FieldTextBox9.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel293
        Me.KryptonLabel293.Location = New System.Drawing.Point(6, 41)
        Me.KryptonLabel293.Name = "KryptonLabel293"
        Me.KryptonLabel293.Text = "Text"
        'FieldTextBox10
        Me.FieldTextBox10.Location = New System.Drawing.Point(44, 38)
        Me.FieldTextBox10.Name = "FieldTextBox10"
        Me.FieldTextBox10.Size = New System.Drawing.Size(260, 20)
        'FieldTextBox11
        Me.FieldTextBox11.Location = New System.Drawing.Point(348, 38)
        Me.FieldTextBox11.Name = "FieldTextBox11"
        Me.FieldTextBox11.Size = New System.Drawing.Size(260, 20)
        'FieldTextBox12
        Me.FieldTextBox12.Location = New System.Drawing.Point(383, 6)
        Me.FieldTextBox12.Name = "FieldTextBox12"
        Me.FieldTextBox12.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel273
        Me.KryptonLabel273.Location = New System.Drawing.Point(310, 41)
        Me.KryptonLabel273.Name = "KryptonLabel273"
        Me.KryptonLabel273.Text = "Text"
        'KryptonLabel274
        Me.KryptonLabel274.Location = New System.Drawing.Point(614, 41)
        Me.KryptonLabel274.Name = "KryptonLabel274"
        Me.KryptonLabel274.Text = "Text"
        'FlagCheckBox9
        Me.FlagCheckBox9.Location = New System.Drawing.Point(6, 64)
        Me.FlagCheckBox9.Name = "FlagCheckBox9"
        Me.FlagCheckBox9.Text = "Zeile 9"
        'FlagCheckBox10
        Me.FlagCheckBox10.Location = New System.Drawing.Point(89, 64)
        Me.FlagCheckBox10.Name = "FlagCheckBox10"
        Me.FlagCheckBox10.Text = "Zeile 10"
        'dvablabel5
        Me.dvablabel5.Location = New System.Drawing.Point(179, 64)
        Me.dvablabel5.Name = "dvablabel5"
        Me.dvablabel5.Text = "Zeile 5"
        'dvablabel6
        Me.dvablabel6.Location = New System.Drawing.Point(240, 64)
        Me.dvablabel6.Name = "dvablabel6"
        Me.dvablabel6.Text = "Zeile 6"
        'dvablabel7
        Me.dvablabel7.Location = New System.Drawing.Point(301, 64)
        Me.dvablabel7.Name = "dvablabel7"
        Me.dvablabel7.Text = "Zeile 7"
        'dvablabel8
        Me.dvablabel8.Location = New System.Drawing.Point(362, 64)
        Me.dvablabel8.Name = "dvablabel8"
        Me.dvablabel8.Text = "Zeile 8"
        'dvablabel9
        Me.dvablabel9.Location = New System.Drawing.Point(423, 64)
        Me.dvablabel9.Name = "dvablabel9"
        Me.dvablabel9.Text = "Zeile 9"
        'dvablabel10
        Me.dvablabel10.Location = New System.Drawing.Point(484, 64)
        Me.dvablabel10.Name = "dvablabel10"
        Me.dvablabel10.Text = "Zeile 10"
        'dvablabel11
        Me.dvablabel11.Location = New System.Drawing.Point(552, 64)
        Me.dvablabel11.Name = "dvablabel11"
        Me.dvablabel11.Text = "Zeile 11"
        'dvablabel12
        Me.dvablabel12.Location = New System.Drawing.Point(620, 64)
        Me.dvablabel12.Name = "dvablabel12"
        Me.dvablabel12.Text = "Zeile 12"
        'KryptonLabel294
        Me.KryptonLabel294.Location = New System.Drawing.Point(6, 95)
        Me.KryptonLabel294.Name = "KryptonLabel294"
        Me.KryptonLabel294.Text = "Text"
        'GroupATextBox1
        Me.GroupATextBox1.Location = New System.Drawing.Point(348, 144)
        Me.GroupATextBox1.Name = "GroupATextBox1"
        Me.GroupATextBox1.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel298
        Me.KryptonLabel298.Location = New System.Drawing.Point(310, 95)
        Me.KryptonLabel298.Name = "KryptonLabel298"
        Me.KryptonLabel298.Text = "Text"
        'GroupATextBox2
        Me.GroupATextBox2.Location = New System.Drawing.Point(652, 118)
        Me.GroupATextBox2.Name = "GroupATextBox2"
        Me.GroupATextBox2.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel299
        Me.KryptonLabel299.Location = New System.Drawing.Point(614, 95)
        Me.KryptonLabel299.Name = "KryptonLabel299"
        Me.KryptonLabel299.Text = "Text"
        'GroupATextBox3
        Me.GroupATextBox3.Location = New System.Drawing.Point(44, 92)
        Me.GroupATextBox3.Name = "GroupATextBox3"
        Me.GroupATextBox3.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel300
        Me.KryptonLabel300.Location = New System.Drawing.Point(6, 121)
        Me.KryptonLabel300.Name = "KryptonLabel300"
        Me.KryptonLabel300.Text = "Text"
        'GroupATextBox4
        Me.GroupATextBox4.Location = New System.Drawing.Point(348, 118)
        Me.GroupATextBox4.Name = "GroupATextBox4"
        Me.GroupATextBox4.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel304
        Me.KryptonLabel304.Location = New System.Drawing.Point(310, 121)
        Me.KryptonLabel304.Name = "KryptonLabel304"
        Me.KryptonLabel304.Text = "Text"
        'GroupATextBox5
        Me.GroupATextBox5.Location = New System.Drawing.Point(44, 118)
        Me.GroupATextBox5.Name = "GroupATextBox5"
        Me.GroupATextBox5.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel305
        Me.KryptonLabel305.Location = New System.Drawing.Point(614, 121)
        Me.KryptonLabel305.Name = "KryptonLabel305"
        Me.KryptonLabel305.Text = "Text"
        'GroupATextBox6
        Me.GroupATextBox6.Location = New System.Drawing.Point(652, 92)
        Me.GroupATextBox6.Name = "GroupATextBox6"
        Me.GroupATextBox6.Size = New System.Drawing.Size(260, 20)
        'GroupATextBox7
        Me.GroupATextBox7.Location = New System.Drawing.Point(44, 144)
        Me.GroupATextBox7.Name = "GroupATextBox7"
        Me.GroupATextBox7.Size = New System.Drawing.Size(260, 20)
        'GroupATextBox8
        Me.GroupATextBox8.Location = New System.Drawing.Point(348, 92)
        Me.GroupATextBox8.Name = "GroupATextBox8"
        Me.GroupATextBox8.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel291
        Me.KryptonLabel291.Location = New System.Drawing.Point(6, 147)
        Me.KryptonLabel291.Name = "KryptonLabel291"
        Me.KryptonLabel291.Text = "Text"
        'KryptonLabel292
        Me.KryptonLabel292.Location = New System.Drawing.Point(310, 147)
        Me.KryptonLabel292.Name = "KryptonLabel292"
        Me.KryptonLabel292.Text = "Text"
        'GroupACheckBox1
        Me.GroupACheckBox1.Location = New System.Drawing.Point(614, 144)
        Me.GroupACheckBox1.Name = "GroupACheckBox1"
        Me.GroupACheckBox1.Text = "Zeile 1"
        'GroupACheckBox2
        Me.GroupACheckBox2.Location = New System.Drawing.Point(697, 144)
        Me.GroupACheckBox2.Name = "GroupACheckBox2"
        Me.GroupACheckBox2.Text = "Zeile 2"
        'GroupACheckBox3
        Me.GroupACheckBox3.Location = New System.Drawing.Point(780, 144)
        Me.GroupACheckBox3.Name = "GroupACheckBox3"
        Me.GroupACheckBox3.Text = "Zeile 3"
        'GroupACheckBox4
        Me.GroupACheckBox4.Location = New System.Drawing.Point(6, 172)
        Me.GroupACheckBox4.Name = "GroupACheckBox4"
        Me.GroupACheckBox4.Text = "Zeile 4"
        'GroupACheckBox5
        Me.GroupACheckBox5.Location = New System.Drawing.Point(89, 172)
        Me.GroupACheckBox5.Name = "GroupACheckBox5"
        Me.GroupACheckBox5.Text = "Zeile 5"
        'dvabs1pb
        Me.dvabs1pb.Location = New System.Drawing.Point(172, 172)
        Me.dvabs1pb.Name = "dvabs1pb"
        Me.dvabs1pb.Size = New System.Drawing.Size(240, 170)
        'dvabs2pb
        Me.dvabs2pb.Location = New System.Drawing.Point(418, 172)
        Me.dvabs2pb.Name = "dvabs2pb"
        Me.dvabs2pb.Size = New System.Drawing.Size(240, 170)
        'GroupACheckBox6
        Me.GroupACheckBox6.Location = New System.Drawing.Point(664, 172)
        Me.GroupACheckBox6.Name = "GroupACheckBox6"
        Me.GroupACheckBox6.Text = "Zeile 6"
        Me.dvpage4.ResumeLayout(False)
        Me.dvpage4.PerformLayout()
    End Sub

    Private Sub InitializeDetailPage()
        Me.DetailPage.SuspendLayout()
        'DetailPage
        Me.DetailPage.Controls.Add(Me.diagazbalken1lab)
        Me.DetailPage.Controls.Add(Me.KryptonLabel279)
        Me.DetailPage.Controls.Add(Me.diagazschriftlab)
        Me.DetailPage.Controls.Add(Me.diagazhintergrundlab)
        Me.DetailPage.Controls.Add(Me.diagazbalken2lab)
        Me.DetailPage.Controls.Add(Me.KryptonLabel286)
        Me.DetailPage.Controls.Add(Me.diagazdiagbox)
        Me.DetailPage.Controls.Add(Me.diagazdruckenbutton)
        Me.DetailPage.Controls.Add(Me.diagazjahrradio)
        Me.DetailPage.Controls.Add(Me.diagazmonatradio)
        Me.DetailPage.Controls.Add(Me.KryptonLabel287)
        Me.DetailPage.Controls.Add(Me.diagazbispicker)
        Me.DetailPage.Controls.Add(Me.KryptonLabel288)
        Me.DetailPage.Controls.Add(Me.diagazvonpicker)
        Me.DetailPage.Controls.Add(Me.diagazwertecb)
        Me.DetailPage.Controls.Add(Me.DiagramCheckBox01)
        Me.DetailPage.Controls.Add(Me.DiagramCheckBox02)
        Me.DetailPage.Controls.Add(Me.DiagramAverageCheckBox)
        Me.DetailPage.Name = "DetailPage"
        Me.DetailPage.Text = "Abonnements"
        'diagazbalken1lab
        Me.diagazbalken1lab.Location = New System.Drawing.Point(6, 6)
        Me.diagazbalken1lab.Name = "diagazbalken1lab"
        Me.diagazbalken1lab.Size = New System.Drawing.Size(90, 20)
        Me.diagazbalken1lab.Text = "Balken 1"
        'KryptonLabel279
        Me.KryptonLabel279.Location = New System.Drawing.Point(102, 6)
        Me.KryptonLabel279.Name = "KryptonLabel279"
        Me.KryptonLabel279.AutoSize = False
        Me.KryptonLabel279.Size = New System.Drawing.Size(220, 20)
        'diagazschriftlab
        Me.diagazschriftlab.Location = New System.Drawing.Point(328, 6)
        Me.diagazschriftlab.Name = "diagazschriftlab"
        Me.diagazschriftlab.Size = New System.Drawing.Size(90, 20)
        Me.diagazschriftlab.Text = "Schrift"
        'diagazhintergrundlab
        Me.diagazhintergrundlab.Location = New System.Drawing.Point(424, 6)
        Me.diagazhintergrundlab.Name = "diagazhintergrundlab"
        Me.diagazhintergrundlab.Size = New System.Drawing.Size(90, 20)
        Me.diagazhintergrundlab.Text = "Hintergrund"
        'diagazbalken2lab
        Me.diagazbalken2lab.Location = New System.Drawing.Point(520, 6)
        Me.diagazbalken2lab.Name = "diagazbalken2lab"
        Me.diagazbalken2lab.Size = New System.Drawing.Size(90, 20)
        Me.diagazbalken2lab.Text = "Balken 2"
        'KryptonLabel286
        Me.KryptonLabel286.Location = New System.Drawing.Point(616, 6)
        Me.KryptonLabel286.Name = "KryptonLabel286"
        Me.KryptonLabel286.AutoSize = False
        Me.KryptonLabel286.Size = New System.Drawing.Size(220, 20)
        'diagazdiagbox
        Me.diagazdiagbox.Location = New System.Drawing.Point(6, 32)
        Me.diagazdiagbox.Name = "diagazdiagbox"
        Me.diagazdiagbox.Size = New System.Drawing.Size(640, 300)
        'diagazdruckenbutton
        Me.diagazdruckenbutton.Location = New System.Drawing.Point(652, 32)
        Me.diagazdruckenbutton.Name = "diagazdruckenbutton"
        Me.diagazdruckenbutton.Size = New System.Drawing.Size(80, 26)
        Me.diagazdruckenbutton.Text = "Drucken"
        'diagazjahrradio
        Me.diagazjahrradio.Location = New System.Drawing.Point(738, 32)
        Me.diagazjahrradio.Name = "diagazjahrradio"
        Me.diagazjahrradio.AutoSize = False
        Me.diagazjahrradio.Size = New System.Drawing.Size(56, 22)
        Me.diagazjahrradio.Text = "Jahr"
        'diagazmonatradio
        Me.diagazmonatradio.Location = New System.Drawing.Point(800, 32)
        Me.diagazmonatradio.Name = "diagazmonatradio"
        Me.diagazmonatradio.AutoSize = False
        Me.diagazmonatradio.Size = New System.Drawing.Size(63, 22)
        Me.diagazmonatradio.Text = "Monat"
        'KryptonLabel287
        Me.KryptonLabel287.Location = New System.Drawing.Point(6, 341)
        Me.KryptonLabel287.Name = "KryptonLabel287"
        Me.KryptonLabel287.Text = "bis"
        'diagazbispicker
        Me.diagazbispicker.Location = New System.Drawing.Point(37, 338)
        Me.diagazbispicker.Name = "diagazbispicker"
        Me.diagazbispicker.Size = New System.Drawing.Size(140, 20)
        'KryptonLabel288
        Me.KryptonLabel288.Location = New System.Drawing.Point(183, 341)
        Me.KryptonLabel288.Name = "KryptonLabel288"
        Me.KryptonLabel288.Text = "von"
        'diagazvonpicker
        Me.diagazvonpicker.Location = New System.Drawing.Point(214, 338)
        Me.diagazvonpicker.Name = "diagazvonpicker"
        Me.diagazvonpicker.Size = New System.Drawing.Size(140, 20)
        'diagazwertecb
        Me.diagazwertecb.Location = New System.Drawing.Point(360, 338)
        Me.diagazwertecb.Name = "diagazwertecb"
        Me.diagazwertecb.Text = "Werte"
        'DiagramCheckBox01
        Me.DiagramCheckBox01.Location = New System.Drawing.Point(429, 338)
        Me.DiagramCheckBox01.Name = "DiagramCheckBox01"
        Me.DiagramCheckBox01.Text = "Monat 1"
        'DiagramCheckBox02
        Me.DiagramCheckBox02.Location = New System.Drawing.Point(512, 338)
        Me.DiagramCheckBox02.Name = "DiagramCheckBox02"
        Me.DiagramCheckBox02.Text = "Monat 2"
        'DiagramAverageCheckBox
        Me.DiagramAverageCheckBox.Location = New System.Drawing.Point(595, 338)
        Me.DiagramAverageCheckBox.Name = "DiagramAverageCheckBox"
        Me.DiagramAverageCheckBox.Text = "Durchschnitt"
        Me.DetailPage.ResumeLayout(False)
        Me.DetailPage.PerformLayout()
    End Sub
End Class
