Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents MeasureTextBox6 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents MeasureTextBox2 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents MeasureTextBox1 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents MeasureTextBox7 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Public WithEvents MeasureCheckBox1 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonLabel311 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents MeasureCheckBox6 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents MeasureCheckBox2 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents MeasureSeries1Picture As System.Windows.Forms.PictureBox
    Friend WithEvents dvrglabel13 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents RangeTextBox13 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents RangeCheckBox13 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonLabel269 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvagvlabel6 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvagvlabel5 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvagvlabel4 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvagvlabel1 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvagvlabel2 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvagvlabel3 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents AverageTextBox3 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents AverageTextBox6 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents AverageTextBox5 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents AverageTextBox4 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents AverageTextBox2 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents AverageTextBox1 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents AverageTextBox7 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents AverageCheckBox1 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonLabel290 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents AverageCheckBox6 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents AverageCheckBox5 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents AverageCheckBox4 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents AverageCheckBox3 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents AverageCheckBox2 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents dvagvspeichernbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents AverageSeries1Picture As System.Windows.Forms.PictureBox
    Friend WithEvents DetailPage03 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents DiagramCheckBox02 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents DiagramCheckBox01 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents DiagramAverageCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents DiagramValuesCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonLabel270 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents DiagramBreedingCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents DiagramCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents KryptonLabel271 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents diagbkhintergrundlab As System.Windows.Forms.Label
    Friend WithEvents diagbkbalken1lab As System.Windows.Forms.Label
    Friend WithEvents KryptonLabel280 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents DiagramPicture As System.Windows.Forms.PictureBox
    Friend WithEvents diagbkdruckenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonLabel281 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents diagbkbispicker As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents KryptonLabel289 As ComponentFactory.Krypton.Toolkit.KryptonLabel

    Private Sub InitializeDvpage3()
        Me.dvpage3.SuspendLayout()
        'dvpage3
        Me.dvpage3.Controls.Add(Me.dvagvlabel1)
        Me.dvpage3.Controls.Add(Me.dvagvlabel2)
        Me.dvpage3.Controls.Add(Me.dvagvlabel3)
        Me.dvpage3.Controls.Add(Me.dvagvlabel4)
        Me.dvpage3.Controls.Add(Me.dvagvlabel5)
        Me.dvpage3.Controls.Add(Me.dvagvlabel6)
        Me.dvpage3.Controls.Add(Me.AverageTextBox1)
        Me.dvpage3.Controls.Add(Me.AverageTextBox2)
        Me.dvpage3.Controls.Add(Me.AverageTextBox3)
        Me.dvpage3.Controls.Add(Me.AverageTextBox4)
        Me.dvpage3.Controls.Add(Me.AverageTextBox5)
        Me.dvpage3.Controls.Add(Me.AverageTextBox6)
        Me.dvpage3.Controls.Add(Me.AverageTextBox7)
        Me.dvpage3.Controls.Add(Me.AverageCheckBox1)
        Me.dvpage3.Controls.Add(Me.KryptonLabel290)
        Me.dvpage3.Controls.Add(Me.AverageCheckBox2)
        Me.dvpage3.Controls.Add(Me.AverageCheckBox3)
        Me.dvpage3.Controls.Add(Me.AverageCheckBox4)
        Me.dvpage3.Controls.Add(Me.AverageCheckBox5)
        Me.dvpage3.Controls.Add(Me.AverageCheckBox6)
        Me.dvpage3.Controls.Add(Me.dvagvspeichernbutton)
        Me.dvpage3.Controls.Add(Me.AverageSeries1Picture)
        Me.dvpage3.Name = "dvpage3"
        Me.dvpage3.Text = "Vertragsangebot"
        'dvagvlabel1
        Me.dvagvlabel1.Location = New System.Drawing.Point(6, 6)
        Me.dvagvlabel1.Name = "dvagvlabel1"
        Me.dvagvlabel1.Text = "Zeile 1"
        'dvagvlabel2
        Me.dvagvlabel2.Location = New System.Drawing.Point(67, 6)
        Me.dvagvlabel2.Name = "dvagvlabel2"
        Me.dvagvlabel2.Text = "Zeile 2"
        'dvagvlabel3
        Me.dvagvlabel3.Location = New System.Drawing.Point(128, 6)
        Me.dvagvlabel3.Name = "dvagvlabel3"
        Me.dvagvlabel3.Text = "Zeile 3"
        'dvagvlabel4
        Me.dvagvlabel4.Location = New System.Drawing.Point(189, 6)
        Me.dvagvlabel4.Name = "dvagvlabel4"
        Me.dvagvlabel4.Text = "Zeile 4"
        'dvagvlabel5
        Me.dvagvlabel5.Location = New System.Drawing.Point(250, 6)
        Me.dvagvlabel5.Name = "dvagvlabel5"
        Me.dvagvlabel5.Text = "Zeile 5"
        'dvagvlabel6
        Me.dvagvlabel6.Location = New System.Drawing.Point(311, 6)
        Me.dvagvlabel6.Name = "dvagvlabel6"
        Me.dvagvlabel6.Text = "Zeile 6"
        'AverageTextBox1
        Me.AverageTextBox1.Location = New System.Drawing.Point(410, 6)
        Me.AverageTextBox1.Name = "AverageTextBox1"
        Me.AverageTextBox1.Size = New System.Drawing.Size(260, 20)
        'AverageTextBox2
        Me.AverageTextBox2.Location = New System.Drawing.Point(44, 32)
        Me.AverageTextBox2.Name = "AverageTextBox2"
        Me.AverageTextBox2.Size = New System.Drawing.Size(260, 20)
        'AverageTextBox3
        Me.AverageTextBox3.Location = New System.Drawing.Point(348, 32)
        Me.AverageTextBox3.Name = "AverageTextBox3"
        Me.AverageTextBox3.Size = New System.Drawing.Size(260, 20)
        'AverageTextBox4
        Me.AverageTextBox4.Location = New System.Drawing.Point(652, 32)
        Me.AverageTextBox4.Name = "AverageTextBox4"
        Me.AverageTextBox4.Size = New System.Drawing.Size(260, 20)
        'AverageTextBox5
        Me.AverageTextBox5.Location = New System.Drawing.Point(44, 58)
        Me.AverageTextBox5.Name = "AverageTextBox5"
        Me.AverageTextBox5.Size = New System.Drawing.Size(260, 20)
        'AverageTextBox6
        Me.AverageTextBox6.Location = New System.Drawing.Point(348, 58)
        Me.AverageTextBox6.Name = "AverageTextBox6"
        Me.AverageTextBox6.Size = New System.Drawing.Size(260, 20)
        'AverageTextBox7
        Me.AverageTextBox7.Location = New System.Drawing.Point(44, 86)
        Me.AverageTextBox7.Name = "AverageTextBox7"
        Me.AverageTextBox7.Size = New System.Drawing.Size(260, 20)
        'AverageCheckBox1
        Me.AverageCheckBox1.Location = New System.Drawing.Point(614, 58)
        Me.AverageCheckBox1.Name = "AverageCheckBox1"
        Me.AverageCheckBox1.Text = "Zeile 1"
        'KryptonLabel290
        Me.KryptonLabel290.Location = New System.Drawing.Point(6, 89)
        Me.KryptonLabel290.Name = "KryptonLabel290"
        Me.KryptonLabel290.Text = "Text"
        'AverageCheckBox2
        Me.AverageCheckBox2.Location = New System.Drawing.Point(310, 86)
        Me.AverageCheckBox2.Name = "AverageCheckBox2"
        Me.AverageCheckBox2.Text = "Zeile 2"
        'AverageCheckBox3
        Me.AverageCheckBox3.Location = New System.Drawing.Point(393, 86)
        Me.AverageCheckBox3.Name = "AverageCheckBox3"
        Me.AverageCheckBox3.Text = "Zeile 3"
        'AverageCheckBox4
        Me.AverageCheckBox4.Location = New System.Drawing.Point(476, 86)
        Me.AverageCheckBox4.Name = "AverageCheckBox4"
        Me.AverageCheckBox4.Text = "Zeile 4"
        'AverageCheckBox5
        Me.AverageCheckBox5.Location = New System.Drawing.Point(559, 86)
        Me.AverageCheckBox5.Name = "AverageCheckBox5"
        Me.AverageCheckBox5.Text = "Zeile 5"
        'AverageCheckBox6
        Me.AverageCheckBox6.Location = New System.Drawing.Point(642, 86)
        Me.AverageCheckBox6.Name = "AverageCheckBox6"
        Me.AverageCheckBox6.Text = "Zeile 6"
        'dvagvspeichernbutton
        Me.dvagvspeichernbutton.Location = New System.Drawing.Point(725, 86)
        Me.dvagvspeichernbutton.Name = "dvagvspeichernbutton"
        Me.dvagvspeichernbutton.Size = New System.Drawing.Size(89, 26)
        Me.dvagvspeichernbutton.Text = "Speichern"
        'AverageSeries1Picture
        Me.AverageSeries1Picture.Location = New System.Drawing.Point(6, 118)
        Me.AverageSeries1Picture.Name = "AverageSeries1Picture"
        Me.AverageSeries1Picture.Size = New System.Drawing.Size(240, 170)
        Me.dvpage3.ResumeLayout(False)
        Me.dvpage3.PerformLayout()
    End Sub

    Private Sub InitializeDvpage7()
        Me.dvpage7.SuspendLayout()
        'dvpage7
        Me.dvpage7.Controls.Add(Me.dvmspeichernbutton)
        Me.dvpage7.Controls.Add(Me.dvmlabel1)
        Me.dvpage7.Controls.Add(Me.dvmlabel2)
        Me.dvpage7.Controls.Add(Me.dvmlabel6)
        Me.dvpage7.Controls.Add(Me.dvmlabel7)
        Me.dvpage7.Controls.Add(Me.MeasureTextBox1)
        Me.dvpage7.Controls.Add(Me.MeasureTextBox2)
        Me.dvpage7.Controls.Add(Me.MeasureTextBox6)
        Me.dvpage7.Controls.Add(Me.MeasureTextBox7)
        Me.dvpage7.Controls.Add(Me.MeasureCheckBox1)
        Me.dvpage7.Controls.Add(Me.KryptonLabel311)
        Me.dvpage7.Controls.Add(Me.MeasureCheckBox2)
        Me.dvpage7.Controls.Add(Me.MeasureCheckBox6)
        Me.dvpage7.Controls.Add(Me.MeasureSeries1Picture)
        Me.dvpage7.Name = "dvpage7"
        Me.dvpage7.Text = "Mahnung"
        'dvmspeichernbutton
        Me.dvmspeichernbutton.Location = New System.Drawing.Point(6, 6)
        Me.dvmspeichernbutton.Name = "dvmspeichernbutton"
        Me.dvmspeichernbutton.Size = New System.Drawing.Size(89, 26)
        Me.dvmspeichernbutton.Text = "Speichern"
        'dvmlabel1
        Me.dvmlabel1.Location = New System.Drawing.Point(101, 6)
        Me.dvmlabel1.Name = "dvmlabel1"
        Me.dvmlabel1.Text = "Zeile 1"
        'dvmlabel2
        Me.dvmlabel2.Location = New System.Drawing.Point(162, 6)
        Me.dvmlabel2.Name = "dvmlabel2"
        Me.dvmlabel2.Text = "Zeile 2"
        'dvmlabel6
        Me.dvmlabel6.Location = New System.Drawing.Point(223, 6)
        Me.dvmlabel6.Name = "dvmlabel6"
        Me.dvmlabel6.Text = "Zeile 6"
        'dvmlabel7
        Me.dvmlabel7.Location = New System.Drawing.Point(284, 6)
        Me.dvmlabel7.Name = "dvmlabel7"
        Me.dvmlabel7.Text = "Zeile 7"
        'MeasureTextBox1
        Me.MeasureTextBox1.Location = New System.Drawing.Point(383, 6)
        Me.MeasureTextBox1.Name = "MeasureTextBox1"
        Me.MeasureTextBox1.Size = New System.Drawing.Size(260, 20)
        'MeasureTextBox2
        Me.MeasureTextBox2.Location = New System.Drawing.Point(44, 38)
        Me.MeasureTextBox2.Name = "MeasureTextBox2"
        Me.MeasureTextBox2.Size = New System.Drawing.Size(260, 20)
        'MeasureTextBox6
        Me.MeasureTextBox6.Location = New System.Drawing.Point(348, 38)
        Me.MeasureTextBox6.Name = "MeasureTextBox6"
        Me.MeasureTextBox6.Size = New System.Drawing.Size(260, 20)
        'MeasureTextBox7
        Me.MeasureTextBox7.Location = New System.Drawing.Point(44, 66)
        Me.MeasureTextBox7.Name = "MeasureTextBox7"
        Me.MeasureTextBox7.Size = New System.Drawing.Size(260, 20)
        'MeasureCheckBox1
        Me.MeasureCheckBox1.Location = New System.Drawing.Point(614, 38)
        Me.MeasureCheckBox1.Name = "MeasureCheckBox1"
        Me.MeasureCheckBox1.Text = "Zeile 1"
        'KryptonLabel311
        Me.KryptonLabel311.Location = New System.Drawing.Point(6, 69)
        Me.KryptonLabel311.Name = "KryptonLabel311"
        Me.KryptonLabel311.Text = "Text"
        'MeasureCheckBox2
        Me.MeasureCheckBox2.Location = New System.Drawing.Point(310, 66)
        Me.MeasureCheckBox2.Name = "MeasureCheckBox2"
        Me.MeasureCheckBox2.Text = "Zeile 2"
        'MeasureCheckBox6
        Me.MeasureCheckBox6.Location = New System.Drawing.Point(393, 66)
        Me.MeasureCheckBox6.Name = "MeasureCheckBox6"
        Me.MeasureCheckBox6.Text = "Zeile 6"
        'MeasureSeries1Picture
        Me.MeasureSeries1Picture.Location = New System.Drawing.Point(476, 66)
        Me.MeasureSeries1Picture.Name = "MeasureSeries1Picture"
        Me.MeasureSeries1Picture.Size = New System.Drawing.Size(240, 170)
        Me.dvpage7.ResumeLayout(False)
        Me.dvpage7.PerformLayout()
    End Sub

    Private Sub InitializeDetailPage03()
        Me.DetailPage03.SuspendLayout()
        'DetailPage03
        Me.DetailPage03.Controls.Add(Me.DiagramValuesCheckBox)
        Me.DetailPage03.Controls.Add(Me.DiagramBreedingCheckBox)
        Me.DetailPage03.Controls.Add(Me.DiagramCaptionLabel)
        Me.DetailPage03.Controls.Add(Me.diagbkhintergrundlab)
        Me.DetailPage03.Controls.Add(Me.diagbkbalken1lab)
        Me.DetailPage03.Controls.Add(Me.DiagramPicture)
        Me.DetailPage03.Controls.Add(Me.diagbkdruckenbutton)
        Me.DetailPage03.Controls.Add(Me.KryptonLabel281)
        Me.DetailPage03.Controls.Add(Me.diagbkbispicker)
        Me.DetailPage03.Controls.Add(Me.KryptonLabel289)
        Me.DetailPage03.Controls.Add(Me.diagbkvonpicker)
        Me.DetailPage03.Controls.Add(Me.KryptonLabel271)
        Me.DetailPage03.Controls.Add(Me.CountComboBox)
        Me.DetailPage03.Controls.Add(Me.diagbklegendecb)
        Me.DetailPage03.Name = "DetailPage03"
        Me.DetailPage03.Text = "Beste Kunden"
        'DiagramValuesCheckBox
        Me.DiagramValuesCheckBox.Location = New System.Drawing.Point(6, 6)
        Me.DiagramValuesCheckBox.Name = "DiagramValuesCheckBox"
        Me.DiagramValuesCheckBox.Text = "Werte"
        'DiagramBreedingCheckBox
        Me.DiagramBreedingCheckBox.Location = New System.Drawing.Point(75, 6)
        Me.DiagramBreedingCheckBox.Name = "DiagramBreedingCheckBox"
        Me.DiagramBreedingCheckBox.Text = "Zucht"
        'DiagramCaptionLabel
        Me.DiagramCaptionLabel.Location = New System.Drawing.Point(144, 6)
        Me.DiagramCaptionLabel.Name = "DiagramCaptionLabel"
        Me.DiagramCaptionLabel.Size = New System.Drawing.Size(90, 20)
        Me.DiagramCaptionLabel.Text = "Schrift"
        'diagbkhintergrundlab
        Me.diagbkhintergrundlab.Location = New System.Drawing.Point(240, 6)
        Me.diagbkhintergrundlab.Name = "diagbkhintergrundlab"
        Me.diagbkhintergrundlab.Size = New System.Drawing.Size(90, 20)
        Me.diagbkhintergrundlab.Text = "Hintergrund"
        'diagbkbalken1lab
        Me.diagbkbalken1lab.Location = New System.Drawing.Point(336, 6)
        Me.diagbkbalken1lab.Name = "diagbkbalken1lab"
        Me.diagbkbalken1lab.Size = New System.Drawing.Size(90, 20)
        Me.diagbkbalken1lab.Text = "Balken 1"
        'DiagramPicture
        Me.DiagramPicture.Location = New System.Drawing.Point(6, 34)
        Me.DiagramPicture.Name = "DiagramPicture"
        Me.DiagramPicture.Size = New System.Drawing.Size(640, 300)
        'diagbkdruckenbutton
        Me.diagbkdruckenbutton.Location = New System.Drawing.Point(652, 34)
        Me.diagbkdruckenbutton.Name = "diagbkdruckenbutton"
        Me.diagbkdruckenbutton.Size = New System.Drawing.Size(80, 26)
        Me.diagbkdruckenbutton.Text = "Drucken"
        'KryptonLabel281
        Me.KryptonLabel281.Location = New System.Drawing.Point(738, 37)
        Me.KryptonLabel281.Name = "KryptonLabel281"
        Me.KryptonLabel281.Text = "bis"
        'diagbkbispicker
        Me.diagbkbispicker.Location = New System.Drawing.Point(790, 34)
        Me.diagbkbispicker.Name = "diagbkbispicker"
        Me.diagbkbispicker.Size = New System.Drawing.Size(140, 20)
        'KryptonLabel289
        Me.KryptonLabel289.Location = New System.Drawing.Point(6, 343)
        Me.KryptonLabel289.Name = "KryptonLabel289"
        Me.KryptonLabel289.Text = "von"
        'diagbkvonpicker
        Me.diagbkvonpicker.Location = New System.Drawing.Point(58, 340)
        Me.diagbkvonpicker.Name = "diagbkvonpicker"
        Me.diagbkvonpicker.Size = New System.Drawing.Size(140, 20)
        'KryptonLabel271
        Me.KryptonLabel271.Location = New System.Drawing.Point(204, 343)
        Me.KryptonLabel271.Name = "KryptonLabel271"
        Me.KryptonLabel271.Text = "Anzahl"
        'CountComboBox
        Me.CountComboBox.Location = New System.Drawing.Point(256, 340)
        Me.CountComboBox.Name = "CountComboBox"
        Me.CountComboBox.Size = New System.Drawing.Size(170, 21)
        Me.CountComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CountComboBox.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50"})
        'diagbklegendecb
        Me.diagbklegendecb.Location = New System.Drawing.Point(432, 340)
        Me.diagbklegendecb.Name = "diagbklegendecb"
        Me.diagbklegendecb.Text = "Legende"
        Me.DetailPage03.ResumeLayout(False)
        Me.DetailPage03.PerformLayout()
    End Sub
End Class
