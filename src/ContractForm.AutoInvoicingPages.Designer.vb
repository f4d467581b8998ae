Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents KryptonLabel192 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents autofakrgpicker5 As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents KryptonTextBox39 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel193 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonGroupBox39 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents autofakinhaberlab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents autofakinhabertb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents autofakbanklab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents autofakbanktb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents autofakblzlab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents BankCodeBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents autofakktonrlab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents AccountNumberBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents DirectDebitCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents autofaklsradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents autofakrgradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents KryptonGroupBox40 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents KryptonLabel198 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel199 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents stammskontoprozenttb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel200 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents stammskontotagetb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonGroupBox41 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents autofakskontolab2 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents autofakskontoprozenttb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents autofakskontoradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents autofaknoskontoradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents autofakskontolab1 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents autofakskontotagetb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents autofakskontolab3 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents autofakbankdatenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonLabel205 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents autofakfussbox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel203 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents fakrgautoposgrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents KryptonButton71 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents autofakpostb5 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents autofakposlab12 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents autofakposlab10 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents autofakpostb4 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents autofakposlab8 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents autofakpostb3 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents autofakposlab6 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents autofakpostb2 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents autofakposlab5 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents autofakpostb1 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents autofakposlab4 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents autofakposlab14 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents autofakpostb6 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents autofakposlab13 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents autofakposlab7 As ComponentFactory.Krypton.Toolkit.KryptonLabel

    Private Sub InitializeKryptonPage33()
        Me.KryptonPage33.SuspendLayout()
        Me.KryptonGroupBox37.SuspendLayout()
        Me.KryptonGroupBox38.SuspendLayout()
        Me.KryptonGroupBox39.SuspendLayout()
        Me.KryptonGroupBox41.SuspendLayout()
        'KryptonPage33
        Me.KryptonPage33.Controls.Add(Me.KryptonButton68)
        Me.KryptonPage33.Controls.Add(Me.KryptonGroupBox37)
        Me.KryptonPage33.Controls.Add(Me.KryptonGroupBox38)
        Me.KryptonPage33.Controls.Add(Me.KryptonGroupBox39)
        Me.KryptonPage33.Controls.Add(Me.KryptonGroupBox41)
        Me.KryptonPage33.Name = "KryptonPage33"
        Me.KryptonPage33.Text = "Rechnung"
        'KryptonButton68
        Me.KryptonButton68.Location = New System.Drawing.Point(6, 6)
        Me.KryptonButton68.Name = "KryptonButton68"
        Me.KryptonButton68.Size = New System.Drawing.Size(173, 26)
        Me.KryptonButton68.Text = "Bankdaten importieren"
        'KryptonGroupBox37
        Me.KryptonGroupBox37.Panel.Controls.Add(Me.KryptonButton69)
        Me.KryptonGroupBox37.Panel.Controls.Add(Me.autofakortlab)
        Me.KryptonGroupBox37.Panel.Controls.Add(Me.autofakanschriftlab)
        Me.KryptonGroupBox37.Panel.Controls.Add(Me.autofakvornamlab)
        Me.KryptonGroupBox37.Panel.Controls.Add(Me.autofaknamlab)
        Me.KryptonGroupBox37.Panel.Controls.Add(Me.AutoInvoicingCustomerNumberLabel)
        Me.KryptonGroupBox37.Location = New System.Drawing.Point(6, 38)
        Me.KryptonGroupBox37.Name = "KryptonGroupBox37"
        Me.KryptonGroupBox37.Size = New System.Drawing.Size(554, 122)
        Me.KryptonGroupBox37.Values.Heading = "Kunde"
        'KryptonButton69
        Me.KryptonButton69.Location = New System.Drawing.Point(6, 6)
        Me.KryptonButton69.Name = "KryptonButton69"
        Me.KryptonButton69.Size = New System.Drawing.Size(110, 26)
        Me.KryptonButton69.Text = "Kunde suchen"
        'autofakortlab
        Me.autofakortlab.Location = New System.Drawing.Point(122, 6)
        Me.autofakortlab.Name = "autofakortlab"
        Me.autofakortlab.AutoSize = False
        Me.autofakortlab.Size = New System.Drawing.Size(220, 20)
        'autofakanschriftlab
        Me.autofakanschriftlab.Location = New System.Drawing.Point(6, 38)
        Me.autofakanschriftlab.Name = "autofakanschriftlab"
        Me.autofakanschriftlab.AutoSize = False
        Me.autofakanschriftlab.Size = New System.Drawing.Size(220, 20)
        'autofakvornamlab
        Me.autofakvornamlab.Location = New System.Drawing.Point(232, 38)
        Me.autofakvornamlab.Name = "autofakvornamlab"
        Me.autofakvornamlab.AutoSize = False
        Me.autofakvornamlab.Size = New System.Drawing.Size(150, 20)
        'autofaknamlab
        Me.autofaknamlab.Location = New System.Drawing.Point(388, 38)
        Me.autofaknamlab.Name = "autofaknamlab"
        Me.autofaknamlab.AutoSize = False
        Me.autofaknamlab.Size = New System.Drawing.Size(150, 20)
        'AutoInvoicingCustomerNumberLabel
        Me.AutoInvoicingCustomerNumberLabel.Location = New System.Drawing.Point(6, 64)
        Me.AutoInvoicingCustomerNumberLabel.Name = "AutoInvoicingCustomerNumberLabel"
        Me.AutoInvoicingCustomerNumberLabel.AutoSize = False
        Me.AutoInvoicingCustomerNumberLabel.Size = New System.Drawing.Size(150, 20)
        'KryptonGroupBox38
        Me.KryptonGroupBox38.Panel.Controls.Add(Me.KryptonButton70)
        Me.KryptonGroupBox38.Panel.Controls.Add(Me.KryptonLabel186)
        Me.KryptonGroupBox38.Panel.Controls.Add(Me.KryptonLabel191)
        Me.KryptonGroupBox38.Panel.Controls.Add(Me.autofakrgpicker1)
        Me.KryptonGroupBox38.Panel.Controls.Add(Me.KryptonLabel190)
        Me.KryptonGroupBox38.Panel.Controls.Add(Me.autofakrgpicker2)
        Me.KryptonGroupBox38.Panel.Controls.Add(Me.KryptonLabel189)
        Me.KryptonGroupBox38.Panel.Controls.Add(Me.autofakrgpicker3)
        Me.KryptonGroupBox38.Panel.Controls.Add(Me.KryptonLabel188)
        Me.KryptonGroupBox38.Panel.Controls.Add(Me.autofakrgpicker4)
        Me.KryptonGroupBox38.Panel.Controls.Add(Me.autofakrgpicker5)
        Me.KryptonGroupBox38.Location = New System.Drawing.Point(566, 38)
        Me.KryptonGroupBox38.Name = "KryptonGroupBox38"
        Me.KryptonGroupBox38.Size = New System.Drawing.Size(526, 122)
        Me.KryptonGroupBox38.Values.Heading = "Termine"
        'KryptonButton70
        Me.KryptonButton70.Location = New System.Drawing.Point(6, 6)
        Me.KryptonButton70.Name = "KryptonButton70"
        Me.KryptonButton70.Size = New System.Drawing.Size(80, 26)
        Me.KryptonButton70.Text = "Termine"
        'KryptonLabel186
        Me.KryptonLabel186.Location = New System.Drawing.Point(92, 9)
        Me.KryptonLabel186.Name = "KryptonLabel186"
        Me.KryptonLabel186.Text = "Termin 4"
        'KryptonLabel191
        Me.KryptonLabel191.Location = New System.Drawing.Point(304, 9)
        Me.KryptonLabel191.Name = "KryptonLabel191"
        Me.KryptonLabel191.Text = "Termin 3"
        'autofakrgpicker1
        Me.autofakrgpicker1.Location = New System.Drawing.Point(284, 38)
        Me.autofakrgpicker1.Name = "autofakrgpicker1"
        Me.autofakrgpicker1.Size = New System.Drawing.Size(140, 20)
        'KryptonLabel190
        Me.KryptonLabel190.Location = New System.Drawing.Point(6, 41)
        Me.KryptonLabel190.Name = "KryptonLabel190"
        Me.KryptonLabel190.Text = "Termin 2"
        'autofakrgpicker2
        Me.autofakrgpicker2.Location = New System.Drawing.Point(72, 38)
        Me.autofakrgpicker2.Name = "autofakrgpicker2"
        Me.autofakrgpicker2.Size = New System.Drawing.Size(140, 20)
        'KryptonLabel189
        Me.KryptonLabel189.Location = New System.Drawing.Point(218, 41)
        Me.KryptonLabel189.Name = "KryptonLabel189"
        Me.KryptonLabel189.Text = "Termin 1"
        'autofakrgpicker3
        Me.autofakrgpicker3.Location = New System.Drawing.Point(370, 6)
        Me.autofakrgpicker3.Name = "autofakrgpicker3"
        Me.autofakrgpicker3.Size = New System.Drawing.Size(140, 20)
        'KryptonLabel188
        Me.KryptonLabel188.Location = New System.Drawing.Point(6, 67)
        Me.KryptonLabel188.Name = "KryptonLabel188"
        Me.KryptonLabel188.Text = "Termin 5"
        'autofakrgpicker4
        Me.autofakrgpicker4.Location = New System.Drawing.Point(158, 6)
        Me.autofakrgpicker4.Name = "autofakrgpicker4"
        Me.autofakrgpicker4.Size = New System.Drawing.Size(140, 20)
        'autofakrgpicker5
        Me.autofakrgpicker5.Location = New System.Drawing.Point(72, 64)
        Me.autofakrgpicker5.Name = "autofakrgpicker5"
        Me.autofakrgpicker5.Size = New System.Drawing.Size(140, 20)
        'KryptonGroupBox39
        Me.KryptonGroupBox39.Panel.Controls.Add(Me.autofakinhaberlab)
        Me.KryptonGroupBox39.Panel.Controls.Add(Me.autofakinhabertb)
        Me.KryptonGroupBox39.Panel.Controls.Add(Me.autofakbanklab)
        Me.KryptonGroupBox39.Panel.Controls.Add(Me.autofakbanktb)
        Me.KryptonGroupBox39.Panel.Controls.Add(Me.autofakblzlab)
        Me.KryptonGroupBox39.Panel.Controls.Add(Me.BankCodeBox)
        Me.KryptonGroupBox39.Panel.Controls.Add(Me.autofakktonrlab)
        Me.KryptonGroupBox39.Panel.Controls.Add(Me.AccountNumberBox)
        Me.KryptonGroupBox39.Panel.Controls.Add(Me.DirectDebitCheckBox)
        Me.KryptonGroupBox39.Panel.Controls.Add(Me.autofaklsradio)
        Me.KryptonGroupBox39.Panel.Controls.Add(Me.autofakrgradio)
        Me.KryptonGroupBox39.Panel.Controls.Add(Me.autofakbankdatenbutton)
        Me.KryptonGroupBox39.Location = New System.Drawing.Point(6, 166)
        Me.KryptonGroupBox39.Name = "KryptonGroupBox39"
        Me.KryptonGroupBox39.Size = New System.Drawing.Size(567, 150)
        Me.KryptonGroupBox39.Values.Heading = "Zahlungsart"
        'autofakinhaberlab
        Me.autofakinhaberlab.Location = New System.Drawing.Point(6, 9)
        Me.autofakinhaberlab.Name = "autofakinhaberlab"
        Me.autofakinhaberlab.Text = "Inhaber"
        'autofakinhabertb
        Me.autofakinhabertb.Location = New System.Drawing.Point(79, 6)
        Me.autofakinhabertb.Name = "autofakinhabertb"
        Me.autofakinhabertb.Size = New System.Drawing.Size(260, 20)
        'autofakbanklab
        Me.autofakbanklab.Location = New System.Drawing.Point(6, 35)
        Me.autofakbanklab.Name = "autofakbanklab"
        Me.autofakbanklab.Text = "Bank"
        'autofakbanktb
        Me.autofakbanktb.Location = New System.Drawing.Point(79, 32)
        Me.autofakbanktb.Name = "autofakbanktb"
        Me.autofakbanktb.Size = New System.Drawing.Size(160, 20)
        'autofakblzlab
        Me.autofakblzlab.Location = New System.Drawing.Point(245, 35)
        Me.autofakblzlab.Name = "autofakblzlab"
        Me.autofakblzlab.Text = "BLZ"
        'BankCodeBox
        Me.BankCodeBox.Location = New System.Drawing.Point(318, 32)
        Me.BankCodeBox.Name = "BankCodeBox"
        Me.BankCodeBox.Size = New System.Drawing.Size(160, 20)
        'autofakktonrlab
        Me.autofakktonrlab.Location = New System.Drawing.Point(6, 61)
        Me.autofakktonrlab.Name = "autofakktonrlab"
        Me.autofakktonrlab.Text = "Konto-Nr."
        'AccountNumberBox
        Me.AccountNumberBox.Location = New System.Drawing.Point(79, 58)
        Me.AccountNumberBox.Name = "AccountNumberBox"
        Me.AccountNumberBox.Size = New System.Drawing.Size(160, 20)
        'DirectDebitCheckBox
        Me.DirectDebitCheckBox.Location = New System.Drawing.Point(245, 58)
        Me.DirectDebitCheckBox.Name = "DirectDebitCheckBox"
        Me.DirectDebitCheckBox.Text = "Lastschrift"
        'autofaklsradio
        Me.autofaklsradio.Location = New System.Drawing.Point(356, 58)
        Me.autofaklsradio.Name = "autofaklsradio"
        Me.autofaklsradio.AutoSize = False
        Me.autofaklsradio.Size = New System.Drawing.Size(105, 22)
        Me.autofaklsradio.Text = "Lastschrift"
        'autofakrgradio
        Me.autofakrgradio.Location = New System.Drawing.Point(467, 58)
        Me.autofakrgradio.Name = "autofakrgradio"
        Me.autofakrgradio.AutoSize = False
        Me.autofakrgradio.Size = New System.Drawing.Size(84, 22)
        Me.autofakrgradio.Text = "Rechnung"
        'autofakbankdatenbutton
        Me.autofakbankdatenbutton.Location = New System.Drawing.Point(6, 86)
        Me.autofakbankdatenbutton.Name = "autofakbankdatenbutton"
        Me.autofakbankdatenbutton.Size = New System.Drawing.Size(89, 26)
        Me.autofakbankdatenbutton.Text = "Bankdaten"
        'KryptonGroupBox41
        Me.KryptonGroupBox41.Panel.Controls.Add(Me.autofakskontolab1)
        Me.KryptonGroupBox41.Panel.Controls.Add(Me.autofakskontoprozenttb)
        Me.KryptonGroupBox41.Panel.Controls.Add(Me.autofakskontoradio)
        Me.KryptonGroupBox41.Panel.Controls.Add(Me.autofaknoskontoradio)
        Me.KryptonGroupBox41.Panel.Controls.Add(Me.autofakskontolab2)
        Me.KryptonGroupBox41.Panel.Controls.Add(Me.autofakskontotagetb)
        Me.KryptonGroupBox41.Panel.Controls.Add(Me.autofakskontolab3)
        Me.KryptonGroupBox41.Location = New System.Drawing.Point(579, 166)
        Me.KryptonGroupBox41.Name = "KryptonGroupBox41"
        Me.KryptonGroupBox41.Size = New System.Drawing.Size(440, 92)
        Me.KryptonGroupBox41.Values.Heading = "Skonto"
        'autofakskontolab1
        Me.autofakskontolab1.Location = New System.Drawing.Point(6, 9)
        Me.autofakskontolab1.Name = "autofakskontolab1"
        Me.autofakskontolab1.Text = "Skonto"
        'autofakskontoprozenttb
        Me.autofakskontoprozenttb.Location = New System.Drawing.Point(58, 6)
        Me.autofakskontoprozenttb.Name = "autofakskontoprozenttb"
        Me.autofakskontoprozenttb.Size = New System.Drawing.Size(160, 20)
        'autofakskontoradio
        Me.autofakskontoradio.Location = New System.Drawing.Point(224, 6)
        Me.autofakskontoradio.Name = "autofakskontoradio"
        Me.autofakskontoradio.AutoSize = False
        Me.autofakskontoradio.Size = New System.Drawing.Size(70, 22)
        Me.autofakskontoradio.Text = "Skonto"
        'autofaknoskontoradio
        Me.autofaknoskontoradio.Location = New System.Drawing.Point(300, 6)
        Me.autofaknoskontoradio.Name = "autofaknoskontoradio"
        Me.autofaknoskontoradio.AutoSize = False
        Me.autofaknoskontoradio.Size = New System.Drawing.Size(105, 22)
        Me.autofaknoskontoradio.Text = "kein Skonto"
        'autofakskontolab2
        Me.autofakskontolab2.Location = New System.Drawing.Point(411, 6)
        Me.autofakskontolab2.Name = "autofakskontolab2"
        Me.autofakskontolab2.Text = "%"
        'autofakskontotagetb
        Me.autofakskontotagetb.Location = New System.Drawing.Point(58, 34)
        Me.autofakskontotagetb.Name = "autofakskontotagetb"
        Me.autofakskontotagetb.Size = New System.Drawing.Size(160, 20)
        'autofakskontolab3
        Me.autofakskontolab3.Location = New System.Drawing.Point(6, 37)
        Me.autofakskontolab3.Name = "autofakskontolab3"
        Me.autofakskontolab3.Text = "Tage"
        Me.KryptonGroupBox41.ResumeLayout(False)
        Me.KryptonGroupBox41.PerformLayout()
        Me.KryptonGroupBox39.ResumeLayout(False)
        Me.KryptonGroupBox39.PerformLayout()
        Me.KryptonGroupBox38.ResumeLayout(False)
        Me.KryptonGroupBox38.PerformLayout()
        Me.KryptonGroupBox37.ResumeLayout(False)
        Me.KryptonGroupBox37.PerformLayout()
        Me.KryptonPage33.ResumeLayout(False)
        Me.KryptonPage33.PerformLayout()
    End Sub

    Private Sub InitializeKryptonPage34()
        Me.KryptonPage34.SuspendLayout()
        'KryptonPage34
        Me.KryptonPage34.Controls.Add(Me.fakrgautoposgrid)
        Me.KryptonPage34.Controls.Add(Me.KryptonButton71)
        Me.KryptonPage34.Controls.Add(Me.autofakpostb1)
        Me.KryptonPage34.Controls.Add(Me.autofakposlab1)
        Me.KryptonPage34.Controls.Add(Me.autofakposlab2)
        Me.KryptonPage34.Controls.Add(Me.autofakpostb2)
        Me.KryptonPage34.Controls.Add(Me.autofakposlab3)
        Me.KryptonPage34.Controls.Add(Me.autofakpostb3)
        Me.KryptonPage34.Controls.Add(Me.autofakposlab4)
        Me.KryptonPage34.Controls.Add(Me.autofakpostb4)
        Me.KryptonPage34.Controls.Add(Me.autofakposlab5)
        Me.KryptonPage34.Controls.Add(Me.autofakpostb5)
        Me.KryptonPage34.Controls.Add(Me.autofakposlab6)
        Me.KryptonPage34.Controls.Add(Me.autofakposlab7)
        Me.KryptonPage34.Controls.Add(Me.autofakpostb6)
        Me.KryptonPage34.Controls.Add(Me.autofakposlab8)
        Me.KryptonPage34.Controls.Add(Me.autofakposlab9)
        Me.KryptonPage34.Controls.Add(Me.autofakposlab10)
        Me.KryptonPage34.Controls.Add(Me.autofakposlab11)
        Me.KryptonPage34.Controls.Add(Me.autofakposlab12)
        Me.KryptonPage34.Controls.Add(Me.autofakpostb7)
        Me.KryptonPage34.Controls.Add(Me.autofakposlab13)
        Me.KryptonPage34.Controls.Add(Me.autofakposdelbutton)
        Me.KryptonPage34.Controls.Add(Me.KryptonButton72)
        Me.KryptonPage34.Controls.Add(Me.autofakposlab14)
        Me.KryptonPage34.Controls.Add(Me.KryptonLabel137)
        Me.KryptonPage34.Controls.Add(Me.autofakposartikelcombo)
        Me.KryptonPage34.Controls.Add(Me.autofakposlab15)
        Me.KryptonPage34.Controls.Add(Me.autofakpostb8)
        Me.KryptonPage34.Controls.Add(Me.autofakposlab16)
        Me.KryptonPage34.Controls.Add(Me.KryptonLabel184)
        Me.KryptonPage34.Controls.Add(Me.autofakpostb9)
        Me.KryptonPage34.Controls.Add(Me.autofakpospb)
        Me.KryptonPage34.Controls.Add(Me.KryptonLabel185)
        Me.KryptonPage34.Controls.Add(Me.autofakposgruppecombo)
        Me.KryptonPage34.Name = "KryptonPage34"
        Me.KryptonPage34.Text = "Positionen"
        'fakrgautoposgrid
        Me.fakrgautoposgrid.Location = New System.Drawing.Point(6, 202)
        Me.fakrgautoposgrid.Name = "fakrgautoposgrid"
        Me.fakrgautoposgrid.Size = New System.Drawing.Size(1154, 172)
        Me.fakrgautoposgrid.AllowUserToAddRows = False
        Me.fakrgautoposgrid.Columns.Add("fakrgautoposgridSpalte1", " ")
        Me.fakrgautoposgrid.Columns.Add("fakrgautoposgridSpalte2", " ")
        Me.fakrgautoposgrid.Columns.Add("fakrgautoposgridSpalte3", " ")
        Me.fakrgautoposgrid.Columns.Add("fakrgautoposgridSpalte4", " ")
        Me.fakrgautoposgrid.Columns.Add("fakrgautoposgridSpalte5", " ")
        Me.fakrgautoposgrid.Columns.Add("fakrgautoposgridSpalte6", " ")
        Me.fakrgautoposgrid.Columns.Add("fakrgautoposgridSpalte7", " ")
        Me.fakrgautoposgrid.Columns.Add("fakrgautoposgridSpalte8", " ")
        Me.fakrgautoposgrid.Columns.Add("fakrgautoposgridSpalte9", " ")
        Me.fakrgautoposgrid.Columns.Add("fakrgautoposgridSpalte10", " ")
        Me.fakrgautoposgrid.Columns.Add("fakrgautoposgridSpalte11", " ")
        Me.fakrgautoposgrid.Columns.Add("fakrgautoposgridSpalte12", " ")
        Me.fakrgautoposgrid.Columns.Add("fakrgautoposgridSpalte13", " ")
        Me.fakrgautoposgrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'KryptonButton71
        Me.KryptonButton71.Location = New System.Drawing.Point(6, 6)
        Me.KryptonButton71.Name = "KryptonButton71"
        Me.KryptonButton71.Size = New System.Drawing.Size(145, 26)
        Me.KryptonButton71.Text = "Markierte löschen"
        'autofakpostb1
        Me.autofakpostb1.Location = New System.Drawing.Point(258, 6)
        Me.autofakpostb1.Name = "autofakpostb1"
        Me.autofakpostb1.Size = New System.Drawing.Size(160, 20)
        'autofakposlab1
        Me.autofakposlab1.Location = New System.Drawing.Point(157, 9)
        Me.autofakposlab1.Name = "autofakposlab1"
        Me.autofakposlab1.Text = "Feld 1"
        'autofakposlab2
        Me.autofakposlab2.Location = New System.Drawing.Point(424, 9)
        Me.autofakposlab2.Name = "autofakposlab2"
        Me.autofakposlab2.Text = "Feld 2"
        'autofakpostb2
        Me.autofakpostb2.Location = New System.Drawing.Point(525, 6)
        Me.autofakpostb2.Name = "autofakpostb2"
        Me.autofakpostb2.Size = New System.Drawing.Size(160, 20)
        'autofakposlab3
        Me.autofakposlab3.Location = New System.Drawing.Point(691, 9)
        Me.autofakposlab3.Name = "autofakposlab3"
        Me.autofakposlab3.Text = "Feld 3"
        'autofakpostb3
        Me.autofakpostb3.Location = New System.Drawing.Point(792, 6)
        Me.autofakpostb3.Name = "autofakpostb3"
        Me.autofakpostb3.Size = New System.Drawing.Size(160, 20)
        'autofakposlab4
        Me.autofakposlab4.Location = New System.Drawing.Point(6, 41)
        Me.autofakposlab4.Name = "autofakposlab4"
        Me.autofakposlab4.Text = "Feld 4"
        'autofakpostb4
        Me.autofakpostb4.Location = New System.Drawing.Point(107, 38)
        Me.autofakpostb4.Name = "autofakpostb4"
        Me.autofakpostb4.Size = New System.Drawing.Size(160, 20)
        'autofakposlab5
        Me.autofakposlab5.Location = New System.Drawing.Point(273, 41)
        Me.autofakposlab5.Name = "autofakposlab5"
        Me.autofakposlab5.Text = "Feld 5"
        'autofakpostb5
        Me.autofakpostb5.Location = New System.Drawing.Point(374, 38)
        Me.autofakpostb5.Name = "autofakpostb5"
        Me.autofakpostb5.Size = New System.Drawing.Size(160, 20)
        'autofakposlab6
        Me.autofakposlab6.Location = New System.Drawing.Point(540, 41)
        Me.autofakposlab6.Name = "autofakposlab6"
        Me.autofakposlab6.Text = "Feld 6"
        'autofakposlab7
        Me.autofakposlab7.Location = New System.Drawing.Point(807, 41)
        Me.autofakposlab7.Name = "autofakposlab7"
        Me.autofakposlab7.Text = "Feld 7"
        'autofakpostb6
        Me.autofakpostb6.Location = New System.Drawing.Point(641, 38)
        Me.autofakpostb6.Name = "autofakpostb6"
        Me.autofakpostb6.Size = New System.Drawing.Size(160, 20)
        'autofakposlab8
        Me.autofakposlab8.Location = New System.Drawing.Point(6, 64)
        Me.autofakposlab8.Name = "autofakposlab8"
        Me.autofakposlab8.AutoSize = False
        Me.autofakposlab8.Size = New System.Drawing.Size(220, 20)
        'autofakposlab9
        Me.autofakposlab9.Location = New System.Drawing.Point(232, 67)
        Me.autofakposlab9.Name = "autofakposlab9"
        Me.autofakposlab9.Text = "Feld 9"
        'autofakposlab10
        Me.autofakposlab10.Location = New System.Drawing.Point(499, 64)
        Me.autofakposlab10.Name = "autofakposlab10"
        Me.autofakposlab10.Text = "Pos. 10"
        'autofakposlab11
        Me.autofakposlab11.Location = New System.Drawing.Point(560, 64)
        Me.autofakposlab11.Name = "autofakposlab11"
        Me.autofakposlab11.Text = "Pos. 11"
        'autofakposlab12
        Me.autofakposlab12.Location = New System.Drawing.Point(621, 64)
        Me.autofakposlab12.Name = "autofakposlab12"
        Me.autofakposlab12.Text = "Pos. 12"
        'autofakpostb7
        Me.autofakpostb7.Location = New System.Drawing.Point(908, 38)
        Me.autofakpostb7.Name = "autofakpostb7"
        Me.autofakpostb7.Size = New System.Drawing.Size(160, 20)
        'autofakposlab13
        Me.autofakposlab13.Location = New System.Drawing.Point(682, 64)
        Me.autofakposlab13.Name = "autofakposlab13"
        Me.autofakposlab13.Text = "Pos. 13"
        'autofakposdelbutton
        Me.autofakposdelbutton.Location = New System.Drawing.Point(743, 64)
        Me.autofakposdelbutton.Name = "autofakposdelbutton"
        Me.autofakposdelbutton.Size = New System.Drawing.Size(138, 26)
        Me.autofakposdelbutton.Text = "Position löschen"
        'KryptonButton72
        Me.KryptonButton72.Location = New System.Drawing.Point(887, 64)
        Me.KryptonButton72.Name = "KryptonButton72"
        Me.KryptonButton72.Size = New System.Drawing.Size(152, 26)
        Me.KryptonButton72.Text = "Artikel hinzufügen"
        'autofakposlab14
        Me.autofakposlab14.Location = New System.Drawing.Point(1045, 64)
        Me.autofakposlab14.Name = "autofakposlab14"
        Me.autofakposlab14.Text = "Pos. 14"
        'KryptonLabel137
        Me.KryptonLabel137.Location = New System.Drawing.Point(6, 99)
        Me.KryptonLabel137.Name = "KryptonLabel137"
        Me.KryptonLabel137.Text = "Artikel"
        'autofakposartikelcombo
        Me.autofakposartikelcombo.Location = New System.Drawing.Point(107, 96)
        Me.autofakposartikelcombo.Name = "autofakposartikelcombo"
        Me.autofakposartikelcombo.Size = New System.Drawing.Size(170, 21)
        Me.autofakposartikelcombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        'autofakposlab15
        Me.autofakposlab15.Location = New System.Drawing.Point(283, 96)
        Me.autofakposlab15.Name = "autofakposlab15"
        Me.autofakposlab15.Text = "Pos. 15"
        'autofakpostb8
        Me.autofakpostb8.Location = New System.Drawing.Point(506, 96)
        Me.autofakpostb8.Name = "autofakpostb8"
        Me.autofakpostb8.Size = New System.Drawing.Size(160, 20)
        'autofakposlab16
        Me.autofakposlab16.Location = New System.Drawing.Point(344, 96)
        Me.autofakposlab16.Name = "autofakposlab16"
        Me.autofakposlab16.Text = "Pos. 16"
        'KryptonLabel184
        Me.KryptonLabel184.Location = New System.Drawing.Point(405, 99)
        Me.KryptonLabel184.Name = "KryptonLabel184"
        Me.KryptonLabel184.Text = "Feld 8"
        'autofakpostb9
        Me.autofakpostb9.Location = New System.Drawing.Point(333, 64)
        Me.autofakpostb9.Name = "autofakpostb9"
        Me.autofakpostb9.Size = New System.Drawing.Size(160, 20)
        'autofakpospb
        Me.autofakpospb.Location = New System.Drawing.Point(672, 96)
        Me.autofakpospb.Name = "autofakpospb"
        Me.autofakpospb.Size = New System.Drawing.Size(100, 100)
        Me.autofakpospb.Image = Global.App.Resources.Resources2.keinbild
        'KryptonLabel185
        Me.KryptonLabel185.Location = New System.Drawing.Point(778, 99)
        Me.KryptonLabel185.Name = "KryptonLabel185"
        Me.KryptonLabel185.Text = "Artikelgruppe"
        'autofakposgruppecombo
        Me.autofakposgruppecombo.Location = New System.Drawing.Point(879, 96)
        Me.autofakposgruppecombo.Name = "autofakposgruppecombo"
        Me.autofakposgruppecombo.Size = New System.Drawing.Size(170, 21)
        Me.autofakposgruppecombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KryptonPage34.ResumeLayout(False)
        Me.KryptonPage34.PerformLayout()
    End Sub

    Private Sub InitializeKryptonPage35()
        Me.KryptonPage35.SuspendLayout()
        'KryptonPage35
        Me.KryptonPage35.Controls.Add(Me.autofakbembox)
        Me.KryptonPage35.Controls.Add(Me.KryptonLabel205)
        Me.KryptonPage35.Controls.Add(Me.autofakfussbox)
        Me.KryptonPage35.Controls.Add(Me.KryptonLabel203)
        Me.KryptonPage35.Name = "KryptonPage35"
        Me.KryptonPage35.Text = "Texte"
        'autofakbembox
        Me.autofakbembox.Location = New System.Drawing.Point(418, 6)
        Me.autofakbembox.Name = "autofakbembox"
        Me.autofakbembox.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel205
        Me.KryptonLabel205.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel205.Name = "KryptonLabel205"
        Me.KryptonLabel205.Text = "Fußtext"
        'autofakfussbox
        Me.autofakfussbox.Location = New System.Drawing.Point(79, 6)
        Me.autofakfussbox.Name = "autofakfussbox"
        Me.autofakfussbox.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel203
        Me.KryptonLabel203.Location = New System.Drawing.Point(345, 9)
        Me.KryptonLabel203.Name = "KryptonLabel203"
        Me.KryptonLabel203.Text = "Bemerkung"
        Me.KryptonPage35.ResumeLayout(False)
        Me.KryptonPage35.PerformLayout()
    End Sub
End Class
