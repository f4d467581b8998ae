Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents dvpage6 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents dvpage7 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents druvo_etiketten_bgpb As System.Windows.Forms.PictureBox
    Friend WithEvents druvo_etiketten_speicherbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents druvo_etiketten_tba As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel260 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel261 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents druvo_etiketten_tbf As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel262 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel263 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents druvo_etiketten_tbe As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel254 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel257 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents druvo_etiketten_tbd As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel258 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel259 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents druvo_etiketten_tbc As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel252 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel253 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents druvo_etiketten_tbb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel251 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel250 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents druvo_etiketten_liniecb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents druvo_etiketten_absendercb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents diagsrbalken2lab As System.Windows.Forms.Label
    Friend WithEvents KryptonLabel264 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvagks1pb As System.Windows.Forms.PictureBox
    Friend WithEvents KryptonLabel266 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel265 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvagks2pb As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBoxSix As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents CheckBoxFive As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents CheckBoxFour As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents CheckBoxThree As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents CheckBoxTwo As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents CheckBoxOne As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonLabel268 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel267 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents TextBoxThree As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents TextBoxEight As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents TextBoxSix As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents TextBoxFive As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents TextBoxFour As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents TextBoxTwo As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents TextBoxOne As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents TextBoxSeven As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents dvagklabel8 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvagklabel7 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvagklabel6 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvagklabel5 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvagklabel4 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvagklabel1 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvagklabel2 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents dvagklabel3 As ComponentFactory.Krypton.Toolkit.KryptonLabel

    Private Sub InitializeDvpage1()
        Me.dvpage1.SuspendLayout()
        'dvpage1
        Me.dvpage1.Controls.Add(Me.druvo_etiketten_bgpb)
        Me.dvpage1.Controls.Add(Me.druvo_etiketten_speicherbutton)
        Me.dvpage1.Controls.Add(Me.druvo_etiketten_tba)
        Me.dvpage1.Controls.Add(Me.KryptonLabel260)
        Me.dvpage1.Controls.Add(Me.KryptonLabel261)
        Me.dvpage1.Controls.Add(Me.druvo_etiketten_tbf)
        Me.dvpage1.Controls.Add(Me.KryptonLabel262)
        Me.dvpage1.Controls.Add(Me.druvo_etiketten_tbe)
        Me.dvpage1.Controls.Add(Me.KryptonLabel254)
        Me.dvpage1.Controls.Add(Me.druvo_etiketten_tbd)
        Me.dvpage1.Controls.Add(Me.KryptonLabel258)
        Me.dvpage1.Controls.Add(Me.druvo_etiketten_tbc)
        Me.dvpage1.Controls.Add(Me.KryptonLabel252)
        Me.dvpage1.Controls.Add(Me.druvo_etiketten_tbb)
        Me.dvpage1.Controls.Add(Me.druvo_etiketten_liniecb)
        Me.dvpage1.Controls.Add(Me.druvo_etiketten_absendercb)
        Me.dvpage1.Name = "dvpage1"
        Me.dvpage1.Text = "Etiketten"
        'druvo_etiketten_bgpb
        Me.druvo_etiketten_bgpb.Location = New System.Drawing.Point(6, 6)
        Me.druvo_etiketten_bgpb.Name = "druvo_etiketten_bgpb"
        Me.druvo_etiketten_bgpb.Size = New System.Drawing.Size(240, 170)
        Me.druvo_etiketten_bgpb.Image = Global.App.Resources.Resources2.druvo_etiketten
        'druvo_etiketten_speicherbutton
        Me.druvo_etiketten_speicherbutton.Location = New System.Drawing.Point(252, 6)
        Me.druvo_etiketten_speicherbutton.Name = "druvo_etiketten_speicherbutton"
        Me.druvo_etiketten_speicherbutton.Size = New System.Drawing.Size(89, 26)
        Me.druvo_etiketten_speicherbutton.Text = "Speichern"
        'druvo_etiketten_tba
        Me.druvo_etiketten_tba.Location = New System.Drawing.Point(399, 6)
        Me.druvo_etiketten_tba.Name = "druvo_etiketten_tba"
        Me.druvo_etiketten_tba.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel260
        Me.KryptonLabel260.Location = New System.Drawing.Point(347, 9)
        Me.KryptonLabel260.Name = "KryptonLabel260"
        Me.KryptonLabel260.Text = "Feld A"
        'KryptonLabel261
        Me.KryptonLabel261.Location = New System.Drawing.Point(565, 9)
        Me.KryptonLabel261.Name = "KryptonLabel261"
        Me.KryptonLabel261.Text = "Feld F"
        'druvo_etiketten_tbf
        Me.druvo_etiketten_tbf.Location = New System.Drawing.Point(617, 6)
        Me.druvo_etiketten_tbf.Name = "druvo_etiketten_tbf"
        Me.druvo_etiketten_tbf.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel262
        Me.KryptonLabel262.Location = New System.Drawing.Point(6, 185)
        Me.KryptonLabel262.Name = "KryptonLabel262"
        Me.KryptonLabel262.Text = "Feld E"
        'druvo_etiketten_tbe
        Me.druvo_etiketten_tbe.Location = New System.Drawing.Point(58, 182)
        Me.druvo_etiketten_tbe.Name = "druvo_etiketten_tbe"
        Me.druvo_etiketten_tbe.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel254
        Me.KryptonLabel254.Location = New System.Drawing.Point(224, 185)
        Me.KryptonLabel254.Name = "KryptonLabel254"
        Me.KryptonLabel254.Text = "Feld D"
        'druvo_etiketten_tbd
        Me.druvo_etiketten_tbd.Location = New System.Drawing.Point(276, 182)
        Me.druvo_etiketten_tbd.Name = "druvo_etiketten_tbd"
        Me.druvo_etiketten_tbd.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel258
        Me.KryptonLabel258.Location = New System.Drawing.Point(442, 185)
        Me.KryptonLabel258.Name = "KryptonLabel258"
        Me.KryptonLabel258.Text = "Feld C"
        'druvo_etiketten_tbc
        Me.druvo_etiketten_tbc.Location = New System.Drawing.Point(494, 182)
        Me.druvo_etiketten_tbc.Name = "druvo_etiketten_tbc"
        Me.druvo_etiketten_tbc.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel252
        Me.KryptonLabel252.Location = New System.Drawing.Point(660, 185)
        Me.KryptonLabel252.Name = "KryptonLabel252"
        Me.KryptonLabel252.Text = "Feld B"
        'druvo_etiketten_tbb
        Me.druvo_etiketten_tbb.Location = New System.Drawing.Point(712, 182)
        Me.druvo_etiketten_tbb.Name = "druvo_etiketten_tbb"
        Me.druvo_etiketten_tbb.Size = New System.Drawing.Size(160, 20)
        'druvo_etiketten_liniecb
        Me.druvo_etiketten_liniecb.Location = New System.Drawing.Point(6, 208)
        Me.druvo_etiketten_liniecb.Name = "druvo_etiketten_liniecb"
        Me.druvo_etiketten_liniecb.Text = "Linie"
        'druvo_etiketten_absendercb
        Me.druvo_etiketten_absendercb.Location = New System.Drawing.Point(75, 208)
        Me.druvo_etiketten_absendercb.Name = "druvo_etiketten_absendercb"
        Me.druvo_etiketten_absendercb.Text = "Absender"
        Me.dvpage1.ResumeLayout(False)
        Me.dvpage1.PerformLayout()
    End Sub

    Private Sub InitializeDvpage2()
        Me.dvpage2.SuspendLayout()
        'dvpage2
        Me.dvpage2.Controls.Add(Me.dvagks1pb)
        Me.dvpage2.Controls.Add(Me.dvagks2pb)
        Me.dvpage2.Controls.Add(Me.CheckBoxSix)
        Me.dvpage2.Controls.Add(Me.CheckBoxFive)
        Me.dvpage2.Controls.Add(Me.CheckBoxFour)
        Me.dvpage2.Controls.Add(Me.CheckBoxThree)
        Me.dvpage2.Controls.Add(Me.CheckBoxTwo)
        Me.dvpage2.Controls.Add(Me.CheckBoxOne)
        Me.dvpage2.Controls.Add(Me.KryptonLabel268)
        Me.dvpage2.Controls.Add(Me.KryptonLabel267)
        Me.dvpage2.Controls.Add(Me.TextBoxThree)
        Me.dvpage2.Controls.Add(Me.TextBoxEight)
        Me.dvpage2.Controls.Add(Me.KryptonLabel125)
        Me.dvpage2.Controls.Add(Me.TextBoxSix)
        Me.dvpage2.Controls.Add(Me.KryptonLabel263)
        Me.dvpage2.Controls.Add(Me.TextBoxFive)
        Me.dvpage2.Controls.Add(Me.KryptonLabel257)
        Me.dvpage2.Controls.Add(Me.TextBoxFour)
        Me.dvpage2.Controls.Add(Me.KryptonLabel259)
        Me.dvpage2.Controls.Add(Me.TextBoxTwo)
        Me.dvpage2.Controls.Add(Me.KryptonLabel253)
        Me.dvpage2.Controls.Add(Me.TextBoxOne)
        Me.dvpage2.Controls.Add(Me.KryptonLabel251)
        Me.dvpage2.Controls.Add(Me.TextBoxSeven)
        Me.dvpage2.Controls.Add(Me.dvagklabel1)
        Me.dvpage2.Controls.Add(Me.dvagklabel2)
        Me.dvpage2.Controls.Add(Me.dvagklabel3)
        Me.dvpage2.Controls.Add(Me.dvagklabel4)
        Me.dvpage2.Controls.Add(Me.dvagklabel5)
        Me.dvpage2.Controls.Add(Me.dvagklabel6)
        Me.dvpage2.Controls.Add(Me.dvagklabel7)
        Me.dvpage2.Controls.Add(Me.dvagklabel8)
        Me.dvpage2.Controls.Add(Me.dvagklabel9)
        Me.dvpage2.Controls.Add(Me.dvagklabel10)
        Me.dvpage2.Controls.Add(Me.dvagklabel11)
        Me.dvpage2.Controls.Add(Me.dvagklabel12)
        Me.dvpage2.Controls.Add(Me.KryptonLabel250)
        Me.dvpage2.Controls.Add(Me.InputTextBox9)
        Me.dvpage2.Controls.Add(Me.KryptonLabel266)
        Me.dvpage2.Controls.Add(Me.InputTextBox10)
        Me.dvpage2.Controls.Add(Me.InputTextBox11)
        Me.dvpage2.Controls.Add(Me.InputTextBox12)
        Me.dvpage2.Controls.Add(Me.KryptonLabel282)
        Me.dvpage2.Controls.Add(Me.KryptonLabel283)
        Me.dvpage2.Controls.Add(Me.OptionCheckBox9)
        Me.dvpage2.Controls.Add(Me.OptionCheckBox10)
        Me.dvpage2.Controls.Add(Me.dvagkspeichernbutton)
        Me.dvpage2.Name = "dvpage2"
        Me.dvpage2.Text = "Angebot"
        'dvagks1pb
        Me.dvagks1pb.Location = New System.Drawing.Point(6, 6)
        Me.dvagks1pb.Name = "dvagks1pb"
        Me.dvagks1pb.Size = New System.Drawing.Size(240, 170)
        'dvagks2pb
        Me.dvagks2pb.Location = New System.Drawing.Point(252, 6)
        Me.dvagks2pb.Name = "dvagks2pb"
        Me.dvagks2pb.Size = New System.Drawing.Size(240, 170)
        'CheckBoxSix
        Me.CheckBoxSix.Location = New System.Drawing.Point(498, 6)
        Me.CheckBoxSix.Name = "CheckBoxSix"
        Me.CheckBoxSix.Text = "Zeile 6"
        'CheckBoxFive
        Me.CheckBoxFive.Location = New System.Drawing.Point(581, 6)
        Me.CheckBoxFive.Name = "CheckBoxFive"
        Me.CheckBoxFive.Text = "Zeile 5"
        'CheckBoxFour
        Me.CheckBoxFour.Location = New System.Drawing.Point(664, 6)
        Me.CheckBoxFour.Name = "CheckBoxFour"
        Me.CheckBoxFour.Text = "Zeile 4"
        'CheckBoxThree
        Me.CheckBoxThree.Location = New System.Drawing.Point(747, 6)
        Me.CheckBoxThree.Name = "CheckBoxThree"
        Me.CheckBoxThree.Text = "Zeile 3"
        'CheckBoxTwo
        Me.CheckBoxTwo.Location = New System.Drawing.Point(830, 6)
        Me.CheckBoxTwo.Name = "CheckBoxTwo"
        Me.CheckBoxTwo.Text = "Zeile 2"
        'CheckBoxOne
        Me.CheckBoxOne.Location = New System.Drawing.Point(6, 182)
        Me.CheckBoxOne.Name = "CheckBoxOne"
        Me.CheckBoxOne.Text = "Zeile 1"
        'KryptonLabel268
        Me.KryptonLabel268.Location = New System.Drawing.Point(89, 185)
        Me.KryptonLabel268.Name = "KryptonLabel268"
        Me.KryptonLabel268.Text = "Wert 3"
        'KryptonLabel267
        Me.KryptonLabel267.Location = New System.Drawing.Point(407, 185)
        Me.KryptonLabel267.Name = "KryptonLabel267"
        Me.KryptonLabel267.Text = "Wert 8"
        'TextBoxThree
        Me.TextBoxThree.Location = New System.Drawing.Point(141, 182)
        Me.TextBoxThree.Name = "TextBoxThree"
        Me.TextBoxThree.Size = New System.Drawing.Size(260, 20)
        'TextBoxEight
        Me.TextBoxEight.Location = New System.Drawing.Point(459, 182)
        Me.TextBoxEight.Name = "TextBoxEight"
        Me.TextBoxEight.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel125
        Me.KryptonLabel125.Location = New System.Drawing.Point(6, 213)
        Me.KryptonLabel125.Name = "KryptonLabel125"
        Me.KryptonLabel125.Text = "Wert 6"
        'TextBoxSix
        Me.TextBoxSix.Location = New System.Drawing.Point(58, 210)
        Me.TextBoxSix.Name = "TextBoxSix"
        Me.TextBoxSix.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel263
        Me.KryptonLabel263.Location = New System.Drawing.Point(324, 213)
        Me.KryptonLabel263.Name = "KryptonLabel263"
        Me.KryptonLabel263.Text = "Wert 5"
        'TextBoxFive
        Me.TextBoxFive.Location = New System.Drawing.Point(376, 210)
        Me.TextBoxFive.Name = "TextBoxFive"
        Me.TextBoxFive.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel257
        Me.KryptonLabel257.Location = New System.Drawing.Point(6, 239)
        Me.KryptonLabel257.Name = "KryptonLabel257"
        Me.KryptonLabel257.Text = "Wert 4"
        'TextBoxFour
        Me.TextBoxFour.Location = New System.Drawing.Point(58, 236)
        Me.TextBoxFour.Name = "TextBoxFour"
        Me.TextBoxFour.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel259
        Me.KryptonLabel259.Location = New System.Drawing.Point(324, 239)
        Me.KryptonLabel259.Name = "KryptonLabel259"
        Me.KryptonLabel259.Text = "Wert 2"
        'TextBoxTwo
        Me.TextBoxTwo.Location = New System.Drawing.Point(376, 236)
        Me.TextBoxTwo.Name = "TextBoxTwo"
        Me.TextBoxTwo.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel253
        Me.KryptonLabel253.Location = New System.Drawing.Point(6, 265)
        Me.KryptonLabel253.Name = "KryptonLabel253"
        Me.KryptonLabel253.Text = "Wert 1"
        'TextBoxOne
        Me.TextBoxOne.Location = New System.Drawing.Point(58, 262)
        Me.TextBoxOne.Name = "TextBoxOne"
        Me.TextBoxOne.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel251
        Me.KryptonLabel251.Location = New System.Drawing.Point(324, 265)
        Me.KryptonLabel251.Name = "KryptonLabel251"
        Me.KryptonLabel251.Text = "Wert 7"
        'TextBoxSeven
        Me.TextBoxSeven.Location = New System.Drawing.Point(376, 262)
        Me.TextBoxSeven.Name = "TextBoxSeven"
        Me.TextBoxSeven.Size = New System.Drawing.Size(260, 20)
        'dvagklabel1
        Me.dvagklabel1.Location = New System.Drawing.Point(642, 262)
        Me.dvagklabel1.Name = "dvagklabel1"
        Me.dvagklabel1.Text = "Zeile 1"
        'dvagklabel2
        Me.dvagklabel2.Location = New System.Drawing.Point(703, 262)
        Me.dvagklabel2.Name = "dvagklabel2"
        Me.dvagklabel2.Text = "Zeile 2"
        'dvagklabel3
        Me.dvagklabel3.Location = New System.Drawing.Point(764, 262)
        Me.dvagklabel3.Name = "dvagklabel3"
        Me.dvagklabel3.Text = "Zeile 3"
        'dvagklabel4
        Me.dvagklabel4.Location = New System.Drawing.Point(825, 262)
        Me.dvagklabel4.Name = "dvagklabel4"
        Me.dvagklabel4.Text = "Zeile 4"
        'dvagklabel5
        Me.dvagklabel5.Location = New System.Drawing.Point(6, 288)
        Me.dvagklabel5.Name = "dvagklabel5"
        Me.dvagklabel5.Text = "Zeile 5"
        'dvagklabel6
        Me.dvagklabel6.Location = New System.Drawing.Point(67, 288)
        Me.dvagklabel6.Name = "dvagklabel6"
        Me.dvagklabel6.Text = "Zeile 6"
        'dvagklabel7
        Me.dvagklabel7.Location = New System.Drawing.Point(128, 288)
        Me.dvagklabel7.Name = "dvagklabel7"
        Me.dvagklabel7.Text = "Zeile 7"
        'dvagklabel8
        Me.dvagklabel8.Location = New System.Drawing.Point(189, 288)
        Me.dvagklabel8.Name = "dvagklabel8"
        Me.dvagklabel8.Text = "Zeile 8"
        'dvagklabel9
        Me.dvagklabel9.Location = New System.Drawing.Point(250, 288)
        Me.dvagklabel9.Name = "dvagklabel9"
        Me.dvagklabel9.Text = "Zeile 9"
        'dvagklabel10
        Me.dvagklabel10.Location = New System.Drawing.Point(311, 288)
        Me.dvagklabel10.Name = "dvagklabel10"
        Me.dvagklabel10.Text = "Zeile 10"
        'dvagklabel11
        Me.dvagklabel11.Location = New System.Drawing.Point(379, 288)
        Me.dvagklabel11.Name = "dvagklabel11"
        Me.dvagklabel11.Text = "Zeile 11"
        'dvagklabel12
        Me.dvagklabel12.Location = New System.Drawing.Point(447, 288)
        Me.dvagklabel12.Name = "dvagklabel12"
        Me.dvagklabel12.Text = "Zeile 12"
        'KryptonLabel250
        Me.KryptonLabel250.Location = New System.Drawing.Point(515, 291)
        Me.KryptonLabel250.Name = "KryptonLabel250"
        Me.KryptonLabel250.Text = "Text"
        'InputTextBox9
        Me.InputTextBox9.Location = New System.Drawing.Point(58, 340)
        Me.InputTextBox9.Name = "InputTextBox9"
        Me.InputTextBox9.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel266
        Me.KryptonLabel266.Location = New System.Drawing.Point(6, 317)
        Me.KryptonLabel266.Name = "KryptonLabel266"
        Me.KryptonLabel266.Text = "Text"
        'InputTextBox10
        Me.InputTextBox10.Location = New System.Drawing.Point(58, 314)
        Me.InputTextBox10.Name = "InputTextBox10"
        Me.InputTextBox10.Size = New System.Drawing.Size(260, 20)
        'InputTextBox11
        Me.InputTextBox11.Location = New System.Drawing.Point(376, 314)
        Me.InputTextBox11.Name = "InputTextBox11"
        Me.InputTextBox11.Size = New System.Drawing.Size(260, 20)
        'InputTextBox12
        Me.InputTextBox12.Location = New System.Drawing.Point(567, 288)
        Me.InputTextBox12.Name = "InputTextBox12"
        Me.InputTextBox12.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel282
        Me.KryptonLabel282.Location = New System.Drawing.Point(324, 317)
        Me.KryptonLabel282.Name = "KryptonLabel282"
        Me.KryptonLabel282.Text = "Text"
        'KryptonLabel283
        Me.KryptonLabel283.Location = New System.Drawing.Point(6, 343)
        Me.KryptonLabel283.Name = "KryptonLabel283"
        Me.KryptonLabel283.Text = "Text"
        'OptionCheckBox9
        Me.OptionCheckBox9.Location = New System.Drawing.Point(324, 340)
        Me.OptionCheckBox9.Name = "OptionCheckBox9"
        Me.OptionCheckBox9.Text = "Zeile 9"
        'OptionCheckBox10
        Me.OptionCheckBox10.Location = New System.Drawing.Point(407, 340)
        Me.OptionCheckBox10.Name = "OptionCheckBox10"
        Me.OptionCheckBox10.Text = "Zeile 10"
        'dvagkspeichernbutton
        Me.dvagkspeichernbutton.Location = New System.Drawing.Point(497, 340)
        Me.dvagkspeichernbutton.Name = "dvagkspeichernbutton"
        Me.dvagkspeichernbutton.Size = New System.Drawing.Size(89, 26)
        Me.dvagkspeichernbutton.Text = "Speichern"
        Me.dvpage2.ResumeLayout(False)
        Me.dvpage2.PerformLayout()
    End Sub
End Class
